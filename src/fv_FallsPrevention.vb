' Audits falls-prevention care for patients carrying the fall trigger code. DoAudit fills
' AuditTable through FillPatients and keeps rows whose trigger date falls on or after
' SVToolMain.startOfYear. For each kept patient it builds a tree node that shows TUAG status and
' any falls assessment within 28 days, and tallies the results in counts for the summary and the
' public properties. Each patient node is stored in nodes, and its id is written back to the row's
' NodeID so the grouping methods can reorder the nodes by name. createNodes and ToggleErrors do
' nothing until DoAudit has set AuditState.
Imports System.Windows.Forms
Imports System.Data
Imports System.ComponentModel
Imports EScroSVNew
Imports EScroSVNew.SVToolMain

Public Class fv_FallsPrevention
    Private TreeExclude As New TreeNode
    ''' <summary>
    ''' Filled by FillPatients with rows that failed the trigger lookup; shown only when the error
    ''' menu is checked.
    ''' </summary>
    Private TriggerErrors As New TreeNode("Trigger Errors")
    ''' <summary>
    ''' Gets one child per audit row whose processing threw, labelled with whatever identity fields
    ''' could still be read.
    ''' </summary>
    Private UnhandledErrors As New TreeNode("Unhandled Errors")
    Protected readcodes As New readCodeList
    Private output As New outputDisplay
    Private Tab As ServiceTab
    Protected MainDataSet As DataSet
    Protected AuditTable As DataTable
    Private errorMenu As ToolStripMenuItem
    ''' <summary>
    ''' These strings are the keys for Incriment and GetCount, so a tally only works if its key is
    ''' spelled exactly as listed here.
    ''' </summary>
    Protected counts As New CountObject("TUAG completed", "TUAG not required", "TUAG declined", "TUAG unknown", "TUAG normal", "TUAG abnormal", "Falls Assessment")
    Private nodes As New ServiceNodes
    Private AuditState As Boolean = False
    ''' <summary>
    ''' Stays True until at least one row passes the start-of-year check in DoAudit.
    ''' </summary>
    Private a_noPatients As Boolean = True

    Public ReadOnly Property NoPatients() As Boolean
        Get
            Return a_noPatients
        End Get
    End Property

    ''' <summary>
    ''' Both radio button handlers rebuild the tree through createNodes when their button becomes
    ''' checked.
    ''' </summary>
    Private WithEvents radioBtnByPass As New RadioButton

    Private WithEvents radioBtnFullList As New RadioButton
    Sub New(ByRef source As DataSet, ByRef audit As DataTable, ByVal treeImages As ImageList, ByVal errors As ToolStripMenuItem)
        MainDataSet = source
        ' Clone copies only the schema, so the audit starts with an empty table that FillPatients
        ' then fills.
        AuditTable = audit.Clone
        Tab = New ServiceTab("Falls Prevention", treeImages)

        errorMenu = errors
        'add triggers

        readcodes.AddTrigger("3986.") 'fall Dx

        'Event (timed up and go) Status
        readcodes.Add("TUAG", "Timed up and go: Abnormal", 1, "3985.") 'abnormal
        ' The flag value, 1 for abnormal and 2 for normal, is what DoAudit reads back through
        ' GetFlag to tally normal and abnormal results.
        readcodes.Add("TUAG", "Timed up and go: Normal", 2, "3984.") 'Normal

        'Falls Assessment required
        readcodes.Add("Assessment", "", 0, "38A..") 'assess falls risk
    End Sub

    ''' <summary>
    ''' Adds or removes the two error groups on the tab, but only after an audit has run; an empty
    ''' group is skipped so no bare heading appears.
    ''' </summary>
    Public Sub ToggleErrors(ByVal state As Boolean)
        If AuditState Then
            If state Then
                If TriggerErrors.Nodes.Count > 0 Then
                    Tab.addNode(TriggerErrors)
                End If
                If UnhandledErrors.Nodes.Count > 0 Then
                    Tab.addNode(UnhandledErrors)
                End If
            Else
                If TriggerErrors.Nodes.Count > 0 Then
                    Tab.removeNode(TriggerErrors)
                End If
                If UnhandledErrors.Nodes.Count > 0 Then
                    Tab.removeNode(UnhandledErrors)
                End If
            End If
        End If
    End Sub

    Public Function getTab() As TabPage
        Return Tab.GetTab
    End Function

    Public Sub renderOutput()
        output.render(Tab)
    End Sub

    Public Function GetTriggers() As String()
        Return readcodes.GetTriggers(0)
    End Function

    Public Function GetReadCodes() As String()
        Return readcodes.GetReadCodes
    End Function

    Public ReadOnly Property AuditCompleted() As Boolean
        Get
            Return AuditState
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 in every path; the outcome is left in AuditTable, the node store, counts and the
    ''' summary, and progress goes to the worker from 0 to 100.
    ''' </summary>
    Public Overridable Function DoAudit(ByVal worker As BackgroundWorker) As Integer
        Dim startTime As Date = Now

        ' The trigger where clause limits the rows to patients with the fall diagnosis code; rows
        ' the trigger lookup cannot handle are added under TriggerErrors.
        FillPatients(AuditTable, readcodes.GetTriggerWhere, MainDataSet, worker, , TriggerErrors)

        If AuditTable.Rows.Count > 0 Then
            'declare audit progress variables
            Dim stepSize As Decimal = 100 / AuditTable.Rows.Count
            Dim prog As Decimal = 0
            worker.ReportProgress(0)
            SetStatusText("Falls Prevention: Starting Audit")


            Dim row As DataRow
            For Each row In AuditTable.Rows
                ' Each row has its own Try, so one bad row becomes an error node instead of
                ' stopping the whole audit.
                Try
                    Dim chi As String, surname, forename As String
                    Dim dob As Date, readcode, patientKey As String
                    Dim inclusionDate As Date
                    Dim include As Boolean = True
                    surname = StrConv(CType(row("Surname"), String), VbStrConv.ProperCase)
                    forename = StrConv(CType(row("Forename"), String), VbStrConv.ProperCase)
                    dob = CType(row("DateOfBirth"), Date)
                    chi = ""
                    If Not IsDBNull(row("CHINumber")) Then chi = CType(row("CHINumber"), String)

                    ' .Date drops the time part, so the same-day TUAG check and the 28-day window
                    ' compare whole days only.
                    inclusionDate = CType(row("StartDate"), Date).Date
                    readcode = CType(row("Readcode"), String)

                    patientKey = CType(row("PatientKey"), String)

                    ' An excluded row still gets Included = False and keeps no node, and the
                    ' grouping filter leaves it out.
                    If inclusionDate < SVToolMain.startOfYear Then include = False

                    row("Included") = include

                    'only build tree nodes if data is being included
                    If include Then
                        a_noPatients = False
                        SetStatusText("Falls Prevention: Auditing " & surname & ", " & forename)
                        Dim info As New TreeInfo(surname, forename, dob, chi, patientKey, "Falls Prevention")
                        Dim treePatientNode As New TreeNode
                        treePatientNode.Text = inclusionDate.ToString("dd/MM/yyyy") & " - " & info.NodeText()
                        treePatientNode.ForeColor = Color.BlueViolet
                        treePatientNode.Tag = info
                        info.IsMainNode = True
                        info.AllowDebug = True
                        info.ToolTipTitle = surname & ", " & forename


                        'make a small patient specific readcode list for TUAG
                        Dim patientRows() As DataRow
                        Dim rows() As DataRow
                        ' Copying only this patient's read codes into a small table means the TUAG
                        ' and assessment searches below scan a few rows instead of the whole
                        ' ReadCodes table.
                        Dim patientCodes As DataTable = MainDataSet.Tables("ReadCodes").Clone
                        patientRows = MainDataSet.Tables("ReadCodes").Select("patientkey = '" & patientKey & "'")
                        Dim r As DataRow
                        For Each r In patientRows
                            patientCodes.ImportRow(r)
                        Next

                        ' Extension is free text attached to the trigger row; a null extension
                        ' becomes empty and leaves the status at TUAG_NotSet.
                        Dim extension As String = ""
                        If Not IsDBNull(row.Item("Extension")) Then extension = CType(row("Extension"), String)

                        Const TUAG_complete = 1
                        Const TUAG_NotRequired = 2
                        Const TUAG_Declined = 3
                        Const TUAG_NotSet = 0

                        Dim fpStatus As Integer = TUAG_NotSet
                        ' The tests run in order and the first match wins: "Declined, complete
                        ' later" counts as complete, "Not required" needs both words, and "patient
                        ' declined" counts as declined.
                        If extension.ToLower.Contains("complete") Then
                            fpStatus = TUAG_complete
                        ElseIf extension.ToLower.Contains("not") And extension.ToLower.Contains("require") Then
                            fpStatus = TUAG_NotRequired
                        ElseIf extension.ToLower.Contains("decline") Then
                            fpStatus = TUAG_Declined
                        End If

                        'find latest TUAG
                        rows = patientCodes.Select(readcodes.GetWhere("TUAG"), "StartDate DESC")

                        Dim rc As DataRow

                        ' Only a TUAG coded on the same day as the trigger counts. The first such
                        ' match adds a green node, tallies normal or abnormal from its flag, and
                        ' overrides any extension status with complete.
                        For Each rc In rows
                            Dim reviewDate As Date = CType(rc("StartDate"), Date).Date
                            If reviewDate = inclusionDate Then
                                addNode(treePatientNode, TreeIcon.greenTick, reviewDate.ToShortDateString & " - " & readcodes.GetDescription(CType(rc("ReadCode"), String)), "", "", Color.DarkGreen)

                                Dim flag As Integer = readcodes.GetFlag(CType(rc("ReadCode"), String))

                                Select Case flag
                                    Case 1
                                        'abnormal result
                                        counts.Incriment("TUAG abnormal")
                                    Case 2
                                        'normal
                                        counts.Incriment("TUAG normal")
                                End Select

                                'no need to check for any more TUAGs
                                fpStatus = TUAG_complete
                                Exit For
                            End If

                        Next

                        ' This status node sums up the TUAG outcome for the patient; each status
                        ' adds to exactly one of the four TUAG tallies.
                        Dim tuagNode As New TreeNode

                        Select Case fpStatus
                            Case TUAG_complete
                                counts.Incriment("TUAG completed")
                                tuagNode.ForeColor = Color.DarkGreen
                                tuagNode.ImageIndex = TreeIcon.greenTick
                                tuagNode.SelectedImageIndex = TreeIcon.greenTick
                                tuagNode.Text = "TUAG completed"
                            Case TUAG_NotRequired
                                counts.Incriment("TUAG not required")
                                tuagNode.ForeColor = Color.DarkGreen
                                tuagNode.ImageIndex = TreeIcon.greenTick
                                tuagNode.SelectedImageIndex = TreeIcon.greenTick
                                tuagNode.Text = "TUAG not required"
                            Case TUAG_Declined
                                counts.Incriment("TUAG declined")
                                tuagNode.ForeColor = Color.DarkGreen
                                tuagNode.ImageIndex = TreeIcon.greenTick
                                tuagNode.SelectedImageIndex = TreeIcon.greenTick
                                tuagNode.Text = "TUAG declined"
                            ' No extension keyword and no same-day TUAG code leaves the status
                            ' unknown, shown with a red cross and a tooltip on how to record it.
                            Case Else
                                counts.Incriment("TUAG unknown")
                                tuagNode.ForeColor = Color.Red
                                tuagNode.ImageIndex = TreeIcon.redCross
                                tuagNode.SelectedImageIndex = TreeIcon.redCross
                                tuagNode.Text = "TUAG state not known"
                                tuagNode.Tag = TreeInfo.ToolTipOnly("Declined or not required should be recorded in the read code comments", "TUAG") 'add a tooltip describing how to justify this
                        End Select
                        ' Inserting at index 0 puts the status line above the dated TUAG node that
                        ' addNode already appended.
                        treePatientNode.Nodes.Insert(0, tuagNode)

                        'now look for falls assessment
                        rows = patientCodes.Select(readcodes.GetWhere("Assessment"), "StartDate DESC")
                        Dim assessmentRow As DataRow
                        For Each assessmentRow In rows
                            Dim countDate As Date = CType(assessmentRow("StartDate"), Date).Date
                            ' The window includes both ends: for a trigger dated 01/03,
                            ' assessments from 01/03 to 29/03 count, while one dated 30/03 or
                            ' before 01/03 does not.
                            If countDate >= inclusionDate And countDate <= inclusionDate.AddDays(28) Then
                                'assessment is located in the window
                                addNode(treePatientNode, TreeIcon.greenTick, countDate.ToShortDateString & " - Falls assessment", , , Color.DarkGreen)
                                ' The Exit For right after this tally means a patient adds at most
                                ' one to the falls assessment count.
                                counts.Incriment("Falls Assessment")

                                'must exit here since no need to 
                                'check for any more assessments
                                Exit For
                            End If

                        Next

                        row("Pass") = False
                        ' The id from the node store is what GroupByPass and GroupByAtoZ later use
                        ' to fetch this node again.
                        row("NodeID") = nodes.addNode(treePatientNode)

                    End If
                Catch ex As Exception
                    ' Fields are read again with null checks and placeholders, since the failure
                    ' may have come from one of these same fields.
                    Dim surname As String = "<invalid surname>", forename As String = "<invalid forename>"
                    Dim dob As String = "<invalid date of birth>", CHInumber As String = "<invalid CHInumber>"
                    If Not IsDBNull(row("Surname")) Then surname = CType(row("Surname"), String)
                    If Not IsDBNull(row("Forename")) Then forename = CType(row("Forename"), String)
                    If Not IsDBNull(row("DateOfBirth")) Then
                        If IsDate(row("DateOfBirth")) Then
                            dob = CType(row("DateOfBirth"), Date).ToString("dd/MM/yyyy")
                        End If
                    End If
                    If Not IsDBNull(row("CHINumber")) Then CHInumber = CType(row("CHINumber"), String)

                    Dim errorNode As New TreeNode
                    errorNode.Text = surname & "; " & forename & "; DOB: " & dob & "; CHI: " & CHInumber
                    errorNode.Tag = TreeInfo.ToolTipOnly(ex.Message)
                    UnhandledErrors.Nodes.Add(errorNode)
                    ' Enabled = False keeps this row out of both grouping filters, so the patient
                    ' appears only under UnhandledErrors.
                    row("Enabled") = False
                End Try

                ' Progress moves on for every row, whether it was included, excluded or failed, so
                ' the total still reaches 100.
                prog += stepSize
                worker.ReportProgress(System.Convert.ToInt32(prog))
            Next

            'output a summary
            output.AddSummary("Number of patients who completed TUAG", counts.GetCount("TUAG completed"))
            output.AddSummary("of which had TUAG normal", counts.GetCount("TUAG normal"))
            output.AddSummary("of which had TUAG abnormal", counts.GetCount("TUAG abnormal"))
            output.AddSummary("Number of patients who declined TUAG", counts.GetCount("TUAG declined"))
            output.AddSummary("Number of patients who did not require TUAG", counts.GetCount("TUAG not required"))
            output.AddSummary("Number of patients who received a falls assessment", counts.GetCount("Falls Assessment"))

            Console.WriteLine("Falls Prevention patients audited in " & (Now() - startTime).ToString)
            worker.ReportProgress(100)
            SetStatusText("Falls Prevention: Audit complete!")
        Else
            worker.ReportProgress(0)
            SetStatusText("Falls Prevention: skipped - no patients found")
        End If
        ' Set even when no patients were found, so createNodes and ToggleErrors still work and
        ' show any error groups.
        AuditState = True
        Return 0
    End Function

    ''' <summary>
    ''' Each of these properties returns one tally from counts and reads 0 before DoAudit has run.
    ''' </summary>
    Public ReadOnly Property TUAGdone() As Integer
        Get
            Return counts.GetCount("TUAG completed")
        End Get
    End Property
    Public ReadOnly Property TUAGnormal() As Integer
        Get
            Return counts.GetCount("TUAG normal")
        End Get
    End Property
    Public ReadOnly Property TUAGabnormal() As Integer
        Get
            Return counts.GetCount("TUAG abnormal")
        End Get
    End Property
    Public ReadOnly Property TUAGnotRequired() As Integer
        Get
            Return counts.GetCount("TUAG not required")
        End Get
    End Property
    Public ReadOnly Property TUAGdeclined() As Integer
        Get
            Return counts.GetCount("TUAG declined")
        End Get
    End Property
    Public ReadOnly Property FallsAssesment() As Integer
        Get
            Return counts.GetCount("Falls Assessment")
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the tab tree after an audit: patients grouped A to Z, then the exclusion group and,
    ''' if the error menu is checked, the non-empty error groups.
    ''' </summary>
    Public Sub createNodes()
        If AuditState Then
            GroupByAtoZ()
            If TreeExclude.Nodes.Count > 0 Then
                Tab.addNode(TreeExclude)
            End If
            If errorMenu.Checked Then
                If TriggerErrors.Nodes.Count > 0 Then
                    Tab.addNode(TriggerErrors)
                End If
                If UnhandledErrors.Nodes.Count > 0 Then
                    Tab.addNode(UnhandledErrors)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Splits included, enabled patients into Passed and Failed groups by the row's Pass flag; a
    ''' group is added only if it has children.
    ''' </summary>
    Private Sub GroupByPass()
        'setup tree
        Tab.clearTree()
        ' The heading counts come from the "passed" and "Failed" keys in counts, not from the
        ' number of nodes placed under each heading.
        Dim pass As New TreeNode("Passed (" & counts.GetCount("passed").ToString & ")")
        pass.ImageIndex = TreeIcon.greenTick
        pass.SelectedImageIndex = TreeIcon.greenTick
        Dim fail As New TreeNode("Failed (" & counts.GetCount("Failed").ToString & ")")
        fail.ImageIndex = TreeIcon.redCross
        fail.SelectedImageIndex = TreeIcon.redCross

        'loop through ordered audit table
        Dim rows() As DataRow
        ' Both filters apply: rows excluded by date or disabled by an exception are left out, and
        ' the rest are ordered by surname, forename and date of birth.
        rows = AuditTable.Select("Included = True AND Enabled = True", "Surname, Forename, DateOfBirth")
        Dim row As DataRow
        For Each row In rows
            Dim node As TreeNode = nodes.getNode(CType(row("NodeID"), Integer))
            ' Stored nodes are reused each time the tree is rebuilt, so collapsing resets any
            ' expansion left from the last view.
            node.Collapse()

            If CType(row("Pass"), Boolean) Then
                pass.Nodes.Add(node)
            Else
                fail.Nodes.Add(node)
            End If
        Next

        If pass.Nodes.Count > 0 Then Tab.addNode(pass)
        If fail.Nodes.Count > 0 Then Tab.addNode(fail)

    End Sub
    ''' <summary>
    ''' Clears the tab and places every included, enabled patient under one expanded "Falls
    ''' Prevention" node, in name order.
    ''' </summary>
    Private Sub GroupByAtoZ()
        'setup tree
        Tab.clearTree()
        Dim core As New TreeNode("Falls Prevention")

        'loop through ordered audit table
        Dim rows() As DataRow
        rows = AuditTable.Select("Included = True AND Enabled = True", "Surname, Forename, DateOfBirth")
        Dim row As DataRow
        For Each row In rows
            Dim node As TreeNode = nodes.getNode(CType(row("NodeID"), Integer))
            node.Collapse()
            core.Nodes.Add(node)
        Next
        core.Expand()
        Tab.addNode(core)
    End Sub

    ''' <summary>
    ''' Runs only on the change to checked, so unchecking one button when the other is picked does
    ''' not rebuild twice.
    ''' </summary>
    Private Sub radioBtnByPass_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnByPass.CheckedChanged
        If radioBtnByPass.Checked Then
            createNodes()
        End If
    End Sub

    Private Sub radioBtnFullList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnFullList.CheckedChanged
        If radioBtnFullList.Checked Then
            createNodes()
        End If
    End Sub
End Class
