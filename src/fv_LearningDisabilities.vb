Imports System.ComponentModel
Imports EScroSVNew
Imports EScroSVNew.SVToolMain

''' <summary>
''' The practice's learning disability register at the end of the audit period. Nothing is claimed
''' or written to the submission; the register size goes into the e-mail.
''' Rules:
''' - A patient is on the register when any register code below (918e. or a code of the mental
'''   retardation chapters E3... and Eu7..) is dated on or before AuditEnd. There is no removal
'''   code, so a register entry is never stopped. Codes dated after AuditEnd go under "Trigger
'''   Errors".
''' - Each register patient is listed once, from their newest register code; older codes of the
'''   same patient are disabled.
''' - Only the patient's codes dated on or before AuditEnd are read, and for each detail the newest
'''   one counts:
'''   Diagnosis = description of the newest E3/Eu7 code ("" when only 918e. is recorded);
'''   Severity = flag of that code: 1 mild, 2 moderate, 3 severe, 4 profound, 0 not stated;
'''   Living = description of the newest living code (flag 1 = lives alone, 2 = care home or
'''   residential institution); Carer = the free text of the newest "Has a carer" code, or its
'''   description when there is no text; Kin = the free text of the newest next-of-kin code;
'''   Support and Incapacity = a code of that group exists. Support, Kin and Incapacity have no
'''   Read code registered, so they read as not recorded.
'''   Age = age in completed years at AuditEnd.
''' - A row that cannot be read (e.g. no date of birth) is listed under "Unhandled Errors" and
'''   disabled.
''' </summary>
Public Class fv_LearningDisabilities
    Private TriggerErrors As New TreeNode("Trigger Errors")
    Private UnhandledErrors As New TreeNode("Unhandled Errors")
    Protected readcodes As New readCodeList
    Private output As New outputDisplay
    Private Tab As ServiceTab
    Protected MainDataSet As DataSet
    Protected AuditTable As DataTable
    Private errorMenu As ToolStripMenuItem
    ''' <summary>
    ''' These names are lookup keys. Every Incriment and GetCount call must use exactly the same
    ''' text, or its count stays apart from these.
    ''' </summary>
    Protected counts As New CountObject("Register", "Not stated", "Mild", "Moderate", "Severe", "Profound", _
                                        "Lives alone", "Care home", "Living not recorded", "Carer", "Support", "Incapacity")
    Private nodes As New ServiceNodes
    Private AuditState As Boolean = False
    Private a_noPatients As Boolean = True

    ''' <summary>Severity names by the flag of the diagnosis code.</summary>
    Private ReadOnly severityNames() As String = {"Not stated", "Mild", "Moderate", "Severe", "Profound"}

    Public ReadOnly Property NoPatients() As Boolean
        Get
            Return a_noPatients
        End Get
    End Property

    Sub New(ByRef source As DataSet, ByRef audit As DataTable, ByVal treeImages As ImageList, ByVal errors As ToolStripMenuItem)
        MainDataSet = source
        ' Clone copies only the schema, so the audit starts with an empty table that FillPatients
        ' fills with trigger rows.
        AuditTable = audit.Clone
        Tab = New ServiceTab("Learning Disabilities", treeImages)

        errorMenu = errors

        ' Every register code is both a trigger and a criteria entry. A criteria code that is more
        ' specific than a trigger stem but not a trigger itself would be left out of the triggers.
        AddRegisterCode("Register", "On learning disability register", 0, "918e.")
        ' Flag = severity
        AddRegisterCode("Diagnosis", "Mental retardation", 0, "E3...")
        AddRegisterCode("Diagnosis", "Mild mental retardation, IQ in range 50-70", 1, "E30..")
        AddRegisterCode("Diagnosis", "Other specified mental retardation", 0, "E31..")
        AddRegisterCode("Diagnosis", "Moderate mental retardation, IQ in range 35-49", 2, "E310.")
        AddRegisterCode("Diagnosis", "Severe mental retardation, IQ in range 20-34", 3, "E311.")
        AddRegisterCode("Diagnosis", "Profound mental retardation with IQ less than 20", 4, "E312.")
        AddRegisterCode("Diagnosis", "Other specified mental retardation NOS", 0, "E31z.")
        AddRegisterCode("Diagnosis", "Other specified mental retardation", 0, "E3y..")
        AddRegisterCode("Diagnosis", "Mental retardation NOS", 0, "E3z..")
        AddRegisterCode("Diagnosis", "[X]Mental retardation", 0, "Eu7..")
        AddRegisterCode("Diagnosis", "[X]Mild mental retardation", 1, "Eu70.")
        AddRegisterCode("Diagnosis", "[X]Moderate mental retardation", 2, "Eu71.")
        AddRegisterCode("Diagnosis", "[X]Severe mental retardation", 3, "Eu72.")
        AddRegisterCode("Diagnosis", "[X]Profound mental retardation", 4, "Eu73.")
        AddRegisterCode("Diagnosis", "[X]Other mental retardation", 0, "Eu7y.")
        AddRegisterCode("Diagnosis", "[X]Unspecified mental retardation", 0, "Eu7z.")

        ' Living arrangements. Flag 1 = lives alone, 2 = care home or residential institution.
        readcodes.Add("Living", "Lives alone", 1, "13F3.")
        readcodes.Add("Living", "[V]Person living alone", 1, "ZV603")
        readcodes.Add("Living", "Lives in a nursing home", 2, "13F61")
        readcodes.Add("Living", "[V]Person living in residential institution", 2, "ZV606")

        readcodes.Add("Carer", "Has a carer", 0, "918F.")
    End Sub

    Private Sub AddRegisterCode(ByVal group As String, ByVal description As String, ByVal flag As Integer, ByVal code As String)
        readcodes.AddTrigger(code)
        readcodes.Add(group, description, flag, code)
    End Sub

    Public Sub ToggleErrors(ByVal state As Boolean)
        ' Does nothing until DoAudit has finished. Only error groups that hold nodes are added or
        ' removed, so empty groups never show.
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

    Public ReadOnly Property RegisterSize() As Integer
        Get
            Return counts.GetCount("Register")
        End Get
    End Property

    Public Overridable Function DoAudit(ByVal worker As BackgroundWorker) As Integer
        Dim startTime As Date = Now

        ' Every register code dated up to AuditEnd, newest first within each patient. Problems
        ' found while doing so are added under TriggerErrors.
        FillPatients(AuditTable, readcodes.GetTriggerWhere, MainDataSet, worker, , TriggerErrors)

        If AuditTable.Rows.Count > 0 Then
            ' Rows exist, so the tab is shown even if every row fails and lands under the errors.
            a_noPatients = False
            Dim stepSize As Decimal = 100 / AuditTable.Rows.Count
            Dim prog As Decimal = 0
            worker.ReportProgress(0)
            SetStatusText("Learning Disabilities: Starting Audit")

            Dim listed As New HashSet(Of String)
            Dim row As DataRow
            For Each row In AuditTable.Rows
                Try
                    Dim patientKey As String = CType(row("PatientKey"), String)
                    If Not listed.Add(patientKey) Then
                        ' An older register code of a patient already listed.
                        row("Enabled") = False
                    Else
                        Dim chi As String = ""
                        Dim surname As String = StrConv(CType(row("Surname"), String), VbStrConv.ProperCase)
                        Dim forename As String = StrConv(CType(row("Forename"), String), VbStrConv.ProperCase)
                        Dim dob As Date = CType(row("DateOfBirth"), Date)
                        If Not IsDBNull(row("CHINumber")) Then chi = CType(row("CHINumber"), String)
                        Dim age As Short = CShort(GetAge(dob, AuditEnd))

                        SetStatusText("Learning Disabilities: Auditing " & surname & ", " & forename)
                        Dim info As New TreeInfo(surname, forename, dob, chi, patientKey, "Learning Disabilities")
                        Dim treePatientNode As New TreeNode
                        treePatientNode.Text = info.NodeText()
                        treePatientNode.ForeColor = Color.BlueViolet
                        treePatientNode.Tag = info
                        info.IsMainNode = True
                        info.ToolTipTitle = surname & ", " & forename

                        ' This patient's codes up to the end of the period.
                        Dim patientCodes As DataTable = MainDataSet.Tables("ReadCodes").Clone
                        Dim r As DataRow
                        For Each r In MainDataSet.Tables("ReadCodes").Select("patientkey = '" & patientKey & "'")
                            If CType(r("StartDate"), Date).Date <= AuditEnd Then patientCodes.ImportRow(r)
                        Next

                        addNode(treePatientNode, TreeIcon.greenTick, "Age: " & age, , , Color.DarkGreen)

                        Dim diagnosis As String = ""
                        Dim severity As Integer = 0
                        Dim rc As DataRow = Newest(patientCodes, "Diagnosis")
                        If rc Is Nothing Then
                            addNode(treePatientNode, TreeIcon.redCross, "Diagnosis: not recorded", , , Color.Red)
                        Else
                            diagnosis = readcodes.GetDescription(CType(rc("ReadCode"), String))
                            severity = readcodes.GetFlag(CType(rc("ReadCode"), String))
                            addNode(treePatientNode, TreeIcon.greenTick, "Diagnosis: " & diagnosis & " (" & CType(rc("StartDate"), Date).ToString("dd/MM/yyyy") & ")", , , Color.DarkGreen)
                        End If
                        If severity = 0 Then
                            addNode(treePatientNode, TreeIcon.redCross, "Severity: not stated", , , Color.Red)
                        Else
                            addNode(treePatientNode, TreeIcon.greenTick, "Severity: " & severityNames(severity), , , Color.DarkGreen)
                        End If

                        Dim living As String = ""
                        Dim livingFlag As Integer = 0
                        rc = Newest(patientCodes, "Living")
                        If rc Is Nothing Then
                            addNode(treePatientNode, TreeIcon.redCross, "Living: not recorded", , , Color.Red)
                        Else
                            living = readcodes.GetDescription(CType(rc("ReadCode"), String))
                            livingFlag = readcodes.GetFlag(CType(rc("ReadCode"), String))
                            addNode(treePatientNode, TreeIcon.greenTick, "Living: " & living & " (" & CType(rc("StartDate"), Date).ToString("dd/MM/yyyy") & ")", , , Color.DarkGreen)
                        End If

                        Dim support As Boolean = Newest(patientCodes, "Support") IsNot Nothing
                        If support Then
                            addNode(treePatientNode, TreeIcon.greenTick, "Support: yes", , , Color.DarkGreen)
                        Else
                            addNode(treePatientNode, TreeIcon.redCross, "Support: none recorded", , , Color.Red)
                        End If

                        Dim kin As String = TextOf(Newest(patientCodes, "Kin"), False)
                        If kin = "" Then
                            addNode(treePatientNode, TreeIcon.redCross, "Next of kin: not recorded", , , Color.Red)
                        Else
                            addNode(treePatientNode, TreeIcon.greenTick, "Next of kin: " & kin, , , Color.DarkGreen)
                        End If

                        Dim carer As String = TextOf(Newest(patientCodes, "Carer"), True)
                        If carer = "" Then
                            addNode(treePatientNode, TreeIcon.redCross, "Carer: none recorded", , , Color.Red)
                        Else
                            addNode(treePatientNode, TreeIcon.greenTick, "Carer: " & carer, , , Color.DarkGreen)
                        End If

                        Dim incapacity As Boolean = Newest(patientCodes, "Incapacity") IsNot Nothing
                        If incapacity Then
                            addNode(treePatientNode, TreeIcon.greenTick, "Adults with incapacity: certificate or assessment recorded", , , Color.DarkGreen)
                        Else
                            addNode(treePatientNode, TreeIcon.redCross, "Adults with incapacity: none recorded", , , Color.Red)
                        End If

                        ' Written and counted only once everything has been read, so a failing row
                        ' leaves no partial counts.
                        row("Age") = age
                        row("Diagnosis") = diagnosis
                        row("Severity") = CShort(severity)
                        row("Living") = living
                        row("Support") = support
                        row("Kin") = kin
                        row("Carer") = carer
                        row("Incapacity") = incapacity
                        ' NodeID is a String column here; GroupByAtoZ reads it back with CInt.
                        row("NodeID") = nodes.addNode(treePatientNode).ToString

                        counts.Incriment("Register")
                        counts.Incriment(severityNames(severity))
                        Select Case livingFlag
                            Case 1
                                counts.Incriment("Lives alone")
                            Case 2
                                counts.Incriment("Care home")
                            Case Else
                                counts.Incriment("Living not recorded")
                        End Select
                        If carer <> "" Then counts.Incriment("Carer")
                        If support Then counts.Incriment("Support")
                        If incapacity Then counts.Incriment("Incapacity")
                    End If
                Catch ex As Exception
                    ' Each field is read again with placeholders, because the failure may have
                    ' come from a null or badly formed value.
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
                    ' Disabling the row keeps it out of the tree.
                    row("Enabled") = False
                End Try

                ' Progress moves on for failed rows too, so the bar still reaches the end.
                prog += stepSize
                worker.ReportProgress(System.Convert.ToInt32(prog))
            Next

            'output a summary
            output.AddSummary("Learning disability register at " & AuditEnd.ToString("dd/MM/yyyy"))
            output.AddSummary("Number of patients on the register", RegisterSize)
            output.AddSummary("Severity")
            output.AddSummary("Mild", counts.GetCount("Mild"))
            output.AddSummary("Moderate", counts.GetCount("Moderate"))
            output.AddSummary("Severe", counts.GetCount("Severe"))
            output.AddSummary("Profound", counts.GetCount("Profound"))
            output.AddSummary("Not stated", counts.GetCount("Not stated"))
            output.AddSummary("Living arrangements")
            output.AddSummary("Lives alone", counts.GetCount("Lives alone"))
            output.AddSummary("Lives in a care home or residential institution", counts.GetCount("Care home"))
            output.AddSummary("Not recorded", counts.GetCount("Living not recorded"))
            output.AddSummary("Support and care")
            output.AddSummary("Patients with a carer", counts.GetCount("Carer"))
            output.AddSummary("Patients with support recorded", counts.GetCount("Support"))
            output.AddSummary("Patients with an adults with incapacity certificate or assessment", counts.GetCount("Incapacity"))

            Console.WriteLine("Learning Disabilities patients audited in " & (Now() - startTime).ToString)
            worker.ReportProgress(100)
            SetStatusText("Learning Disabilities: Audit complete!")
        Else
            worker.ReportProgress(0)
            SetStatusText("Learning Disabilities: skipped - no patients found")
        End If
        ' This is set even when no patients were found, so createNodes still builds an empty
        ' "Learning Disabilities" group.
        AuditState = True
        ' Nothing of this service is claimed.
        Return 0
    End Function

    ''' <summary>The patient's newest code of a group, or Nothing.</summary>
    Private Function Newest(ByVal patientCodes As DataTable, ByVal group As String) As DataRow
        Dim rows() As DataRow = patientCodes.Select(readcodes.GetWhere(group), "StartDate DESC")
        If rows.Length = 0 Then Return Nothing
        Return rows(0)
    End Function

    ''' <summary>
    ''' The free text of a code ("" for Nothing). With useDescription, a code without text gives
    ''' its description instead.
    ''' </summary>
    Private Function TextOf(ByVal rc As DataRow, ByVal useDescription As Boolean) As String
        If rc Is Nothing Then Return ""
        Dim text As String = ""
        If Not IsDBNull(rc("Value")) Then text = CType(rc("Value"), String).Trim
        If text = "" And useDescription Then text = readcodes.GetDescription(CType(rc("ReadCode"), String))
        Return text
    End Function

    Public Sub createNodes()
        If AuditState Then
            GroupByAtoZ()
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

    Private Sub GroupByAtoZ()
        'setup tree
        Tab.clearTree()
        Dim core As New TreeNode("Learning Disabilities")

        'loop through ordered audit table
        Dim rows() As DataRow
        ' Duplicate and failed rows are disabled, so this gives one row per listed patient.
        rows = AuditTable.Select("Enabled = True", "Surname, Forename, DateOfBirth")
        Dim row As DataRow
        For Each row In rows
            Dim node As TreeNode = nodes.getNode(CInt(row("NodeID")))
            node.Collapse()
            core.Nodes.Add(node)
        Next
        core.Expand()
        Tab.addNode(core)
    End Sub
End Class
