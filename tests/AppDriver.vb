Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: starts the program's main window with its own settings file and submission
''' folder, clicks its buttons and menus as a user does, waits for the audit, and answers the
''' message boxes the program shows, keeping their text.
''' </summary>
Public Class AppDriver
    Implements IDisposable

    Public ReadOnly Main As FVMain
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath, "drarolio-" & Guid.NewGuid.ToString("N"))
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly closer As New Timer With {.Interval = 100}
    ''' <summary>What to do with the next modal window the program opens, other than a message box.</summary>
    Public DialogAction As Action(Of Form)

    Public Shared ReadOnly SamplePractice As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SamplePractice.xml")

    ''' <summary>
    ''' A setting given as Nothing is left out of the settings file.
    ''' </summary>
    Public Sub New(Optional ByVal settings As Dictionary(Of String, String) = Nothing)
        IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "config", "DraroLio"))
        Dim values As New Dictionary(Of String, String) From {{"PracticeName", "Riverside Medical Practice"}, {"PracticeCode", "12345"},
            {"ReportsDB", Practice(SamplePractice)}, {"SubmissionDir", SubmissionFolder}, {"CHP", "Test"}, {"MailRoute", "Default"}}
        If settings IsNot Nothing Then
            For Each pair In settings
                values(pair.Key) = pair.Value
            Next
        End If
        Dim file As New XElement("settings", From pair In values Where pair.Value IsNot Nothing
                                             Select New XElement("setting", New XAttribute("name", pair.Key), pair.Value))
        file.Save(IO.Path.Combine(Folder, "config", "DraroLio", "settings.xml"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", IO.Path.Combine(Folder, "config"))
        AddHandler closer.Tick, AddressOf AnswerMessageBoxes
        closer.Start()
        Main = New FVMain
        Main.Show()
        Pump(0.3)
    End Sub

    ''' <summary>
    ''' The sample practice's records are dated for November 2026. When the "Run for November"
    ''' button names a later November, a copy moved on by whole years is written and used.
    ''' </summary>
    Public Function Practice(ByVal extract As String, Optional ByVal change As Action(Of DataSet) = Nothing) As String
        Dim years As Integer = If(Now.Month > 11, Now.Year, Now.Year - 1) - 2026
        If years = 0 And change Is Nothing Then Return extract
        Dim data As New DataSet
        data.ReadXml(extract, XmlReadMode.ReadSchema)
        For Each table As DataTable In data.Tables
            For Each column As DataColumn In table.Columns
                If column.DataType Is GetType(Date) Then
                    For Each row As DataRow In table.Rows
                        If Not IsDBNull(row(column)) Then row(column) = CDate(row(column)).AddYears(years)
                    Next
                End If
            Next
        Next
        If change IsNot Nothing Then change(data)
        Dim path As String = IO.Path.Combine(Folder, "practice-" & Guid.NewGuid.ToString("N") & ".xml")
        data.WriteXml(path, XmlWriteMode.WriteSchema)
        Return path
    End Function

    Public ReadOnly Property SubmissionFolder As String
        Get
            Return IO.Path.Combine(Folder, "sub")
        End Get
    End Property

    Public Shared Sub Pump(ByVal seconds As Double)
        Dim until As Date = Now.AddSeconds(seconds)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Mono shows a message box as a modal form; its text is kept and the box is answered OK.
    ''' </summary>
    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            If f.GetType.Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Close()
                Exit For
            ElseIf f.Modal AndAlso DialogAction IsNot Nothing Then
                Dim act As Action(Of Form) = DialogAction
                DialogAction = Nothing
                act(f)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clicks a month's "Run for …" button and waits for the audit to finish.
    ''' </summary>
    Public Sub RunMonth(ByVal month As Integer)
        Dim buttons() As Button = {Main.btnRunJan, Main.btnRunFeb, Main.btnRunMar, Main.btnRunApr, Main.btnRunMay, Main.btnRunJun,
                                   Main.btnRunJul, Main.btnRunAug, Main.btnRunSep, Main.btnRunOct, Main.btnRunNov, Main.btnRunDec}
        buttons(month - 1).PerformClick()
        WaitForAudit()
    End Sub

    Public Sub WaitForAudit()
        Pump(0.2)
        While Main.MainBackgroundWorker.IsBusy
            Pump(0.05)
        End While
        Pump(0.4)
    End Sub

    ''' <summary>
    ''' Clicks the menu item with this text, found anywhere in the main menu.
    ''' </summary>
    Public Sub ClickMenu(ByVal ParamArray path() As String)
        Dim items As ToolStripItemCollection = Main.MainMenuStrip.Items
        Dim item As ToolStripMenuItem = Nothing
        For Each text As String In path
            item = items.OfType(Of ToolStripMenuItem).First(Function(i) i.Text.Replace("&", "") = text)
            items = item.DropDownItems
        Next
        item.PerformClick()
        Pump(0.3)
    End Sub

    Public Function Tab(ByVal title As String) As TabPage
        Return Main.TabControlServices.TabPages.Cast(Of TabPage).FirstOrDefault(Function(t) t.Text = title)
    End Function

    Public Shared Function Controls(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each child As Control In parent.Controls
            If TypeOf child Is T Then found.Add(CType(child, T))
            found.AddRange(Controls(Of T)(child))
        Next
        Return found
    End Function

    Public Shared Function Tree(ByVal page As TabPage) As TreeView
        Return Controls(Of TreeView)(page).Single
    End Function

    ''' <summary>
    ''' The texts of a tab's summary output.
    ''' </summary>
    Public Shared Function Output(ByVal page As TabPage) As String
        Return String.Join(vbLf, Controls(Of Label)(page).Select(Function(l) l.Text.Trim))
    End Function

    Public Shared Function Nodes(ByVal root As TreeNodeCollection) As List(Of TreeNode)
        Dim all As New List(Of TreeNode)
        For Each node As TreeNode In root
            all.Add(node)
            all.AddRange(Nodes(node.Nodes))
        Next
        Return all
    End Function

    Public Shared Function Node(ByVal page As TabPage, ByVal text As String) As TreeNode
        Return Nodes(Tree(page).Nodes).First(Function(n) n.Text.Contains(text))
    End Function

    ''' <summary>
    ''' The first node of a patient (by surname) whose tag allows this action.
    ''' </summary>
    Public Shared Function PatientNode(ByVal page As TabPage, ByVal surname As String, ByVal allows As Func(Of EScroSVNew.TreeInfo, Boolean)) As TreeNode
        Return Nodes(Tree(page).Nodes).First(Function(n) TypeOf n.Tag Is EScroSVNew.TreeInfo AndAlso CType(n.Tag, EScroSVNew.TreeInfo).Surname = surname AndAlso allows(CType(n.Tag, EScroSVNew.TreeInfo)))
    End Function

    ''' <summary>
    ''' Shows a service's tab and clicks one of its buttons.
    ''' </summary>
    Public Sub ClickButton(ByVal title As String, ByVal text As String)
        Main.TabControlServices.SelectedTab = Tab(title)
        Pump(0.2)
        Controls(Of Button)(Tab(title)).Single(Function(b) b.Text = text).PerformClick()
        Pump(0.3)
    End Sub

    Public Shared Function OpenReports() As List(Of EScroSVNew.Reports)
        Return Application.OpenForms.OfType(Of EScroSVNew.Reports).ToList
    End Function

    ''' <summary>
    ''' Parameter name = value lines and the rows a report window shows.
    ''' </summary>
    Public Shared Function ReportText(ByVal report As EScroSVNew.Reports) As String
        Dim text As String = report.Text & vbLf & String.Join(vbLf, Controls(Of TextBox)(report).Select(Function(t) t.Text))
        For Each grid As DataGridView In Controls(Of DataGridView)(report)
            For Each row As DataGridViewRow In grid.Rows
                text &= vbLf & String.Join(" | ", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.FormattedValue)))
            Next
        Next
        Return text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f IsNot Main Then f.Close()
        Next
        Main.Close()
        Main.Dispose()
        Pump(0.2)
        closer.Stop()
        closer.Dispose()
        Try
            IO.Directory.Delete(Folder, True)
        Catch ex As IO.IOException
        End Try
    End Sub
End Class
