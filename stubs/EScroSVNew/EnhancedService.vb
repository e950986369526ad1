' Part of the stand-in for the EScroSVNew framework library (not available here): the base of the
' services that the main window drives itself (Alcohol BI, GP Prescribing Service). Each one
' registers itself when made; the main window then loads its codes, runs its audit on the worker,
' resets it for a new period and routes "Debug" to it.
Public MustInherit Class EnhancedService

    ''' <summary>
    ''' Counters registered through NewCount and NewAverage, so Reset zeroes them all.
    ''' </summary>
    Public Class CountsClass
        Private counters As New List(Of CountItem)
        Private averages As New List(Of AverageItem)
        Public pass As CountItem = NewCount()
        Public fail As CountItem = NewCount()

        Protected Function NewCount() As CountItem
            Dim item As New CountItem
            counters.Add(item)
            Return item
        End Function

        Protected Function NewAverage() As AverageItem
            Dim item As New AverageItem
            averages.Add(item)
            Return item
        End Function

        Public Overridable Sub Reset()
            For Each item As CountItem In counters
                item.Reset()
            Next
            For Each item As AverageItem In averages
                item.Reset()
            Next
        End Sub
    End Class

    Friend Shared Registered As New List(Of EnhancedService)

    Protected counts As CountsClass
    Protected readcodes As New readCodeList
    Protected Scripts As New ScriptList
    Protected output As New outputDisplay
    Protected nodes As New ServiceNodes
    Protected e_PatientDebug As ServiceDebug
    Protected _AuditTable As DataTable
    Protected _MainDataSet As DataSet
    Protected _MainWorker As BackgroundWorker
    Protected _TriggerErrors As New TreeNode("Trigger Errors")
    Protected _ServiceName As String
    Protected _IncludeDeductedPatients As Boolean = False

    Private UnhandledErrors As New TreeNode("Unhandled Errors")
    Private inPeriodOnly As Boolean
    Private tab As ServiceTab
    Private chkBox As New CheckBox
    Private WithEvents runItem As ToolStripMenuItem
    Private WithEvents runMenuItem As ToolStripMenuItem
    Private reportItems As New List(Of ToolStripMenuItem)
    Private reportMenu As ToolStripMenuItem
    Private complete As Boolean = False
    Private noPatientsFound As Boolean = True
    Private claims As Integer = 0

    Public Sub New(ByVal AuditTable As DataTable, ByVal ServiceName As String, ByVal InPeriodOnly As Boolean)
        _AuditTable = AuditTable
        _ServiceName = ServiceName
        Me.inPeriodOnly = InPeriodOnly
        e_PatientDebug = New ServiceDebug(ServiceName)
        chkBox.Text = ServiceName
        runItem = New ToolStripMenuItem("Run only " & ServiceName)
        runMenuItem = New ToolStripMenuItem(ServiceName)
        tab = New ServiceTab(ServiceName, If(SVToolMain.MainWindow Is Nothing, Nothing, SVToolMain.MainWindow.treeImageList))
        Registered.Add(Me)
    End Sub

    Public ReadOnly Property ServiceName() As String
        Get
            Return _ServiceName
        End Get
    End Property

    Public ReadOnly Property SettingsChkBox() As CheckBox
        Get
            Return chkBox
        End Get
    End Property

    Public ReadOnly Property RunButton() As ToolStripMenuItem
        Get
            Return runItem
        End Get
    End Property

    Public ReadOnly Property RunMenu() As ToolStripMenuItem
        Get
            Return runMenuItem
        End Get
    End Property

    Public ReadOnly Property AuditComplete() As Boolean
        Get
            Return complete
        End Get
    End Property

    Public ReadOnly Property NoPatients() As Boolean
        Get
            Return noPatientsFound
        End Get
    End Property

    ''' <summary>
    ''' The period budget for a one-month audit, the annual budget otherwise.
    ''' </summary>
    Public ReadOnly Property BudgetValue() As Decimal
        Get
            Dim budget As Decimal = SVToolMain.ServiceControls.getBudget(ServiceName)
            If SVToolMain.AuditDuration = 1 Then Return budget / 12
            Return budget
        End Get
    End Property

    Public Overridable ReadOnly Property Summary() As String
        Get
            Return ""
        End Get
    End Property

    Public Overridable ReadOnly Property SummaryData() As String
        Get
            Return ""
        End Get
    End Property

    Private Sub RunItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles runItem.Click, runMenuItem.Click
        SVToolMain.MainWindow.InitAudit(ServiceName)
    End Sub

