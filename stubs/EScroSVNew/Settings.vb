' Part of the stand-in for the EScroSVNew framework library (not available here): the settings,
' kept in one XML file under the user's application-data folder, and the dialog that edits them.
Friend Class AppSettings
    Friend Shared Current As New AppSettings
    Friend LoadMessages As String = ""
    Private values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Friend Shared ReadOnly Property FilePath() As String
        Get
            Return IO.Path.Combine(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "DraroLio"), "settings.xml")
        End Get
    End Property

    ''' <summary>
    ''' Reads the settings file; what could not be read is kept in LoadMessages.
    ''' </summary>
    Friend Shared Sub Load()
        Current = New AppSettings
        If Not IO.File.Exists(FilePath) Then
            Current.LoadMessages = "No settings have been saved yet. Choose File > Settings to set the practice, the reporting database, the submission folder and the mail route."
            Exit Sub
        End If
        Try
            For Each setting As Xml.Linq.XElement In Xml.Linq.XDocument.Load(FilePath).Root.Elements("setting")
                Current.values(CStr(setting.Attribute("name"))) = setting.Value
            Next
        Catch ex As Exception
            Current.LoadMessages = "The settings file " & FilePath & " could not be read (" & ex.Message & "). Choose File > Settings to set them again."
            Exit Sub
        End Try
        Dim bad As New List(Of String)
        For Each key As String In Current.values.Keys
            Dim d As Decimal
            Dim b As Boolean
            If key.StartsWith("Budget:") AndAlso Not Decimal.TryParse(Current.values(key), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, d) Then bad.Add(key)
            If key.StartsWith("Service:") AndAlso Not Boolean.TryParse(Current.values(key), b) Then bad.Add(key)
        Next
        If bad.Count > 0 Then Current.LoadMessages = "These settings could not be read and their defaults are used: " & String.Join(", ", bad.ToArray)
    End Sub

    Friend Sub Save()
        Dim root As New Xml.Linq.XElement("settings")
        For Each pair As KeyValuePair(Of String, String) In values
            root.Add(New Xml.Linq.XElement("setting", New Xml.Linq.XAttribute("name", pair.Key), pair.Value))
        Next
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilePath))
        root.Save(FilePath)
    End Sub

    Default Friend Property Item(ByVal name As String) As String
        Get
            Dim value As String = ""
            values.TryGetValue(name, value)
            Return value
        End Get
        Set(ByVal value As String)
            values(name) = value
        End Set
    End Property

    ''' <summary>
    ''' A service is enabled until it is unticked in settings.
    ''' </summary>
    Friend Function ServiceEnabled(ByVal serviceName As String) As Boolean
        Dim enabled As Boolean
        Return Not Boolean.TryParse(Item("Service:" & serviceName), enabled) OrElse enabled
    End Function

    Friend Function Budget(ByVal serviceName As String) As Decimal
        Dim value As Decimal
        Decimal.TryParse(Item("Budget:" & serviceName), Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, value)
        Return value
    End Function
End Class

