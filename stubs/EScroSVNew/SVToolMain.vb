' Part of the stand-in for the EScroSVNew framework library (not available here): the main window
' that the program's FVMain inherits. It holds the controls and fields FVMain uses, reads the
' settings, loads the practice extract for a period and runs the services' audits.
Public Class SVToolMain
    Inherits Form

    Public RcData As New RCData
    Public PanelRun As New Panel
    Public ExportBindingSource As New BindingSource
    Public PanelMain As New Panel
    Public PictureBoxBackground As New PictureBox
    Public TabControlServices As New TabControl
    Public TabPageExport As New TabPage("Claims")
    Public PanelExport As New Panel
    Public LabelVersion As New Label
    Public PictureBoxTrustLogo As New PictureBox
    Public treeImageList As New ImageList
    Public ReportsMenu As New ToolStripMenuItem("&Reports")
    Public WithEvents ShowErrors As New ToolStripMenuItem("Show &errors")
    Public WithEvents ImportDebugMenu As New ToolStripMenuItem("&Import debug data...")
    Public btnEndOfYearRep As New ToolStripMenuItem("&End of year report")
    Public WithEvents Test2ToolStripMenuItem As New ToolStripMenuItem("Test 2")
    Public WithEvents MainBackgroundWorker As New BackgroundWorker
    Public WithEvents btnRunJan As New Button, btnRunFeb As New Button, btnRunMar As New Button, btnRunApr As New Button
    Public WithEvents btnRunMay As New Button, btnRunJun As New Button, btnRunJul As New Button, btnRunAug As New Button
    Public WithEvents btnRunSep As New Button, btnRunOct As New Button, btnRunNov As New Button, btnRunDec As New Button

    Private WithEvents menuSettings As New ToolStripMenuItem("&Settings...")
    Private WithEvents menuSaveSubmission As New ToolStripMenuItem("Sa&ve submission")
    Private WithEvents menuSendSubmission As New ToolStripMenuItem("Se&nd submission")
    Private WithEvents menuPrintBlankClaim As New ToolStripMenuItem("Print &blank claim")
    Private WithEvents menuExit As New ToolStripMenuItem("E&xit")
    Private runMenu As New ToolStripMenuItem("R&un")
    Private runSplitButton As New ToolStripSplitButton("Run")
    Private WithEvents linkNews As New LinkLabel
    Private statusText As New ToolStripStatusLabel
    Private progressBar As New ToolStripProgressBar
    Private exportGrid As New DataGridView

    Public localVersion As String = ""
    Public localName As String = ""
    Public CHPlist As New CHPList
    Public CHP As String = ""
    Public availableServices As New List(Of ServiceControls)
    Public EnableEmailForcedClaims As Boolean = False
    Public EnablePrintForcedClaims As Boolean = False
    Public EnableReceiptEmail As Boolean = False
    Public NewsURL As String = ""
    Public CurrentService As String = ""
    Public ScriptOr As String = ""
    Public careString As String = ""
    Public QueryReadcodes As New readCodeList
    Public claimCount As Integer = 0
    Public AuditFailed As New List(Of String)
    Public AuditNoPatients As New List(Of String)
    Public debugViewed As Boolean = False
    Public runStarted As Boolean = False
    Public UseOutlook As Boolean = False
    Public UseDefaultMail As Boolean = False
    Public UseSMTPmail As Boolean = False
    Public MailServer As String = ""
    Public UserEmail As String = ""
    Public ReceiptEmail As String = ""
    Public SubmissionDir As String = ""
    Public ServerName As String = ""
    Public ReportsDB As String = ""
    Public DPVersion As String = ""
    Public DPDate As Date
    Public LaunchEOY As Boolean = False
    Public submissionAudit As Boolean = False

    Public Shared AuditStart As Date
    Public Shared AuditEnd As Date
    Public Shared AuditDuration As Integer = 1
    Public Shared startOfYear As Date
    Public Shared PracticeName As String = ""
    Public Shared PracticeCode As String = ""

    ' The window that runs the audits; the service tabs and the services reach it through this.
    Friend Shared MainWindow As SVToolMain
    ' A practice extract chosen with "Import debug data", used once in place of the configured one.
    Private debugDataFile As String = ""

    Public Sub New()
        MainWindow = Me
        EnhancedService.Registered.Clear()
        Text = "EScro SV Tool"
        MainBackgroundWorker.WorkerReportsProgress = True
        ShowErrors.CheckOnClick = False
        For i As Integer = 0 To 39
            treeImageList.Images.Add(TreeIconImage(i))
        Next

        Dim menu As New MenuStrip
        Dim fileMenu As New ToolStripMenuItem("&File")
        fileMenu.DropDownItems.AddRange(New ToolStripItem() {menuSettings, ImportDebugMenu, New ToolStripSeparator, _
            menuSaveSubmission, menuSendSubmission, menuPrintBlankClaim, btnEndOfYearRep, Test2ToolStripMenuItem, New ToolStripSeparator, menuExit})
        ImportDebugMenu.Visible = False
        Dim viewMenu As New ToolStripMenuItem("&View")
        viewMenu.DropDownItems.Add(ShowErrors)
        menu.Items.AddRange(New ToolStripItem() {fileMenu, runMenu, ReportsMenu, viewMenu})
        Dim tools As New ToolStrip
        tools.Items.Add(runSplitButton)
        Dim status As New StatusStrip
        status.Items.AddRange(New ToolStripItem() {progressBar, statusText})

        Dim buttons() As Button = {btnRunJan, btnRunFeb, btnRunMar, btnRunApr, btnRunMay, btnRunJun, _
                                   btnRunJul, btnRunAug, btnRunSep, btnRunOct, btnRunNov, btnRunDec}
        PanelRun.Dock = DockStyle.Left
        PanelRun.Width = 190
        For i As Integer = 0 To 11
            buttons(i).SetBounds(8, 8 + i * 34, 172, 30)
            buttons(i).Tag = i + 1
            AddHandler buttons(i).Click, AddressOf RunMonth_Click
            PanelRun.Controls.Add(buttons(i))
        Next

        PictureBoxBackground.Dock = DockStyle.Fill
        PictureBoxBackground.BackgroundImageLayout = ImageLayout.Stretch
        LabelVersion.SetBounds(12, 12, 160, 40)
        LabelVersion.BackColor = Color.Transparent
        PictureBoxTrustLogo.SetBounds(12, 60, 160, 80)
        PictureBoxTrustLogo.SizeMode = PictureBoxSizeMode.Zoom
        linkNews.SetBounds(12, 150, 400, 20)
        PictureBoxBackground.Controls.AddRange(New Control() {LabelVersion, PictureBoxTrustLogo, linkNews})
        PanelMain.Dock = DockStyle.Fill
        PanelMain.Controls.Add(PictureBoxBackground)

        exportGrid.Dock = DockStyle.Fill
        exportGrid.ReadOnly = True
        exportGrid.AllowUserToAddRows = False
        ExportBindingSource.DataSource = RcData
        ExportBindingSource.DataMember = "Export"
        exportGrid.DataSource = ExportBindingSource
        PanelExport.Dock = DockStyle.Fill
        PanelExport.Controls.Add(exportGrid)
        TabPageExport.Controls.Add(PanelExport)
        TabControlServices.Dock = DockStyle.Fill
        TabControlServices.TabPages.Add(TabPageExport)
        TabControlServices.Visible = False

        Controls.AddRange(New Control() {TabControlServices, PanelMain, PanelRun, tools, menu, status})
        MainMenuStrip = menu
    End Sub

    ''' <summary>
    ''' The derived form's constructor has finished here, so the services it created exist.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ConfigureAvailableServices()
        For Each svc As ServiceControls In availableServices
            If svc.runSplitBtnItem IsNot Nothing Then runSplitButton.DropDownItems.Add(svc.runSplitBtnItem)
            If svc.runMenuItem IsNot Nothing Then runMenu.DropDownItems.Add(svc.runMenuItem)
        Next
        linkNews.Text = NewsURL
        AppSettings.Load()
        ApplySettings()
    End Sub

    Friend Sub ApplySettings()
        Dim s As AppSettings = AppSettings.Current
        PracticeName = s.Item("PracticeName")
        PracticeCode = s.Item("PracticeCode")
        CHP = s.Item("CHP")
        ReportsDB = s.Item("ReportsDB")
        SubmissionDir = s.Item("SubmissionDir")
        UseOutlook = s.Item("MailRoute") = "Outlook"
        UseDefaultMail = s.Item("MailRoute") = "Default"
        UseSMTPmail = s.Item("MailRoute") = "SMTP"
        MailServer = s.Item("MailServer")
        UserEmail = s.Item("UserEmail")
        ReceiptEmail = s.Item("ReceiptEmail")
        For Each svc As ServiceControls In availableServices
            If svc.settingsChkBox IsNot Nothing Then svc.settingsChkBox.Checked = ServiceControls.getServiceState(svc.serviceName)
        Next
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        If AppSettings.Current.LoadMessages <> "" Then
            MessageBox.Show(AppSettings.Current.LoadMessages, "Settings", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#Region "Run hooks the program's main form overrides"
    Public Overridable Sub ConfigureAvailableServices()
    End Sub

    Public Overridable Sub initServices()
    End Sub

    Public Overridable Sub ExecuteAudit()
    End Sub

    Public Overridable Function finishAuditLocal() As Boolean
        Return False
    End Function

    Public Overridable Sub ResetServices()
    End Sub

    Public Overridable Sub Test2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Test2ToolStripMenuItem.Click
    End Sub

    Public Overridable Sub DebugPatientLocal(ByVal PatientInfo As TreeInfo)
    End Sub

    Public Overridable Sub forceClaim(ByVal ClaimNode As TreeNode)
    End Sub

    Public Overridable Sub EmailForceClaim(ByVal ClaimNode As TreeNode)
    End Sub

    Public Overridable Sub exportSubmissionFile()
    End Sub

    Public Overridable Sub sendSubmission()
    End Sub

    ''' <summary>
    ''' The check mark is flipped here, after the derived form has passed the old state to its own
    ''' services; the enhanced services' trees are rebuilt with or without their error groups.
    ''' </summary>
    Public Overridable Sub ShowErrorsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowErrors.Click
        ShowErrors.Checked = Not ShowErrors.Checked
        For Each es As EnhancedService In EnhancedService.Registered
            If es.AuditComplete Then es.createNodes()
        Next
    End Sub

    Public Overridable Sub menuPrintBlankClaim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPrintBlankClaim.Click
    End Sub
#End Region

#Region "Running an audit"
    ''' <summary>
    ''' Month M is the latest finished occurrence of that month, as the button captions say.
    ''' </summary>
    Private Sub RunMonth_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim month As Integer = CInt(CType(sender, Button).Tag)
        SetPeriod(New Date(If(Now.Month > month, Now.Year, Now.Year - 1), month, 1))
        StartRun("", True)
    End Sub

    ''' <summary>
    ''' Runs one service for the month last chosen, or the last finished month before any was chosen.
    ''' </summary>
    Public Sub InitAudit(ByVal serviceName As String)
        If AuditEnd = Nothing Then SetPeriod(New Date(Now.Year, Now.Month, 1).AddMonths(-1))
        StartRun(serviceName, False)
    End Sub

    Private Sub SetPeriod(ByVal firstDay As Date)
        AuditStart = firstDay
        AuditEnd = firstDay.AddMonths(1).AddDays(-1)
        AuditDuration = 1
        startOfYear = New Date(If(AuditEnd.Month >= 4, AuditEnd.Year, AuditEnd.Year - 1), 4, 1)
        LaunchEOY = AuditEnd.Month = 3
    End Sub

    Private Sub StartRun(ByVal serviceName As String, ByVal freshPeriod As Boolean)
        If MainBackgroundWorker.IsBusy Then Exit Sub
        Dim practice As DataSet = LoadPracticeExtract()
        If practice Is Nothing Then Exit Sub

        CurrentService = serviceName
        claimCount = 0
        AuditFailed.Clear()
        AuditNoPatients.Clear()
        If freshPeriod Then
            ResetServices()
            For Each es As EnhancedService In EnhancedService.Registered
                es.ResetService()
            Next
            For Each name As String In New String() {"Export", "Fails", "Financial", "Debug", "Submit"}
                RcData.Tables(name).Clear()
            Next
            QueryReadcodes = New readCodeList
            ScriptOr = ""
            careString = ""
            For Each svc As ServiceControls In availableServices
                If svc.runSplitBtnItem IsNot Nothing Then svc.runSplitBtnItem.Enabled = True
                If svc.runMenuItem IsNot Nothing Then svc.runMenuItem.Enabled = True
            Next
        End If
        initServices()
        runStarted = True
        LoadRunData(practice)

        ExportBindingSource.RaiseListChangedEvents = False
        progressBar.Value = 0
        SetStatusText("Auditing " & AuditStart.ToString("MMMM yyyy") & "...")
        MainBackgroundWorker.RunWorkerAsync()
    End Sub

    Private Function InScope(ByVal es As EnhancedService) As Boolean
        Return ServiceControls.getServiceState(es.ServiceName) And (CurrentService = "" Or CurrentService = es.ServiceName)
    End Function

    Private Sub MainBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles MainBackgroundWorker.DoWork
        ExecuteAudit()
        For Each es As EnhancedService In EnhancedService.Registered
            If InScope(es) Then
                Try
                    claimCount += es.RunAudit(RcData, MainBackgroundWorker)
                Catch ex As Exception
                    AuditFailed.Add(es.ServiceName)
                End Try
            End If
        Next
    End Sub

    Private Sub MainBackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles MainBackgroundWorker.ProgressChanged
        progressBar.Value = Math.Max(0, Math.Min(100, e.ProgressPercentage))
    End Sub

    ''' <summary>
    ''' Old service tabs and report menus are removed first, since finishAuditLocal adds the tab and
    ''' menu of every completed service again.
    ''' </summary>
    Private Sub MainBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles MainBackgroundWorker.RunWorkerCompleted
        If e.Error IsNot Nothing Then AuditFailed.Add(e.Error.Message)
        For i As Integer = TabControlServices.TabPages.Count - 1 To 0 Step -1
            If TabControlServices.TabPages(i) IsNot TabPageExport Then TabControlServices.TabPages.RemoveAt(i)
        Next
        ReportsMenu.DropDownItems.Clear()
        If finishAuditLocal() Then
            PanelMain.Visible = False
            TabControlServices.Visible = True
            TabControlServices.SelectedIndex = If(TabControlServices.TabPages.Count > 1, 1, 0)
        End If
        ExportBindingSource.RaiseListChangedEvents = True
        ExportBindingSource.ResetBindings(True)
        progressBar.Value = 100

        Dim message As String = "Audit for " & AuditStart.ToString("MMMM yyyy") & " complete." & vbCrLf & _
            "Claims found: " & claimCount
        If AuditFailed.Count > 0 Then message &= vbCrLf & vbCrLf & "These audits failed: " & String.Join(", ", AuditFailed.ToArray)
        If AuditNoPatients.Count > 0 Then message &= vbCrLf & vbCrLf & "No patients were found for: " & String.Join(", ", AuditNoPatients.ToArray)
        SetStatusText(message.Replace(vbCrLf, " "))
        MessageBox.Show(message, "Audit complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Function AppendSqlOr(ByVal existing As String, ByVal condition As String) As String
        If existing = "" Then Return "(" & condition & ")"
        Return existing & " OR (" & condition & ")"
    End Function

    ''' <summary>
    ''' Disables a completed service's run items; a new period enables them again.
    ''' </summary>
    Public Sub removeRunMenuItem(ByVal serviceName As String)
        For Each svc As ServiceControls In availableServices
            If svc.serviceName = serviceName Then
                If svc.runSplitBtnItem IsNot Nothing Then svc.runSplitBtnItem.Enabled = False
                If svc.runMenuItem IsNot Nothing Then svc.runMenuItem.Enabled = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the practice extract (the stand-in reporting database): the imported debug file once,
    ''' else the configured one. Returns Nothing after telling the user why it can't be read.
    ''' </summary>
    Private Function LoadPracticeExtract() As DataSet
        Dim path As String = If(debugDataFile <> "", debugDataFile, ReportsDB)
        If path = "" Then
            MessageBox.Show("No reporting database is set. Choose it in File > Settings.", "Reporting database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If
        If Not IO.File.Exists(path) Then
            MessageBox.Show("The reporting database " & path & " does not exist. Check File > Settings.", "Reporting database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If
        Try
            Dim practice As New DataSet
            practice.ReadXml(path, XmlReadMode.ReadSchema)
            For Each name As String In New String() {"Patients", "ReadCodes", "Scripts", "Clinicians"}
                If Not practice.Tables.Contains(name) Then Throw New DataException("It has no " & name & " table.")
            Next
            practice.CaseSensitive = True
            debugDataFile = ""
            Return practice
        Catch ex As Exception
            MessageBox.Show("The reporting database " & path & " could not be read: " & ex.Message, "Reporting database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills RcData with what the services registered: the trigger events joined with their
    ''' patient, every event of a registered read code or trigger, the scripts of the registered
    ''' BNF patterns, and all clinicians.
    ''' </summary>
    Private Sub LoadRunData(ByVal practice As DataSet)
        Dim triggerWhere As String = QueryReadcodes.GetTriggerWhere
        Dim codes As New List(Of String)(QueryReadcodes.GetTriggers(0))
        codes.AddRange(QueryReadcodes.GetReadCodes)
        Dim scriptWhere As String = ScriptOr
        For Each es As EnhancedService In EnhancedService.Registered
            triggerWhere &= " OR " & es.TriggerWhere
            codes.AddRange(es.QueryCodes)
            If es.ScriptWhere <> "" Then scriptWhere = AppendSqlOr(scriptWhere, es.ScriptWhere)
        Next
        For Each name As String In New String() {"ReadCodes", "Scripts", "Triggers", "Clinicians"}
            RcData.Tables(name).Clear()
        Next
        CopyRows(practice.Tables("ReadCodes").Select(readCodeList.CodesWhere(codes)), RcData.Tables("ReadCodes"))
        If scriptWhere <> "" Then CopyRows(practice.Tables("Scripts").Select(scriptWhere), RcData.Tables("Scripts"))
        CopyRows(practice.Tables("Clinicians").Select(), RcData.Tables("Clinicians"))

        Dim patients As New Dictionary(Of String, DataRow)
        For Each p As DataRow In practice.Tables("Patients").Rows
            patients(CStr(p("PatientKey"))) = p
        Next
        Dim triggers As DataTable = RcData.Tables("Triggers")
        For Each ev As DataRow In practice.Tables("ReadCodes").Select(triggerWhere)
            Dim p As DataRow = Nothing
            If Not patients.TryGetValue(CStr(ev("PatientKey")), p) Then Continue For
            Dim t As DataRow = triggers.NewRow
            CopyColumns(p, t)
            CopyColumns(ev, t)
            t("Extension") = ev("Value")
            triggers.Rows.Add(t)
        Next

        ServerName = Environment.MachineName
        If practice.Tables.Contains("Datapump") AndAlso practice.Tables("Datapump").Rows.Count > 0 Then
            Dim dp As DataRow = practice.Tables("Datapump").Rows(0)
            DPVersion = CStr(dp("Version"))
            DPDate = CDate(dp("RunDate"))
        End If
    End Sub

    Private Shared Sub CopyRows(ByVal rows() As DataRow, ByVal dest As DataTable)
        For Each r As DataRow In rows
            Dim n As DataRow = dest.NewRow
            CopyColumns(r, n)
            dest.Rows.Add(n)
        Next
    End Sub

    Private Shared Sub CopyColumns(ByVal source As DataRow, ByVal dest As DataRow)
        For Each c As DataColumn In source.Table.Columns
            If dest.Table.Columns.Contains(c.ColumnName) Then dest(c.ColumnName) = source(c)
        Next
    End Sub
#End Region

#Region "Menus"
    Private Sub menuSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSettings.Click
        Using dialog As New SettingsDialog(Me)
            dialog.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ImportDebugMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportDebugMenu.Click
        Using dialog As New OpenFileDialog
            dialog.Title = "Import debug data"
            dialog.Filter = "Practice extract (*.xml)|*.xml|All files (*.*)|*.*"
            If dialog.ShowDialog(Me) = DialogResult.OK Then
                debugDataFile = dialog.FileName
                SetStatusText("The next run uses the practice data in " & debugDataFile)
            End If
        End Using
    End Sub

    Private Sub menuSaveSubmission_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSaveSubmission.Click
        If NoRunYet() Then Exit Sub
        exportSubmissionFile()
    End Sub

    Private Sub menuSendSubmission_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSendSubmission.Click
        If NoRunYet() Then Exit Sub
        sendSubmission()
    End Sub

    Private Function NoRunYet() As Boolean
        If runStarted And Not MainBackgroundWorker.IsBusy Then Return False
        MessageBox.Show("Run an audit before making a submission.", "Submission", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return True
    End Function

    Private Sub linkNews_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles linkNews.LinkClicked
        Try
            Process.Start(NewsURL)
        Catch ex As Exception
            MessageBox.Show("The news page could not be opened: " & ex.Message)
        End Try
    End Sub

    Private Sub menuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' The tree's "Debug" action: the service writes the patient's criteria into the Debug table,
    ''' which is then shown.
    ''' </summary>
    Friend Sub DebugNode(ByVal info As TreeInfo)
        RcData.Tables("Debug").Clear()
        Dim handled As Boolean = False
        For Each es As EnhancedService In EnhancedService.Registered
            If es.ServiceName = info.ServiceName Then
                es.DebugPatient(info.PatientKey)
                handled = True
            End If
        Next
        If Not handled Then DebugPatientLocal(info)
        Dim view As New DataView(RcData.Tables("Debug"), "PatientKey = '" & info.PatientKey.Replace("'", "''") & "'", "", DataViewRowState.CurrentRows)
        Dim form As New Form
        form.Text = "Debug: " & info.Surname & ", " & info.Forename & " (" & info.ServiceName & ")"
        form.Size = New Size(900, 500)
        Dim grid As New DataGridView
        grid.Dock = DockStyle.Fill
        grid.ReadOnly = True
        grid.AllowUserToAddRows = False
        grid.DataSource = view
        form.Controls.Add(grid)
        form.Show(Me)
        debugViewed = True
    End Sub
#End Region

#Region "Shared helpers the services call"
    ''' <summary>
    ''' Image indexes in treeImageList. Pass icons share 12 and fail icons 13, so forced claims
    ''' collect the failed criteria of every service.
    ''' </summary>
    Public Enum TreeIcon As Integer
        [Nothing] = 0
        Blank = 1
        ArrowBlue = 2
        ArrowGreen = 3
        Incomplete = 4
        Positive = 5
        Warning = 6
        Diamond = 7
        Tick = 12
        Pass = 12
        THUMBSUP = 12
        TickGreen = 12
        greenTick = 12
        Cross = 13
        Fail = 13
        THUMBSDOWN = 13
        CrossRed = 13
        redCross = 13
        FailedDiamond = 13
    End Enum

    ''' <summary>
    ''' A plain placeholder square per index: green for pass icons, red for fail icons.
    ''' </summary>
    Private Shared Function TreeIconImage(ByVal index As Integer) As Image
        Dim colours As New Dictionary(Of Integer, Color) From {{0, Color.White}, {1, Color.White}, {2, Color.RoyalBlue}, _
            {3, Color.SeaGreen}, {4, Color.Silver}, {5, Color.LightGray}, {6, Color.Orange}, {7, Color.MediumPurple}, _
            {12, Color.Green}, {13, Color.Red}, {23, Color.SteelBlue}, {35, Color.LimeGreen}, {36, Color.DarkOrange}, {37, Color.DimGray}}
        Dim bmp As New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(bmp)
            Dim c As Color = Color.Gainsboro
            colours.TryGetValue(index, c)
            g.Clear(Color.Transparent)
            g.FillRectangle(New SolidBrush(c), 3, 3, 10, 10)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' Per-service registration of the settings check box and run items, and the settings look-ups.
    ''' </summary>
    Public Class ServiceControls
        Public serviceName As String
        Public fullName As String
        Public settingsChkBox As CheckBox
        Public runSplitBtnItem As ToolStripMenuItem
        Public runMenuItem As ToolStripMenuItem
        Public annual As Boolean

        Public Shared Function getServiceState(ByVal serviceName As String) As Boolean
            Return AppSettings.Current.ServiceEnabled(serviceName)
        End Function

        Public Shared Function getBudget(ByVal serviceName As String) As Decimal
            Return AppSettings.Current.Budget(serviceName)
        End Function
    End Class

    ''' <summary>
    ''' Copies the trigger rows that match TriggerWhere into AuditTable, newest first per patient
    ''' unless SortOrder says otherwise. With InPeriodOnly only triggers dated AuditStart..AuditEnd
    ''' are kept; triggers dated after AuditEnd and rows the table's constraints reject are listed
    ''' under TriggerErrors.
    ''' </summary>
    Public Shared Sub FillPatients(ByVal AuditTable As DataTable, ByVal TriggerWhere As String, ByVal MainDataSet As DataSet, _
            ByVal worker As BackgroundWorker, Optional ByVal InPeriodOnly As Boolean = False, Optional ByVal TriggerErrors As TreeNode = Nothing, _
            Optional ByVal SortOrder As String = "", Optional ByVal p8 As Boolean = False)
        AuditTable.Clear()
        If SortOrder = "" Then SortOrder = "Surname ASC, Forename ASC, StartDate DESC"
        Dim rows() As DataRow = MainDataSet.Tables("Triggers").Select(TriggerWhere, SortOrder)
        SetStatusText("Filling " & AuditTable.TableName & " data table")
        Dim copied() As String = {"PatientKey", "CHINumber", "Surname", "Forename", "DateOfBirth", "SeenByClinicianCode", "ReadCode", _
            "EncounterKey", "StartDate", "DateRecorded", "Extension", "Sex", "RegisteredClinicianCode"}
        For i As Integer = 0 To rows.Length - 1
            Dim trigger As DataRow = rows(i)
            Dim startDate As Date = CDate(trigger("StartDate")).Date
            Dim describe As String = trigger("Surname").ToString & ", " & trigger("Forename").ToString & ", DOB: " & _
                If(IsDBNull(trigger("DateOfBirth")), "", CDate(trigger("DateOfBirth")).ToString("dd/MM/yyyy")) & _
                "; Read code: " & trigger("ReadCode").ToString & "(" & startDate.ToString("dd/MM/yyyy") & ")"
            If startDate > AuditEnd Then
                If TriggerErrors IsNot Nothing Then TriggerErrors.Nodes.Add("Read code dated after the audit period: " & describe)
            ElseIf Not InPeriodOnly Or startDate >= AuditStart Then
                Dim newRow As DataRow = AuditTable.NewRow
                For Each name As String In copied
                    If AuditTable.Columns.Contains(name) Then newRow(name) = trigger(name)
                Next
                If AuditTable.Columns.Contains("SeenByName") Then
                    newRow("SeenByName") = ""
                    Try
                        newRow("SeenByName") = getClinician(MainDataSet, CStr(trigger("SeenByClinicianCode")))
                    Catch ex As Exception
                    End Try
                End If
                Try
                    AuditTable.Rows.Add(newRow)
                Catch ex As Exception
                    If TriggerErrors IsNot Nothing Then TriggerErrors.Nodes.Add("Duplicate Entry for Patient: " & describe)
                End Try
            End If
            worker.ReportProgress(CInt(100 * (i + 1) / rows.Length))
        Next
        worker.ReportProgress(100)
    End Sub

    ''' <summary>
    ''' Adds a child under parent (node, if given, else a new one) and returns it.
    ''' </summary>
    Public Shared Function addNode(ByVal parent As TreeNode, ByVal icon As TreeIcon, ByVal text As String, Optional ByVal toolTip As String = "", _
            Optional ByVal toolTipTitle As String = "", Optional ByVal colour As Color = Nothing, Optional ByVal node As TreeNode = Nothing) As TreeNode
        If node Is Nothing Then node = New TreeNode
        node.Text = text
        node.ImageIndex = icon
        node.SelectedImageIndex = icon
        If Not colour.IsEmpty Then node.ForeColor = colour
        If TypeOf node.Tag Is TreeInfo Then
            If toolTip <> "" Then
                CType(node.Tag, TreeInfo).ToolTipText = toolTip
                CType(node.Tag, TreeInfo).ToolTipTitle = toolTipTitle
            End If
        ElseIf toolTip <> "" Then
            node.Tag = TreeInfo.ToolTipOnly(toolTip, toolTipTitle)
        End If
        parent.Nodes.Add(node)
        Return node
    End Function

    Public Shared Function GetAge(ByVal dob As Date, ByVal atDate As Date) As Integer
        Dim age As Integer = atDate.Year - dob.Year
        If atDate.Month < dob.Month Or (atDate.Month = dob.Month And atDate.Day < dob.Day) Then age -= 1
        Return age
    End Function

    Public Shared Function getClinician(ByVal ds As DataSet, ByVal code As String) As String
        Return CStr(ds.Tables("Clinicians").Select("Code = '" & code.Replace("'", "''") & "'")(0)("Name"))
    End Function

    Private Shared Sub CopyPatient(ByVal row As DataRow, ByVal dest As DataRow)
        For Each name As String In New String() {"PatientKey", "CHINumber", "Surname", "Forename", "DateOfBirth"}
            If row.Table.Columns.Contains(name) And dest.Table.Columns.Contains(name) Then dest(name) = row(name)
        Next
    End Sub

    ''' <summary>
    ''' One row per claim in the Export table; popSubmit turns each into a Submit row.
    ''' </summary>
    Public Shared Sub AddToExport(ByVal ds As DataSet, ByVal row As DataRow, ByVal service As String, ByVal serviceCode As String, _
            ByVal claimDate As Date, Optional ByVal amount As Decimal = 0, Optional ByVal p7 As Integer = 0, Optional ByVal p8 As Integer = 0)
        Dim export As DataRow = ds.Tables("Export").NewRow
        CopyPatient(row, export)
        If row.Table.Columns.Contains("SeenByName") Then export("SeenBy") = row("SeenByName")
        export("Service") = If(service, "")
        export("ServiceCode") = If(serviceCode, "")
        export("ClaimDate") = claimDate
        export("Amount") = amount
        SyncLock ds.Tables("Export")
            ds.Tables("Export").Rows.Add(export)
        End SyncLock
    End Sub

    Public Shared Sub addToFails(ByVal ds As DataSet, ByVal service As String, ByVal criteria As String, ByVal failReason As String, ByVal row As DataRow)
        Dim fail As DataRow = ds.Tables("Fails").NewRow
        CopyPatient(row, fail)
        fail("Service") = If(service, "")
        fail("Criteria") = If(criteria, "")
        fail("FailReason") = If(failReason, "")
        For Each pair As String() In New String()() {New String() {"SeenBy", "SeenByClinicianCode"}, New String() {"SeenByName", "SeenByName"}, _
                New String() {"EncounterKey", "EncounterKey"}, New String() {"StartDate", "StartDate"}}
            If row.Table.Columns.Contains(pair(1)) Then fail(pair(0)) = row(pair(1))
        Next
        ds.Tables("Fails").Rows.Add(fail)
    End Sub

    Public Shared Sub AddToFinancial(ByVal ds As DataSet, ByVal service As String, ByVal claims As Integer, ByVal budget As Decimal, ByVal value As Decimal)
        ds.Tables("Financial").Rows.Add(service, claims, budget, value)
    End Sub

    ''' <summary>
    ''' Shows the Fails rows that the Crystal selection formula picks, e.g. {Fails.Service} = 'IUCD'.
    ''' </summary>
    Public Shared Sub ShowFailsReport(ByVal title As String, ByVal p2 As Boolean, ByVal ds As DataSet, ByVal selectionFormula As String)
        Dim filter As String = System.Text.RegularExpressions.Regex.Replace(selectionFormula, "\{Fails\.(\w+)\}", "$1")
        Dim report As New FailsReport
        report.SetDataSource(New DataView(ds.Tables("Fails"), filter, "Surname, Forename, StartDate", DataViewRowState.CurrentRows))
        report.ParameterFields("PracticeName").CurrentValues.AddValue(PracticeName)
        Dim form As New Reports(title, report)
        form.Show()
    End Sub

    ''' <summary>
    ''' Safe from the audit worker's thread.
    ''' </summary>
    Public Shared Sub SetStatusText(ByVal text As String)
        Dim main As SVToolMain = MainWindow
        If main Is Nothing Then Exit Sub
        If main.InvokeRequired Then
            main.BeginInvoke(New Action(Of String)(AddressOf SetStatusText), text)
        Else
            main.statusText.Text = text
        End If
    End Sub
#End Region

#Region "Submission"
    ''' <summary>
    ''' One Submit row per claim of the run's export.
    ''' </summary>
    Public Sub popSubmit()
        RcData.Submit.Clear()
        For Each claim As DataRow In RcData.Tables("Export").Rows
            RcData.Submit.Rows.Add(claim("Service"), CDbl(claim("Amount")))
        Next
    End Sub

    ''' <summary>
    ''' Writes the run's claims, fails and financial summary into the submission folder and returns
    ''' the file's path ("" with no folder set).
    ''' </summary>
    Public Function createXML(ByVal detailed As Boolean) As String
        If SubmissionDir = "" Then Return ""
        Dim audit As New DataSet("Audit")
        For Each name As String In New String() {"Export", "Financial", "Fails"}
            If detailed Or name <> "Fails" Then audit.Tables.Add(RcData.Tables(name).Copy)
        Next
        IO.Directory.CreateDirectory(SubmissionDir)
        Dim baseName As String = IO.Path.Combine(SubmissionDir, PracticeCode & "_Audit_" & AuditEnd.ToString("MMM-yy"))
        Dim path As String = baseName & ".xml"
        Dim i As Integer = 1
        While IO.File.Exists(path)
            path = baseName & "_" & i & ".xml"
            i += 1
        End While
        audit.WriteXml(path, XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' Sends by SMTP to the mail-server setting (host[:port]); the Outlook and default mail routes
    ''' have no client here and write the message as an .eml file into the submission folder.
    ''' True only when the message went.
    ''' </summary>
    Public Function sendEmail(ByVal toAddress As String, ByVal subject As String, ByVal body As String, _
            ByVal claimFile As String, ByVal auditFile As String, ByVal auditCSV As String) As Boolean
        Try
            Using message As New Net.Mail.MailMessage(If(UserEmail = "", "escro@localhost", UserEmail), toAddress, subject, body)
                For Each file As String In New String() {claimFile, auditFile, auditCSV}
                    ' Read into memory: under Mono disposing the message leaves an attachment's file open.
                    If file <> "" Then message.Attachments.Add(New Net.Mail.Attachment(New IO.MemoryStream(IO.File.ReadAllBytes(file)), IO.Path.GetFileName(file)))
                Next
                Dim client As New Net.Mail.SmtpClient
                If UseSMTPmail Then
                    Dim parts() As String = MailServer.Split(":"c)
                    client.Host = parts(0)
                    client.Port = If(parts.Length > 1, CInt(parts(1)), 25)
                Else
                    If SubmissionDir = "" Then Throw New InvalidOperationException("Set the submission folder, where the message is written.")
                    IO.Directory.CreateDirectory(SubmissionDir)
                    client.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory
                    client.PickupDirectoryLocation = IO.Path.GetFullPath(SubmissionDir)
                End If
                client.Send(message)
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show("The e-mail could not be sent: " & ex.Message, "E-mail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

End Class