#Region "What the main window uses"
    Friend ReadOnly Property TriggerWhere() As String
        Get
            Return readcodes.GetTriggerWhere
        End Get
    End Property

    Friend ReadOnly Property QueryCodes() As String()
        Get
            Dim codes As New List(Of String)(readcodes.GetTriggers(0))
            codes.AddRange(readcodes.GetReadCodes)
            Return codes.ToArray
        End Get
    End Property

    Friend ReadOnly Property ScriptWhere() As String
        Get
            Return Scripts.Patterns
        End Get
    End Property

    ''' <summary>
    ''' Audits every row FillPatients put in the audit table, each in its own Try, then completes
    ''' the audit. Runs on the worker thread; returns the number of claims added.
    ''' </summary>
    Friend Function RunAudit(ByVal mainData As DataSet, ByVal worker As BackgroundWorker) As Integer
        _MainDataSet = mainData
        _MainWorker = worker
        FillPatients()
        Dim rows() As DataRow = _AuditTable.Select()
        For i As Integer = 0 To rows.Length - 1
            Dim row As DataRow = rows(i)
            Try
                SVToolMain.SetStatusText(ServiceName & ": Auditing " & row("Surname") & ", " & row("Forename"))
                Dim chi As String = If(IsDBNull(row("CHINumber")), "", CStr(row("CHINumber")))
                Dim info As New TreeInfo(CStr(row("Surname")), CStr(row("Forename")), CDate(row("DateOfBirth")), chi, CStr(row("PatientKey")), ServiceName)
                info.AllowDebug = True
                If AuditPatient(info, CDate(row("StartDate")).Date, CStr(row("Readcode")), row) Then noPatientsFound = False
            Catch ex As Exception
                Dim errorNode As New TreeNode(row("Surname").ToString & "; " & row("Forename").ToString & "; CHI: " & row("CHINumber").ToString)
                errorNode.Tag = TreeInfo.ToolTipOnly(ex.Message)
                UnhandledErrors.Nodes.Add(errorNode)
                row("Enabled") = False
            End Try
            worker.ReportProgress(CInt(100 * (i + 1) / rows.Length))
        Next
        CompleteAudit()
        SVToolMain.SetStatusText(ServiceName & ": Audit complete!")
        complete = True
        Return claims
    End Function
#End Region