Friend Class SettingsDialog
    Inherits Form

    Private main As SVToolMain
    Private boxes As New Dictionary(Of String, TextBox)
    Private chpBox As New ComboBox
    Private routeBox As New ComboBox
    Private servicePanel As New FlowLayoutPanel
    Private budgets As New Dictionary(Of String, NumericUpDown)
    Private WithEvents okButton As New Button
    Private WithEvents closeButton As New Button
    Private Shared ReadOnly routes() As String = {"Outlook", "Default", "SMTP"}

    Friend Sub New(ByVal main As SVToolMain)
        Me.main = main
        Text = "Settings"
        Size = New Size(640, 640)
        Dim s As AppSettings = AppSettings.Current
        Dim y As Integer = 10
        For Each field As String() In New String()() {New String() {"PracticeName", "Practice name"}, New String() {"PracticeCode", "Practice code"}, _
                New String() {"ReportsDB", "Reporting database"}, New String() {"SubmissionDir", "Submission folder"}, _
                New String() {"MailServer", "Mail server (host[:port])"}, New String() {"UserEmail", "Your e-mail"}, _
                New String() {"ReceiptEmail", "Receipt e-mail"}, New String() {"EOYProgram", "End of year program"}}
            Dim box As New TextBox With {.Text = s.Item(field(0)), .Name = field(0)}
            AddRow(field(1), box, y)
            boxes(field(0)) = box
            y += 28
        Next
        boxes("ReceiptEmail").Enabled = main.EnableReceiptEmail
        chpBox.DropDownStyle = ComboBoxStyle.DropDownList
        chpBox.Items.Add("")
        chpBox.Items.AddRange(main.CHPlist.Names)
        chpBox.SelectedItem = s.Item("CHP")
        AddRow("CHP", chpBox, y)
        routeBox.DropDownStyle = ComboBoxStyle.DropDownList
        routeBox.Items.AddRange(New String() {"Outlook", "Default mail client", "SMTP"})
        routeBox.SelectedIndex = Math.Max(0, Array.IndexOf(routes, s.Item("MailRoute")))
        AddRow("Mail route", routeBox, y + 28)

        servicePanel.SetBounds(10, y + 64, 600, 440 - y)
        servicePanel.AutoScroll = True
        For Each svc As SVToolMain.ServiceControls In main.availableServices
            Dim budget As New NumericUpDown With {.Maximum = 10000000, .DecimalPlaces = 2, .Width = 110}
            budget.Value = s.Budget(svc.serviceName)
            budgets(svc.serviceName) = budget
            svc.settingsChkBox.Checked = s.ServiceEnabled(svc.serviceName)
            svc.settingsChkBox.Width = 300
            servicePanel.Controls.AddRange(New Control() {svc.settingsChkBox, New Label With {.Text = "Annual budget", .AutoSize = True}, budget})
            servicePanel.SetFlowBreak(budget, True)
        Next
        okButton.Text = "OK"
        closeButton.Text = "Cancel"
        okButton.SetBounds(440, 560, 80, 26)
        closeButton.SetBounds(530, 560, 80, 26)
        Controls.AddRange(New Control() {servicePanel, okButton, closeButton})
        AcceptButton = okButton
        Me.CancelButton = closeButton
    End Sub

    Private Sub AddRow(ByVal caption As String, ByVal field As Control, ByVal y As Integer)
        Dim label As New Label With {.Text = caption}
        label.SetBounds(10, y + 3, 170, 20)
        field.SetBounds(185, y, 420, 22)
        Controls.AddRange(New Control() {label, field})
    End Sub

    Private Sub okButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles okButton.Click
        Dim s As AppSettings = AppSettings.Current
        For Each pair As KeyValuePair(Of String, TextBox) In boxes
            s.Item(pair.Key) = pair.Value.Text.Trim
        Next
        s.Item("CHP") = CStr(chpBox.SelectedItem)
        s.Item("MailRoute") = routes(routeBox.SelectedIndex)
        For Each svc As SVToolMain.ServiceControls In main.availableServices
            s.Item("Service:" & svc.serviceName) = svc.settingsChkBox.Checked.ToString
            s.Item("Budget:" & svc.serviceName) = budgets(svc.serviceName).Value.ToString(Globalization.CultureInfo.InvariantCulture)
        Next
        Try
            s.Save()
        Catch ex As Exception
            MessageBox.Show("The settings could not be saved: " & ex.Message, "Settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        main.ApplySettings()
        Close()
    End Sub

    Private Sub closeButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles closeButton.Click
        Close()
    End Sub

    ''' <summary>
    ''' The services' own check boxes are lent to the dialog; they are taken back before it goes.
    ''' </summary>
    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        For Each svc As SVToolMain.ServiceControls In main.availableServices
            servicePanel.Controls.Remove(svc.settingsChkBox)
        Next
        MyBase.OnFormClosed(e)
    End Sub
End Class