#Region "What the services use"
    Protected MustOverride Function AuditPatient(ByVal pInfo As TreeInfo, ByVal StartDate As Date, ByVal Trigger As String, ByVal PatientRow As DataRow) As Boolean

    Protected MustOverride Sub CompleteAudit()

    Protected MustOverride Sub LocalNodes()

    ''' <summary>
    ''' Deducted patients are left out unless the service includes them.
    ''' </summary>
    Protected Overridable Sub FillPatients()
        Dim where As String = readcodes.GetTriggerWhere
        If Not _IncludeDeductedPatients Then where = "(" & where & ") AND IsDeducted = False"
        SVToolMain.FillPatients(_AuditTable, where, _MainDataSet, _MainWorker, inPeriodOnly, _TriggerErrors)
    End Sub

    Protected Function GetPatientsReadcodes(ByVal PatientKey As String) As RCData.ReadcodesDataTable
        Return PatientRows(CType(_MainDataSet.Tables("ReadCodes"), RCData.ReadcodesDataTable), PatientKey)
    End Function

    Protected Function GetPatientsScripts(ByVal PatientKey As String) As RCData.ScriptsDataTable
        Return PatientRows(CType(_MainDataSet.Tables("Scripts"), RCData.ScriptsDataTable), PatientKey)
    End Function

    Private Shared Function PatientRows(Of T As DataTable)(ByVal table As T, ByVal PatientKey As String) As T
        Dim result As T = CType(table.Clone, T)
        For Each row As DataRow In table.Select("PatientKey = '" & PatientKey.Replace("'", "''") & "'")
            result.ImportRow(row)
        Next
        Return result
    End Function

    ''' <summary>
    ''' The first whole number in a free-text value; -1 when there is none.
    ''' </summary>
    Protected Function GetIntegerValue(ByVal text As String) As Integer
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(If(text, ""), "\d+")
        If m.Success Then Return Integer.Parse(m.Value)
        Return -1
    End Function

    ''' <summary>
    ''' The first number in a free-text value; -1 when there is none.
    ''' </summary>
    Protected Function GetDecimalValue(ByVal text As String) As Decimal
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(If(text, ""), "\d+(\.\d+)?")
        If m.Success Then Return Decimal.Parse(m.Value, Globalization.CultureInfo.InvariantCulture)
        Return -1
    End Function

    Protected Sub AddReportButtons(ByVal ParamArray buttons() As Button)
        tab.AddReportButtons(buttons)
    End Sub

    Protected Sub AddReportMenuItems(ByVal ParamArray items() As ToolStripMenuItem)
        reportItems.AddRange(items)
    End Sub

    Protected Sub AddGroupButtons(ByVal ParamArray buttons() As RadioButton)
        tab.AddGroupButtons(buttons)
    End Sub

    Protected Sub AddTreeNode(ByVal node As TreeNode)
        tab.addNode(node)
    End Sub

    Protected Sub AddClaim(ByVal row As DataRow, ByVal claimDate As Date, ByVal serviceCode As String, ByVal amount As Decimal, ByVal p5 As Integer, ByVal p6 As Integer)
        SVToolMain.AddToExport(_MainDataSet, row, ServiceName, serviceCode, claimDate, amount, p5, p6)
        claims += 1
    End Sub
#End Region

#Region "What the program's main form calls"
    Public Function getTab() As TabPage
        Return tab.GetTab
    End Function

    Public Sub AddReportToMenu(ByVal menu As ToolStripMenuItem)
        If reportItems.Count = 0 Then Exit Sub
        If reportMenu Is Nothing Then
            reportMenu = New ToolStripMenuItem(ServiceName)
            reportMenu.DropDownItems.AddRange(reportItems.ToArray)
        End If
        If Not menu.DropDownItems.Contains(reportMenu) Then menu.DropDownItems.Add(reportMenu)
    End Sub

    ''' <summary>
    ''' Rebuilds the tree; the error groups are shown when "show errors" is checked.
    ''' </summary>
    Public Sub createNodes()
        If Not complete Then Exit Sub
        tab.clearTree()
        LocalNodes()
        If SVToolMain.MainWindow IsNot Nothing AndAlso SVToolMain.MainWindow.ShowErrors.Checked Then
            If _TriggerErrors.Nodes.Count > 0 Then tab.addNode(_TriggerErrors)
            If UnhandledErrors.Nodes.Count > 0 Then tab.addNode(UnhandledErrors)
        End If
    End Sub

    Public Sub renderOutput()
        output.render(tab)
    End Sub

    ''' <summary>
    ''' Writes what the service collected for the patient into the Debug table.
    ''' </summary>
    Public Overridable Sub DebugPatient(ByVal PatientKey As String)
        e_PatientDebug.fillTable(PatientKey, _MainDataSet.Tables("Debug"))
    End Sub

    Public Overridable Sub ResetService()
        If counts IsNot Nothing Then counts.Reset()
        nodes = New ServiceNodes
        output = New outputDisplay
        e_PatientDebug = New ServiceDebug(ServiceName)
        _TriggerErrors = New TreeNode("Trigger Errors")
        UnhandledErrors = New TreeNode("Unhandled Errors")
        _AuditTable.Clear()
        tab.clearTree()
        complete = False
        noPatientsFound = True
        claims = 0
    End Sub
#End Region

End Class

''' <summary>
''' BNF patterns of the scripts a service audits.
''' </summary>
Public Class ScriptList
    Private items As New List(Of String)

    Public Sub Add(ByVal bnfPattern As String, ByVal description As String)
        items.Add(bnfPattern)
    End Sub

    Friend ReadOnly Property Patterns() As String
        Get
            Dim parts As New List(Of String)
            For Each p As String In items
                parts.Add("BNFCode LIKE '" & p.Replace("'", "''") & "'")
            Next
            Return String.Join(" OR ", parts.ToArray)
        End Get
    End Property

    ''' <summary>
    ''' A DataTable filter matching the patterns; nothing when there are none.
    ''' </summary>
    Public ReadOnly Property ScriptQuery() As String
        Get
            If items.Count = 0 Then Return readCodeList.MatchNothing
            Return Patterns
        End Get
    End Property
End Class
