' Audits IUCD service entries and turns them into claim, fail and summary records, plus a tree
' view of the results. The constructor registers trigger and criteria read codes and builds the
' tab. doAudit then walks the trigger rows that fillPatients puts into AuditTable. For each row it
' pulls that patient's read-code history and, by trigger flag, grades a fitting, annual check,
' removal or 6-week check; it writes outcome columns back onto the row, sends paid items to
' AddToExport, bumps named counters and stores tree nodes on a per-patient IUCDpatient object.
' createNodes and ToggleErrors read those stored nodes, and do nothing until doAudit has set
' AuditState. DebugPatient replays the same rules for one patient, and the report handlers show
' payment and fail reports.
Imports EScroSVNew
Imports EScroSVNew.SVToolMain
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Public Class fv_IUCD
    ''' <summary>
    ''' Set to True only when a fitting misses a criterion; ReportFails checks it to choose between
    ''' opening the fails report and showing a message.
    ''' </summary>
    Private HasFails As Boolean = False
    ''' <summary>
    ''' fillPatients fills TriggerErrors. UnhandledErrors gets one child per audit row whose
    ''' processing threw. Either group is shown in the tab only when it has children.
    ''' </summary>
    Private TriggerErrors As New TreeNode("Trigger Errors")
    Private UnhandledErrors As New TreeNode("Unhandled Errors")

    ''' <summary>
    ''' Declared without an As clause, so the type comes from the literal. Per passed fitting it is
    ''' the amount used in the export row, the projected total, the unearned-income figure and the
    ''' payment report parameter.
    ''' </summary>
    Private Const PaymentFit = 79.92
    ''' <summary>
    ''' Paid per qualifying annual check, removal or 6-week check. For example, 3 passed fits and 2
    ''' paid checks project to 3 * 79.92 + 2 * 21.31 = 239.76 + 42.62 = 282.38.
    ''' </summary>
    Private Const PaymentCheck = 21.31

    ''' <summary>
    ''' Service labels passed to AddToExport so each claim row names the kind of item being paid.
    ''' </summary>
    Private Const ServiceNameFit As String = "IUCD Fitted"
    Private Const ServiceNameAnnualCheck As String = "IUCD Annual Check"
    Private Const ServiceNameRemoval As String = "IUCD Removal"
    Private Const ServiceName6WeekCheck As String = "IUCD 6 Week Check"
    ''' <summary>
    ''' Counters are addressed by their string name through Incriment and GetCount. FitPass plus
    ''' FitFail gives the number of fittings audited, which the criteria summary uses as its
    ''' denominator.
    ''' </summary>
    Protected Counts As New CountObject("FitPass", "FitFail", "Total Annual Checks", "Paid Annual Checks", "Total Removals", "Paid Removals", "Pass Implanon", "Fail Implanon", "Procedure", "Counselling", "Chlamydia", "Unknown", "Implanon Insertion", "Implanon Removal", "Total 6 Week Checks", "Paid 6 Week Checks")
    ''' <summary>
    ''' Holds two kinds of entries. Trigger codes carry a flag that picks the branch in doAudit.
    ''' Named criteria groups are turned by GetWhere into a filter for the patient's read-code
    ''' table.
    ''' </summary>
    Protected ReadCodes As New readCodeList
    Dim output As New outputDisplay
    Private AuditState As Boolean
    ''' <summary>
    ''' Starts True and is cleared as soon as doAudit processes any audit row, so NoPatients reports
    ''' whether the last audit found nothing.
    ''' </summary>
    Private a_noPatients As Boolean = True
    Public ReadOnly Property NoPatients As Boolean
        Get
            Return a_noPatients
        End Get
    End Property

    ''' <summary>
    ''' Built in the constructor; holds the tree that createNodes fills and the report and grouping
    ''' buttons.
    ''' </summary>
    Dim Tab As ServiceTab
    Private WithEvents btnPayment As New Button
    Private WithEvents btnFails As New Button
    Dim nodes As New ServiceNodes
    ''' <summary>
    ''' Collects the per-patient rule traces that DebugPatient builds and later writes to the Debug
    ''' table.
    ''' </summary>
    Private IUCDdebug As New ServiceDebug("IUCD")
    Private WithEvents radioBtnByPass As New RadioButton
    Private WithEvents radioBtnFullList As New RadioButton
    Private WithEvents radioBtnByType As New RadioButton

    ''' <summary>
    ''' Shared source data set. Its ReadCodes table is read for each patient's history, and it is
    ''' handed to AddToExport, addToFails and AddToFinancial as the place they record results.
    ''' </summary>
    Protected MainDataSet As System.Data.DataSet
    ''' <summary>
    ''' Schema-only clone of the destination table. fillPatients fills it with trigger rows, doAudit
    ''' writes outcome columns onto each row, and the payment report uses it as its data source.
    ''' </summary>
    Protected AuditTable As System.Data.DataTable

    Private errorMenu As ToolStripMenuItem
    Private WithEvents menuFails As New ToolStripMenuItem("Fails")
    Private WithEvents menuPayment As New ToolStripMenuItem("Payment")
    ''' <summary>
    ''' Groups the Payment and Fails items so AddReportMenu can attach them to an outside reports
    ''' menu under one IUCD entry.
    ''' </summary>
    Private menuReports As New ToolStripMenuItem("IUCD", Nothing, {menuPayment, menuFails})
    ''' <summary>
    ''' Holds one object per patient key, in the order each key's first trigger row is met. Every
    ''' lookup below is a linear scan of this collection.
    ''' </summary>
    Protected IUCDpatients As New System.Collections.ObjectModel.Collection(Of IUCDpatient)
    Protected Function patientExists(ByVal patientkey As String) As Boolean
        For Each p As IUCDpatient In IUCDpatients
            If p.patientKey = patientkey Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Disables every patient with a matching key. GroupByPatient leaves disabled patients out,
    ''' while GroupByType does not check Enabled.
    ''' </summary>
    Protected Sub DisablePatient(ByVal PatientKey As String)
        For Each p As IUCDpatient In IUCDpatients
            If p.patientKey = PatientKey Then
                p.Enabled = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a fresh patient node from the first patient with this key; returns Nothing when no
    ''' patient matches.
    ''' </summary>
    Private Function getPatientNode(ByVal patientKey As String) As TreeNode
        For Each p As IUCDpatient In IUCDpatients
            If p.patientKey = patientKey Then
                Return p.getPatientNode
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Stops at the first patient with the key. It returns that patient's fit nodes, or a new empty
    ''' collection when the key is absent or the patient has no fittings, so callers get an empty
    ''' collection rather than Nothing.
    ''' </summary>
    Private Function getFitNodes(ByVal patientKey As String) As Collection(Of TreeNode)
        For Each p As IUCDpatient In IUCDpatients
            If p.patientKey = patientKey Then
                If p.hasFittings Then
                    Return p.getFits
                End If
                Exit For
            End If
        Next

        Return New Collection(Of TreeNode)
    End Function
    ''' <summary>
    ''' Follows the same lookup rule as getFitNodes, for annual-check nodes.
    ''' </summary>
    Private Function getCheckNodes(ByVal patientKey As String) As Collection(Of TreeNode)
        For Each p As IUCDpatient In IUCDpatients
            If p.patientKey = patientKey Then
                If p.hasAnnualChecks Then
                    Return p.getChecks
                End If
                Exit For
            End If
        Next

        Return New Collection(Of TreeNode)
    End Function
    ''' <summary>
    ''' Follows the same lookup rule as getFitNodes, for removal nodes.
    ''' </summary>
    Private Function getRemovalNodes(ByVal patientKey As String) As Collection(Of TreeNode)
        For Each p As IUCDpatient In IUCDpatients
            If p.patientKey = patientKey Then
                If p.hasRemovals Then
                    Return p.getRemovals
                End If
                Exit For
            End If
        Next

        Return New Collection(Of TreeNode)
    End Function
    ''' <summary>
    ''' Follows the same lookup rule as getFitNodes, for 6-week-check nodes.
    ''' </summary>
    Private Function get6WeekCheckNodes(ByVal patientKey As String) As Collection(Of TreeNode)
        For Each p As IUCDpatient In IUCDpatients
            If p.patientKey = patientKey Then
                If p.has6WeekChecks Then
                    Return p.get6WeekChecks
                End If
                Exit For
            End If
        Next

        Return New Collection(Of TreeNode)
    End Function
    ''' <summary>
    ''' Follows the same lookup rule as getFitNodes, for unknown-entry nodes.
    ''' </summary>
    Private Function getUnknownNodes(ByVal patientKey As String) As Collection(Of TreeNode)
        For Each p As IUCDpatient In IUCDpatients
            If p.patientKey = patientKey Then
                If p.hasUnknowns Then
                    Return p.getUnknowns
                End If
                Exit For
            End If
        Next

        Return New Collection(Of TreeNode)
    End Function

    ''' <summary>
    ''' Returns the first patient with the key, or Nothing; doAudit calls it only after
    ''' patientExists has confirmed the key.
    ''' </summary>
    Private Function getPatient(ByVal patientKey As String) As IUCDpatient
        For Each p As IUCDpatient In IUCDpatients
            If p.patientKey = patientKey Then
                Return p
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Appends without checking for an existing key, so callers must test patientExists first or
    ''' the patient would be listed twice.
    ''' </summary>
    Private Function newPatient(ByVal patientKey As String, ByVal surname As String, ByVal forename As String, ByVal CHINumber As String, ByVal dateOfBirth As Date) As IUCDpatient
        Dim p As New IUCDpatient
        p.patientKey = patientKey
        p.surname = surname
        p.forename = forename
        p.CHINumber = CHINumber
        p.dateofbirth = dateOfBirth
        IUCDpatients.Add(p)
        Return p
    End Function
    ''' <summary>
    ''' The Contains check lets this be called on every refresh without adding the IUCD menu a
    ''' second time.
    ''' </summary>
    Public Sub AddReportMenu(ByVal reportsMenu As ToolStripMenuItem)
        If Not reportsMenu.DropDownItems.Contains(menuReports) Then
            reportsMenu.DropDownItems.Add(menuReports)
        End If
    End Sub

    ''' <summary>
    ''' Clone copies only the destination schema, so AuditTable starts empty and is independent of
    ''' destTable's rows.
    ''' </summary>
    Public Sub New(ByRef source As Data.DataSet, ByRef destTable As Data.DataTable, ByVal treeImages As ImageList, ByVal errors As ToolStripMenuItem)
        MainDataSet = source
        AuditTable = destTable.Clone
        Tab = New ServiceTab("IUCD", treeImages)
        errorMenu = errors

        IUCDpatients.Clear()
        ' Trigger flags 1 to 4 select the Case branches in doAudit (and the branches in
        ' DebugPatient), so a flag value and its branch must change together.
        ReadCodes.AddTrigger("", 1, "9kA0.")
        ReadCodes.AddTrigger("IUCD annual check", 2, "615F.")
        ReadCodes.AddTrigger("IUCD removal", 3, "6152.")
        ReadCodes.AddTrigger("IUCD 6 week check", 4, "615L.")

        ' The first argument names a criteria group for GetWhere. On the procedure codes, GetFlag
        ' returns the numeric flag, where 1 makes doAudit label the fitting Fitted and any other
        ' value Re-Fitted. The description is what GetDescription shows in the tree.
        ReadCodes.Add("IUCD ES", "IUCD Enhanced Service", 0, "9kA0.")
        ReadCodes.Add("Counselling", "", 0, "677B.")
        ReadCodes.Add("Procedure", ServiceNameFit, 1, "6151.")
        ReadCodes.Add("Procedure", "IUCD Re-Fitted", 2, "6153.")
        ' Any one of these codes inside the window satisfies the Chlamydia criterion.
        ReadCodes.Add("Chlamydia", "", 0, "8I3T.", "4JK9.", "68K7.", "43U8.", "43U6.", "8I6h.")
        ReadCodes.Add("AnnualCheck", "", 0, "615F.")
        ReadCodes.Add("Removal", "", 0, "6152.")
        ReadCodes.Add("6 week", "IUCD 6 week check", 0, "615L.")
        btnPayment.Text = "Payment"
        btnFails.Text = "Fails"
        Tab.AddReportButtons(btnPayment, btnFails)
        radioBtnFullList.Text = "Patient"
        ' The patient grouping starts checked, so createNodes builds the patient list until the
        ' user picks the procedure grouping.
        radioBtnFullList.Checked = True

        radioBtnByType.Text = "Procedure"

        Tab.AddGroupButtons(radioBtnFullList, radioBtnByType)
    End Sub
    Public Function getTab() As TabPage
        Return Tab.GetTab
    End Function
    ''' <summary>
    ''' Draws the summary, criteria and money lines that doAudit added to output, so it is only
    ''' meaningful after an audit.
    ''' </summary>
    Public Sub renderOutput()
        output.render(Tab)
    End Sub

    Public Function GetTriggers() As String()
        Return ReadCodes.GetTriggers(0)
    End Function

    Public Function GetReadCodes() As String()
        Return ReadCodes.GetReadCodes
    End Function

    Public Function AuditCompleted() As Boolean
        Return AuditState
    End Function
    ''' <summary>
    ''' Has no effect before an audit. After one, it adds or removes each error group only when that
    ''' group has children, which mirrors what createNodes adds when the error menu is checked.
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


    ''' <summary>
    ''' Returns the number of paid items: passed fits plus paid annual checks, removals and 6-week
    ''' checks. Progress runs from 0 to 100 on the worker. AuditState is set at the end even when no
    ''' rows were found.
    ''' </summary>
    Public Overridable Function doAudit(ByVal worker As BackgroundWorker) As Integer

        Dim AuditStartTime As DateTime = Now
        Dim TotalBudget As Decimal
        Dim MonthBudget As Decimal
        Dim ProjectedTotal As Decimal
        TotalBudget = ServiceControls.getBudget("IUCD")
        ' Prorates the yearly budget to the audit length in months; for example, a budget of 1200
        ' over a 3-month audit gives 1200 * 3 / 12 = 300.
        MonthBudget = (TotalBudget * AuditDuration) / 12

        ' At this point we have created the complete list of patients who are eligible to have a check in insert this month
        ' Unlike the clamydia screening audit, this will not discount patients who have recently attended
        ' And this will not discount patients who have not attended

        fillPatients(AuditTable, ReadCodes.GetTriggerWhere, MainDataSet, worker, True, TriggerErrors, "Surname ASC, Forename ASC, StartDate ASC", False)

        ' Rows arrive sorted by name and then start date, so a patient's rows are processed in
        ' date order and the earliest trigger row creates the patient.
        If AuditTable.Rows.Count > 0 Then

            ' Each row advances progress by 100 divided by the row count; for example, 8 rows step
            ' by 12.5 each.
            Dim ProgressResolution As Decimal = 100 / AuditTable.Rows.Count
            Dim Progress As Decimal = 0
            worker.ReportProgress(0)
            For Each p As DataRow In AuditTable.Rows
                Try
                    ' Cleared inside the Try so that even a row that later throws counts as a
                    ' patient found.
                    a_noPatients = False
                    Dim fitpoints As Integer = 0
                    Dim thisPatient As IUCDpatient
                    ' A DBNull name or date of birth throws here and the row falls to the Catch,
                    ' which reads those fields defensively.
                    Dim surname As String = StrConv(p("Surname"), VbStrConv.ProperCase)
                    Dim forename As String = StrConv(p("Forename"), VbStrConv.ProperCase)
                    Dim dob As Date = p("DateOfBirth")
                    Dim chi As String = ""
                    If Not IsDBNull(p("CHINumber")) Then
                        chi = p("CHINumber")
                    End If

                    ' Dates are truncated to the day so the equality tests below compare calendar
                    ' days, not times.
                    Dim servicedate = CDate(p("StartDate")).Date
                    Dim readcode As String = p("Readcode")
                    Dim patientKey As String = p("PatientKey")

                    SetStatusText("IUCD: Auditing " & surname & ", " & forename)
                    Dim patientTable As System.Data.DataTable
                    ' Rebuilt for every audit row. It holds a schema copy of ReadCodes plus every
                    ' entry for this patient, and every criteria search below runs against it.
                    ' Quotes in the key are doubled so they cannot break the filter expression.
                    patientTable = MainDataSet.Tables("ReadCodes").Clone
                    Dim ThisPatientsEntries() As System.Data.DataRow = MainDataSet.Tables("ReadCodes").Select("patientkey = '" & Replace(patientKey, "'", "''") & "'")
                    For Each row As DataRow In ThisPatientsEntries
                        patientTable.ImportRow(row)
                    Next
                    ' FirstEntry is set only on the row that creates the patient, which lets the
                    ' report tell a patient's first row from later ones.
                    If patientExists(patientKey) Then
                        thisPatient = getPatient(patientKey)
                    Else
                        thisPatient = newPatient(patientKey, surname, forename, chi, dob)
                        p("FirstEntry") = True
                    End If
                    Dim pass As Boolean = False
                    ' A flag not handled by any Case leaves the row without Type, SubType or Pass
                    ' values.
                    Select Case ReadCodes.GetTriggerFlag(readcode)
                        Case 1
                            ' The loop keeps the last procedure row dated on the trigger day. If
                            ' two procedure codes share that day, the later one in Select order
                            ' decides Fitted or Re-Fitted.
                            Dim ProcedureRows() As DataRow = patientTable.Select(ReadCodes.GetWhere("Procedure"))
                            ' 4 possible outcomes.
                            ' There is no record of a procedure
                            ' readcode suggests that the procedure was an IUCD fitting
                            ' readcode suggests that the procedure was an IUCD refitting
                            ' readcode does not relate to the fitting of an IUCD
                            Dim IUCDProcedure As result = New result
                            For Each row As DataRow In ProcedureRows
                                Dim procedureDate As Date = CDate(row("StartDate")).Date
                                If procedureDate = CDate(p("StartDate")).Date Then
                                    IUCDProcedure.pass = True
                                    IUCDProcedure.resultDate = procedureDate
                                    IUCDProcedure.readcode = row("ReadCode")
                                End If
                            Next
                            ' The flag read here is only used when a same-day procedure was found.
                            Dim FittingType As Integer = ReadCodes.GetFlag(IUCDProcedure.readcode)
                            p("Type") = "IUCD"
                            Dim thisIUCDfit As IUCDfit
                            thisIUCDfit.startDate = servicedate
                            ' IUCDfit is a structure, so addFit stores a copy. Its fields must be
                            ' set before that call. Icon changes made later through node still
                            ' reach the stored copy, because a TreeNode is a reference.
                            thisIUCDfit.node = New TreeNode(patientKey & "_" & surname & "_" & forename)
                            thisIUCDfit.nodeText = "IUCD Fitting"

                            thisIUCDfit.node.Text = servicedate.ToString("dd/MM/yyyy") & " - " & "IUCD Fitting"
                            thisIUCDfit.pass = False
                            Dim ThisPatientInfo As New TreeInfo(surname, forename, dob, chi, patientKey, "IUCD")
                            ' The TreeInfo tag attaches the patient's identity to the fitting
                            ' node. IsMainNode, AllowDebug and the tooltip title are set on the
                            ' same object after it is attached.
                            thisIUCDfit.node.Tag = ThisPatientInfo
                            ThisPatientInfo.IsMainNode = True
                            ThisPatientInfo.AllowDebug = True
                            ThisPatientInfo.ToolTipTitle = surname & ", " & forename

                            ' A same-day procedure earns one of the three points, and its
                            ' description is written to the row for the payment report.
                            If IUCDProcedure.pass Then
                                If FittingType = 1 Then
                                    p("SubType") = "Fitted"
                                Else
                                    p("SubType") = "Re-Fitted"
                                End If
                                addNode(thisIUCDfit.node, TreeIcon.THUMBSUP, IUCDProcedure.resultDate.ToString("dd/MM/yyyy") & " - " & ReadCodes.GetDescription(IUCDProcedure.readcode), "Read code: " & IUCDProcedure.readcode, "IUCD Procedure", Color.DarkGreen, Nothing)
                                fitpoints += 1
                                Counts.Incriment("Procedure")
                                p("Procedure") = ReadCodes.GetDescription(IUCDProcedure.readcode)
                            Else
                                p("SubType") = "Fitted/Re-Fitted"
                                addNode(thisIUCDfit.node, TreeIcon.THUMBSDOWN, "Procedure type not recorded", "Fitted or Re-Fitted required on date Service Commenced (" & servicedate.ToString("dd/MM/yyyy") & ")", "IUCD Procedure", Color.Red, Nothing)
                                p("Procedure") = "Not recorded"
                                ' Records the missing criterion for the fails report, using the
                                ' audit row for patient details.
                                addToFails(MainDataSet, "IUCD", "IUCD Fitting: procedure", "Fitted or Re-Fitted not recorded on date service Commenced", p)
                            End If

                            ' Two other timescale entries required
                            IUCDProcedure = CheckForEntry(thisIUCDfit.node, patientTable, "Counselling", ReadCodes.GetWhere("Counselling"), servicedate)
                            ' CheckForEntry has already added a green or red child to the fitting
                            ' node. Pass means a counselling entry was found from 90 days before
                            ' up to the fitting day.
                            If IUCDProcedure.pass Then
                                fitpoints += 1
                                Counts.Incriment("Counselling")
                                p("Counselling") = "Pass"
                            Else
                                p("Counselling") = "Fail"
                                addToFails(MainDataSet, "IUCD", "IUCD Fitting: Counselling", IUCDProcedure.failReason, p)
                            End If
                            ' Chlamydia screening - a check prior to fitting is acceptable to take into account
                            IUCDProcedure = CheckForEntry(thisIUCDfit.node, patientTable, "Chlamydia Screening", ReadCodes.GetWhere("Chlamydia"), servicedate)
                            ' Same window as counselling, so a screening recorded before the
                            ' fitting counts.
                            If IUCDProcedure.pass Then
                                fitpoints += 1
                                Counts.Incriment("Chlamydia")
                                p("Chlamydia") = "Pass"
                            Else
                                p("Chlamydia") = "Fail"
                                addToFails(MainDataSet, "IUCD", "IUCD Fitting: Chlamydia Screening", IUCDProcedure.failReason, p)
                            End If

                            ' All three criteria are needed: procedure, counselling and chlamydia.
                            ' For example, procedure and counselling found but no screening gives
                            ' 2 points, which is a fail, no export row and a force-claim option on
                            ' the node.
                            If fitpoints = 3 Then
                                pass = True
                                Counts.Incriment("FitPass")
                                thisIUCDfit.node.ImageIndex = TreeIcon.THUMBSUP
                                thisIUCDfit.node.SelectedImageIndex = TreeIcon.THUMBSUP
                                ' Only a fully passed fitting creates a claim row, at the fitting
                                ' rate.
                                AddToExport(MainDataSet, p, ServiceNameFit, "", servicedate, PaymentFit, 0, 0)
                            Else
                                HasFails = True
                                Counts.Incriment("FitFail")
                                thisIUCDfit.node.ImageIndex = TreeIcon.THUMBSDOWN
                                thisIUCDfit.node.SelectedImageIndex = TreeIcon.THUMBSDOWN
                                ThisPatientInfo.AllowForceClaim = True
                            End If
                            thisPatient.addFit(thisIUCDfit)
                            ' Points and Pass are stored on every fitting row, pass or fail, for
                            ' the payment report.
                            p("Points") = fitpoints
                            p("Pass") = pass

                        Case 2

                            ' Every time an IUCD annual check is entered then that record should be audited. 
                            ' patients are allowed 2 per year if annual financial year. 
                            ' patients will be allowed one per year if an anniversary year. The first may be missed though. 
                            ' Therefore for this audit the patient will merely show all occurences of the check this year and elect to pay only the first one. 

                            p("Type") = "IUCD"
                            p("SubType") = "Annual Check"
                            ' The total counts every annual-check trigger row, paid or not.
                            Counts.Incriment("Total Annual Checks")
                            Dim thisAnnualCheck As New IUCDAnnualCheck
                            thisAnnualCheck.startDate = servicedate
                            thisAnnualCheck.node = New TreeNode()
                            Dim thisPatientInfo As New TreeInfo(surname, forename, dob, chi, patientKey, "IUCD")
                            thisAnnualCheck.node.Tag = thisPatientInfo

                            thisPatientInfo.IsMainNode = True
                            thisPatientInfo.AllowDebug = True
                            thisPatientInfo.ToolTipTitle = surname & ", " & forename

                            ' Rows are sorted oldest first, and the loop stops at the first one
                            ' inside the year-to-audit-end range, so that row is the year's first
                            ' check. The trigger row is paid only when its date equals that first
                            ' date. For example, with in-range checks on day 10 and day 120, the
                            ' day-120 row is greyed and excluded. If no row is in range, the node
                            ' keeps empty text and only the total is counted.
                            Dim AnnualCheckRows() As DataRow = patientTable.Select(ReadCodes.GetWhere("AnnualCheck"), "StartDate ASC")
                            For Each AC As DataRow In AnnualCheckRows
                                'Iterate through each Annual check event, and add it to the tree.
                                'Note the first check or re-check this year will be assumed to be the paid one
                                'The others will be not shaded out

                                Dim thisAnnualCheckDate As Date = CDate(AC("StartDate")).Date
                                ' if row is before start of year then flag this patient
                                ' if row  is after end of audit then mark the patient included if the initial row is also that date. This should never happen.
                                If thisAnnualCheckDate >= SVToolMain.startOfYear AndAlso thisAnnualCheckDate <= SVToolMain.AuditEnd Then
                                    thisAnnualCheck.node.Name = patientKey & "_" & surname & "_" & forename

                                    If thisAnnualCheckDate = CDate(p("StartDate")).Date Then
                                        thisAnnualCheck.node.Text = servicedate.ToString("dd/MM/yyyy") & " - First Annual Check this year"
                                        thisAnnualCheck.nodeText = "First Annual Check this year"

                                        ' Only the first in-range check on the trigger date
                                        ' reaches here, so several trigger rows in one year yield
                                        ' at most one paid check per distinct first date.
                                        Counts.Incriment("Paid Annual Checks")
                                        thisAnnualCheck.node.ImageIndex = TreeIcon.THUMBSUP
                                        thisAnnualCheck.node.SelectedImageIndex = TreeIcon.THUMBSUP
                                        thisAnnualCheck.node.ForeColor = Color.DarkGreen
                                        thisAnnualCheck.isFirst = True
                                        thisPatient.passCheck = True
                                        AddToExport(MainDataSet, p, ServiceNameAnnualCheck, "", servicedate, PaymentCheck, 0, 0)
                                        p("Pass") = True
                                    Else
                                        thisAnnualCheck.node.Text = servicedate.ToString("dd/MM/yyyy") & " - Annual Check"
                                        thisAnnualCheck.nodeText = "Annual Check"

                                        thisAnnualCheck.node.ForeColor = Color.DarkGray
                                        ' The greyed entry explains itself with the date of the
                                        ' first check, taken from the in-range row that stopped
                                        ' the loop.
                                        thisPatientInfo.ToolTipText = "Additional Checks were made prior to this one in current financial year" & vbNewLine & _
                                            "First Annual check this year was on " & thisAnnualCheckDate.ToString("dd/MM/yyyy")
                                        p("Included") = False

                                    End If
                                    Exit For
                                End If


                            Next
                            ' The structure is copied into the patient here, after every field has
                            ' been set.
                            thisPatient.addCheck(thisAnnualCheck)

                        Case 3
                            ' Every time an IUCD removal is entered then that record should be audited. 
                            ' patients are allowed 2 per year if two removals are made in a given annual financial year.
                            ' patients are allowed 1 per year on an anniversary basis. Although it should be noted that the first removal this year may genuinely be missed by the audit
                            ' Therefore for this audit the patient will merely show all the occurences of removal this year and elect to pay only the first one. 

                            p("Type") = "IUCD"
                            p("SubType") = "Removal"
                            ' Removals follow the annual-check rule: the first in-range removal of
                            ' the year is paid at the check rate and later ones are greyed and
                            ' excluded.
                            Counts.Incriment("Total Removals")
                            Dim thisRemoval As New IUCDremoval
                            thisRemoval.startDate = servicedate
                            thisRemoval.node = New TreeNode()
                            Dim thisPatientInfo As New TreeInfo(surname, forename, dob, chi, patientKey, "IUCD")
                            thisRemoval.node.Tag = thisPatientInfo

                            thisPatientInfo.IsMainNode = True
                            thisPatientInfo.AllowDebug = True
                            thisPatientInfo.ToolTipTitle = surname & ", " & forename

                            ' Same oldest-first scan as annual checks; the loop stops at the first
                            ' row inside startOfYear to AuditEnd.
                            Dim thisRemovalRows() As DataRow = patientTable.Select(ReadCodes.GetWhere("Removal"), "StartDate ASC")
                            For Each RR As DataRow In thisRemovalRows
                                Dim removalDate As Date = CDate(RR("StartDate")).Date
                                If removalDate >= SVToolMain.startOfYear AndAlso removalDate <= SVToolMain.AuditEnd Then
                                    'Any of these readcodes will pass because in the event that the patient has had severe bleeding then they are allowed and re-insertion after 3 months.
                                    'if the first entry this year is before this date, then this patient should be flagged.
                                    'if the first entry this year is after this date then this patient only gets an fpc5 claim if this date is the first one this year. 
                                    If removalDate = CDate(p("StartDate")).Date Then
                                        thisRemoval.node.Text = servicedate.ToString("dd/MM/yyyy") & " - First Removal this year"
                                        thisRemoval.nodeText = "First Removal this year"
                                        Counts.Incriment("Paid Removals")
                                        thisRemoval.node.ImageIndex = TreeIcon.THUMBSUP
                                        thisRemoval.node.SelectedImageIndex = TreeIcon.THUMBSUP
                                        thisRemoval.node.ForeColor = Color.DarkGreen
                                        thisRemoval.isFirst = True
                                        AddToExport(MainDataSet, p, ServiceNameRemoval, "", servicedate, PaymentCheck, 0, 0)
                                        p("Pass") = True
                                    Else
                                        thisRemoval.node.Text = servicedate.ToString("dd/MM/yyyy") & " - Removal"
                                        thisRemoval.nodeText = "Removal"
                                        thisRemoval.node.ForeColor = Color.DarkGray
                                        thisPatientInfo.ToolTipText = "Additional removals were carried out prior to this one in current financial year" & vbNewLine & _
                                            "First removal this year was on " & removalDate.ToString("dd/MM/yyyy")
                                        p("Included") = False

                                    End If
                                    Exit For
                                End If
                            Next

                            thisPatient.addRemoval(thisRemoval)

                        Case 4
                            ' Every time an IUCD 6 week check is entered, we need to find out if the patient had an IUCDES this year.
                            ' There may be more than one 6 week check, but we will only pay for the first one after the due date.
                            ' Therefore for this audit the patient will merely show all the occurences of 6 week check this year and elect to pay only the first one. 

                            p("Type") = "IUCD"
                            p("SubType") = "6 week check"
                            ' The total counts every 6-week-check trigger row, whether or not it
                            ' is claimed.
                            Counts.Incriment("Total 6 Week Checks")
                            Dim this6WeekCheck As New IUCD6WeekCheck
                            this6WeekCheck.startDate = servicedate
                            this6WeekCheck.node = New TreeNode()
                            Dim thisPatientInfo As New TreeInfo(surname, forename, dob, chi, patientKey, "IUCD")
                            this6WeekCheck.node.Tag = thisPatientInfo

                            thisPatientInfo.IsMainNode = True
                            thisPatientInfo.AllowDebug = True
                            thisPatientInfo.ToolTipTitle = surname & ", " & forename

                            ' Stays True unless an ES entry is found within the 84-day window
                            ' ending on the service date.
                            Dim noRecentESEntry As Boolean = True
                            Dim esEntryDate As Date = Nothing
                            ' Holds Date's default value until an in-range check is found, and is
                            ' only used in the tooltip of a non-first check.
                            Dim firstSixWeekCheckDate As New Date
                            ' Finds the year's first 6-week check. isFirst stays False, the
                            ' structure default, when no row falls in range or when that first row
                            ' is not on the trigger date.
                            Dim SixWeekCheckRows() As DataRow = patientTable.Select(ReadCodes.GetWhere("6 week"), "StartDate ASC")
                            For Each SixWeekCheck As DataRow In SixWeekCheckRows
                                'Iterate through 6 week check events and find the first one this year
                                Dim thisSixWeekCheckDate As Date = CDate(SixWeekCheck("StartDate")).Date
                                ' if row is before start of year then flag this patient
                                ' if row  is after end of audit then mark the patient included if the initial row is also that date. This should never happen.
                                If thisSixWeekCheckDate >= SVToolMain.startOfYear AndAlso thisSixWeekCheckDate <= SVToolMain.AuditEnd Then
                                    firstSixWeekCheckDate = thisSixWeekCheckDate
                                    If thisSixWeekCheckDate = CDate(p("StartDate")).Date Then
                                        this6WeekCheck.isFirst = True
                                    Else
                                        this6WeekCheck.isFirst = False
                                    End If
                                    Exit For
                                End If
                            Next
                            ' ES entries are scanned newest first, and the first one from 84 days
                            ' before up to the service day is taken. For example, an entry 30 days
                            ' earlier counts and one 100 days earlier does not.
                            Dim esEntryRows() As DataRow = patientTable.Select(ReadCodes.GetWhere("IUCD ES"), "StartDate DESC")
                            For Each IUCDES As DataRow In esEntryRows
                                'Iterate through IUCD ES entries, most recent first
                                Dim thisES As Date = CDate(IUCDES("StartDate")).Date
                                ' get the most recent IUCD ES entry within 84 days prior to this service date
                                If thisES >= servicedate.AddDays(-84) AndAlso thisES <= servicedate Then
                                    esEntryDate = thisES
                                    noRecentESEntry = False
                                    Exit For
                                End If
                            Next
                            ' A claim needs both conditions: no recent ES entry and this being the
                            ' year's first 6-week check. If either fails, the row is marked not
                            ' included and no export row is made.
                            If noRecentESEntry Then
                                this6WeekCheck.node.Text = servicedate.ToString("dd/MM/yyyy") & " - IUCD 6 week check for fitting out with practice"
                                this6WeekCheck.nodeText = "IUCD 6 week check for fitting out with practice"

                                If this6WeekCheck.isFirst Then
                                    Counts.Incriment("Paid 6 week checks")

                                    this6WeekCheck.node.ForeColor = Color.DarkGreen
                                    this6WeekCheck.node.ImageIndex = TreeIcon.THUMBSUP
                                    this6WeekCheck.node.SelectedImageIndex = TreeIcon.THUMBSUP

                                    this6WeekCheck.GeneratesClaim = True

                                    p("Pass") = True
                                    p("Included") = True
                                    AddToExport(MainDataSet, p, ServiceName6WeekCheck, "", servicedate, PaymentCheck, 0, 0)
                                Else
                                    ' Here the tooltip goes on the node itself rather than on the
                                    ' TreeInfo tag; get6WeekChecks copies node.ToolTipText onto
                                    ' the wrapper node it builds.
                                    this6WeekCheck.node.ToolTipText = "Not the first 6 week check this year." & vbNewLine & _
                                "First 6 week check this year was on " & firstSixWeekCheckDate.ToString("dd/MM/yyyy")

                                    this6WeekCheck.node.ForeColor = Color.DarkGray
                                    this6WeekCheck.GeneratesClaim = False
                                    p("Pass") = False
                                    p("Included") = False

                                End If
                            Else
                                this6WeekCheck.node.Text = servicedate.ToString("dd/MM/yyyy") & " - IUCD 6 week check"
                                ' When a recent ES entry exists, the check is shown grey and its
                                ' tooltip gives that entry's date.
                                thisPatientInfo.ToolTipText = "Fitting on " & esEntryDate.ToString("dd/MM/yyyy")
                                this6WeekCheck.nodeText = "IUCD 6 week check"

                                this6WeekCheck.node.ForeColor = Color.DarkGray

                                this6WeekCheck.GeneratesClaim = False
                                p("Included") = False
                            End If

                            thisPatient.Add6WeekCheck(this6WeekCheck)
                    End Select

                Catch ex As Exception
                    ' A failed row disables its patient, which hides the patient from the patient
                    ' grouping even if earlier rows passed. It then lists the row under Unhandled
                    ' Errors with the exception message, using placeholder text for any field that
                    ' is DBNull or not a date.
                    DisablePatient(p("PatientKey"))
                    Dim surname As String = "<invalid surname>"
                    Dim forename As String = "<invalid forename>"
                    Dim DOB As String = "<invalid date of birth>"
                    Dim CHINumber As String = "<invalid CHInumber>"
                    If Not IsDBNull(p("Surname")) Then
                        surname = p("Surname")
                    End If
                    If Not IsDBNull(p("Forename")) Then
                        forename = p("Forename")
                    End If
                    If Not IsDBNull(p("DateOfBirth")) Then
                        ' IsDate guards the conversion so a malformed value keeps the placeholder
                        ' instead of throwing again inside the handler.
                        If IsDate(p("DateOfBirth")) Then
                            Dim d As Date = p("DateOfBirth")
                            DOB = d.ToString("dd/MM/yyyy")
                        End If
                    End If
                    If Not IsDBNull(p("CHINumber")) Then
                        CHINumber = p("CHINumber")
                    End If

                    Dim invalid As New TreeNode()
                    invalid.Text = surname & "; " & forename & "; DOB: " & DOB & "; CHI: " & CHINumber
                    invalid.Tag = TreeInfo.ToolTipOnly(ex.Message, "")
                    UnhandledErrors.Nodes.Add(invalid)
                    p("Enabled") = False
                End Try
                ' Progress goes up whether the row succeeded or threw. The <= 100 check stops a
                ' value built by repeated Decimal division from being reported above 100.
                Progress += ProgressResolution
                If Convert.ToInt32(Progress) <= 100 Then
                    worker.ReportProgress(Convert.ToInt32(Progress))
                End If

            Next
            Console.WriteLine("IUCD patients audited in " & (Now - AuditStartTime).ToString)
            worker.ReportProgress(100)

            SetStatusText("IUCD: Audit complete!")
            ' Summary, criteria and money lines are only queued here; renderOutput draws them.
            output.AddSummary("IUCD Fitting")
            output.AddSummary("Fittings which have met the payment criteria", Counts.GetCount("FitPass"))
            output.AddSummary("Fittings which did NOT meet the payment criteria", Counts.GetCount("FitFail"), True)

            output.AddSummary("IUCD 6 Week Checks")
            output.AddSummary("Total 6 week checks in this period", Counts.GetCount("Total 6 week checks"))
            ' The third argument adds an explanatory note to the paid 6-week line.
            output.AddSummary("6 week checks which qualify for payment", Counts.GetCount("Paid 6 week checks"), "6 week checks are only paid for if the IUCD was fitted out with the practice")

            output.AddSummary("IUCD Annual Checks")

            output.AddSummary("Annual checks which have qualified for payment", Counts.GetCount("Paid Annual Checks"))
            output.AddSummary("Total Annual checks in this period", Counts.GetCount("Total Annual Checks"))

            output.AddSummary("IUCD Removals")
            output.AddSummary("Removals which have qualified for payment", Counts.GetCount("Paid Removals"))
            output.AddSummary("Total removals in this period", Counts.GetCount("Total Removals"))


            ' Each criteria line shows met against missed out of all fittings; for example, 10
            ' fittings with 8 counselling entries show 8 met and 2 missed.
            Dim fitingTotal As Integer = Counts.GetCount("FitPass") + Counts.GetCount("FitFail")
            output.AddCriteria("IUCD Fitting")
            output.AddCriteria("Procedure", Counts.GetCount("Procedure"), fitingTotal - Counts.GetCount("Procedure"))
            output.AddCriteria("Counselling", Counts.GetCount("Counselling"), fitingTotal - Counts.GetCount("Counselling"))
            output.AddCriteria("Chlamydia Screening", Counts.GetCount("Chlamydia"), fitingTotal - Counts.GetCount("Chlamydia"))

            ' Fits are priced at the fitting rate, and paid annual checks, removals and 6-week
            ' checks at the check rate.
            ProjectedTotal = (PaymentFit * Counts.GetCount("FitPass")) + (PaymentCheck * (Counts.GetCount("Paid Annual Checks") + Counts.GetCount("Paid Removals") + Counts.GetCount("Paid 6 week checks")))

            output.AddMoney("Current value of patients eligible for this LES", ProjectedTotal)
            ' Prices the failed fittings as if they had passed; for example, 2 failed fits give 2
            ' * 79.92 = 159.84.
            output.AddMoney("Possible additional unearned income if failing incidents pass", PaymentFit * Counts.GetCount("FitFail"), True)
            ' The period comparison appears only for audits shorter than twelve months with a
            ' nonzero prorated budget. The annual comparison needs only a nonzero total budget.
            If Not AuditDuration = 12 And Not MonthBudget = 0 Then
                output.AddPeriodBudget(ProjectedTotal, MonthBudget)

            End If
            If Not TotalBudget = 0 Then
                output.AddAnnualBudget(ProjectedTotal, TotalBudget)
            End If

            output.AddIcon(TreeIcon.THUMBSUP, "Passed", "")
            output.AddIcon(TreeIcon.THUMBSDOWN, "Failed", "")
        Else
            worker.ReportProgress(0)
            SetStatusText("IUCD: Audit skipped - no patients found")

        End If
        ' A one-month audit is compared against the prorated budget and any other length against
        ' the full budget. ProjectedTotal is still zero when no rows were found.
        If AuditDuration = 1 Then
            AddToFinancial(MainDataSet, "IUCD", Counts.GetCount("FitPass") + Counts.GetCount("Paid Annual Checks") + Counts.GetCount("Paid Removals") + Counts.GetCount("Paid 6 week checks"), MonthBudget, ProjectedTotal)
        Else
            AddToFinancial(MainDataSet, "IUCD", Counts.GetCount("FitPass") + Counts.GetCount("Paid Annual Checks") + Counts.GetCount("Paid Removals") + Counts.GetCount("Paid 6 week checks"), TotalBudget, ProjectedTotal)
        End If
        ' Set even when the audit was skipped, so createNodes and ToggleErrors will run
        ' afterwards.
        AuditState = True
        Return Counts.GetCount("FitPass") + Counts.GetCount("Paid Annual Checks") + Counts.GetCount("Paid Removals") + Counts.GetCount("Paid 6 week checks")
    End Function
    ''' <summary>
    ''' These properties read the counters, so they return zero until doAudit has run.
    ''' </summary>
    Public ReadOnly Property FittingClaims() As Integer
        Get
            Return Counts.GetCount("FitPass")
        End Get
    End Property
    Public ReadOnly Property PaidAnnualChecks() As Integer
        Get
            Return Counts.GetCount("Paid Annual Checks")
        End Get
    End Property
    Public ReadOnly Property PaidRemovals() As Integer
        Get
            Return Counts.GetCount("Paid Removals")
        End Get
    End Property
    Public ReadOnly Property Paid6WeekChecks() As Integer
        Get
            Return Counts.GetCount("Paid 6 week checks")
        End Get
    End Property
    ''' <summary>
    ''' Searches the patient's rows newest first and passes on the first entry from 90 days before
    ''' up to the search day, inclusive, adding a green child. If none qualifies, it adds a red
    ''' child and fills failReason. For example, with a fitting on day D, an entry on D-90 passes
    ''' while D-91 and D+1 do not.
    ''' </summary>
    Protected Function CheckForEntry(ByVal parentNode As TreeNode, ByVal RCtable As DataTable, ByVal subject As String, ByVal RCfilter As String, ByVal SearchDate As Date) As result
        ' Starting from Nothing gives pass False and an empty read code, which is what the caller
        ' sees when nothing matches.
        Dim result As result = Nothing
        Dim EntryDate As Date
        Dim windowStart As Date = SearchDate.AddDays(-90)
        Dim RCrows() As DataRow
        RCrows = RCtable.Select(RCfilter, "StartDate DESC")
        If RCrows.Length > 0 Then
            For Each RCrow As DataRow In RCrows
                EntryDate = CDate(RCrow("StartDate")).Date
                If EntryDate >= windowStart AndAlso EntryDate <= SearchDate Then
                    addNode(parentNode, TreeIcon.THUMBSUP, EntryDate.ToString("dd/MM/yyyy") & " - " & subject & " recorded", "Read code: " & RCrow("ReadCode"), subject, Color.DarkGreen, Nothing)
                    result.readcode = RCrow("ReadCode")
                    result.pass = True
                    Exit For
                End If
            Next
        End If
        If Not result.pass Then
            addNode(parentNode, TreeIcon.THUMBSDOWN, subject & " not recorded", "Must be recorded no more than 90 days prior to fitting" & vbNewLine & "(Between " & windowStart.ToString("dd/MM/yyyy") & " and " & SearchDate.ToString("dd/MM/yyyy") & ")", subject, Color.Red, Nothing)
            result.failReason = "Must be recorded no more than 90 days prior to fitting. (Between " & windowStart.ToString("dd/MM/yyyy") & " and " & SearchDate.ToString("dd/MM/yyyy") & ")"
        End If
        Return result
    End Function

    ''' <summary>
    ''' Replays the audit rules for each of the patient's audit rows in date order and records every
    ''' relevant read-code entry with a verdict, then writes the trace to the Debug table. It needs
    ''' doAudit to have filled AuditTable and does nothing when the key has no rows.
    ''' </summary>
    Public Sub DebugPatient(ByVal patientKey As String)
        Dim AuditCheck As DataRow()
        AuditCheck = AuditTable.Select("PatientKey = '" & Replace(patientKey, "'", "''") & "'", "StartDate ASC")
        If AuditCheck.Length > 0 Then
            For Each row As DataRow In AuditCheck
                Dim patientTable As System.Data.DataTable
                patientTable = MainDataSet.Tables("ReadCodes").Clone
                Dim ThisPatientsEntries() As System.Data.DataRow = MainDataSet.Tables("ReadCodes").Select("patientkey = '" & Replace(patientKey, "'", "''") & "'")
                For Each trow As DataRow In ThisPatientsEntries
                    patientTable.ImportRow(trow)
                Next

                Dim servicestartdate As Date = CDate(row("StartDate")).Date
                Dim readcode As String = row("Readcode")
                Dim dbgPatient As ServiceDebug.DebugPatient = IUCDdebug.addPatient(patientKey, servicestartdate, readcode)

                ' Trigger flag 1 is traced with the fitting rules and flag 2 with the annual-check
                ' rules. Any other flag is traced with the removal rules.
                If ReadCodes.GetTriggerFlag(readcode) = 1 Then

                    ' Firstly - IUCD Fitting or Refitting
                    Dim ProcedureRows() As DataRow = patientTable.Select(ReadCodes.GetWhere("Procedure"), "StartDate DESC")
                    Dim dbgProcedure As ServiceDebug.debugCriteria = dbgPatient.newCriteria("Procedure", ReadCodes.GetWhere("Procedure"))
                    Dim result As String = ""
                    For Each PRow As DataRow In ProcedureRows
                        ' Add each row as a new event within the criteria.
                        Dim procedureDate As Date = CDate(PRow("StartDate")).Date
                        Dim EvtResult As String = ""
                        If procedureDate = servicestartdate Then
                            If Not dbgProcedure.passed Then
                                dbgProcedure.passed = True
                                EvtResult = "Match, on same date as service Commenced"
                                result = PRow("ReadCode")
                            Else
                                EvtResult = "Duplicate on same date as service commenced"
                            End If
                        End If
                        dbgProcedure.addEvent(PRow("ReadCode"), procedureDate, "", PRow("Source"), EvtResult)
                    Next
                    DebugEntry(dbgPatient, patientTable, "Counselling", ReadCodes.GetWhere("Counselling"), servicestartdate)
                    DebugEntry(dbgPatient, patientTable, "Chlamydia Screening", ReadCodes.GetWhere("Chlamydia"), servicestartdate)

                ElseIf ReadCodes.GetTriggerFlag(readcode) = 2 Then
                    Dim dbgAnnualCheck As ServiceDebug.debugCriteria = dbgPatient.newCriteria("Annual Checks", "")
                    Dim AnnualCheckRows() As DataRow = patientTable.Select(ReadCodes.GetWhere("AnnualCheck"), "StartDate ASC")
                    ' firstCheck marks the first in-range row whether or not it matches, so passed
                    ' is set only when that first row falls on the trigger date, which is the same
                    ' rule doAudit pays on.
                    Dim firstCheck As Boolean = False
                    For Each AC As DataRow In AnnualCheckRows
                        'Iterate through each Annual check event, and add it to the tree.
                        'Note the first check or re-check this year will be assumed to be the paid one
                        'The others will be not shaded out
                        Dim thisAnnualCheckDate As Date = CDate(AC("StartDate")).Date
                        Dim EvtResult As String = ""
                        ' if row is before start of year then flag this patient
                        ' if row  is after end of audit then mark the patient included if the initial row is also that date. This should never happen.
                        If thisAnnualCheckDate >= SVToolMain.startOfYear AndAlso thisAnnualCheckDate <= SVToolMain.AuditEnd Then
                            If thisAnnualCheckDate = servicestartdate Then
                                If Not firstCheck Then
                                    EvtResult = "Match (Passed): First entry this year"
                                    firstCheck = True
                                    dbgAnnualCheck.passed = True
                                Else
                                    EvtResult = "Match: Not first this year"
                                End If
                            Else
                                If Not firstCheck Then
                                    EvtResult = "First entry this year"
                                    firstCheck = True
                                Else
                                    EvtResult = "Not first this year"
                                End If
                            End If

                        Else
                            ' Out-of-range rows are labelled by which side of the range they fall
                            ' on and do not affect firstCheck.
                            If thisAnnualCheckDate < SVToolMain.startOfYear Then
                                EvtResult = "Before start of year"
                            End If
                            If thisAnnualCheckDate > SVToolMain.AuditEnd Then
                                EvtResult = "After audit end"
                            End If
                        End If
                        dbgAnnualCheck.addEvent(AC("ReadCode"), thisAnnualCheckDate, "", AC("Source"), EvtResult)
                    Next

                Else

                    Dim dbgRemoval As ServiceDebug.debugCriteria = dbgPatient.newCriteria("Removal", "")
                    Dim thisRemovalRows() As DataRow = patientTable.Select(ReadCodes.GetWhere("Removal"), "StartDate ASC")
                    ' Tracks the first in-range removal in the same way firstCheck does for annual
                    ' checks.
                    Dim firstRemoval As Boolean = False
                    For Each RR As DataRow In thisRemovalRows
                        Dim thisRemovalDate As Date = CDate(RR("StartDate")).Date
                        Dim EvtResult As String = ""

                        If thisRemovalDate >= SVToolMain.startOfYear AndAlso thisRemovalDate <= SVToolMain.AuditEnd Then
                            ' if the first entry this year is before this date, then this patient should be flagged.
                            ' if the first entry this year is after this date then this patient only gets an fpc5 claim if this date is the first one this year. 
                            If thisRemovalDate = servicestartdate Then
                                ' Any of these readcodes will pass because in the event that the patient has had severe bleeding then they are allowed and re-insertion after 3 months.
                                If Not firstRemoval Then
                                    EvtResult = "Match (Passed): First entry this year"
                                    firstRemoval = True
                                    dbgRemoval.passed = True
                                Else
                                    EvtResult = "Match: Not first this year"
                                End If
                            Else
                                If Not firstRemoval Then
                                    EvtResult = "First entry this year"
                                    firstRemoval = True
                                Else
                                    EvtResult = "Not first this year"
                                End If
                            End If

                        Else
                            If thisRemovalDate < SVToolMain.startOfYear Then
                                EvtResult = "Before start of year"
                            End If
                            If thisRemovalDate > SVToolMain.AuditEnd Then
                                EvtResult = "After audit end"
                            End If
                        End If
                        dbgRemoval.addEvent(RR("ReadCode"), thisRemovalDate, "", RR("Source"), EvtResult)
                    Next
                End If
            Next
            ' Runs once after every audit row for the key has been traced.
            IUCDdebug.fillTable(patientKey, MainDataSet.Tables("Debug"), False)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same 90-day window as CheckForEntry, but logs every row with one of three verdicts
    ''' instead of stopping at the first match, and sets passed if any row falls in the window.
    ''' </summary>
    Private Sub DebugEntry(ByVal p As ServiceDebug.DebugPatient, ByVal RCtable As DataTable, ByVal subject As String, ByVal RCfilter As String, ByVal SearchDate As Date)
        Dim thisCriteria As ServiceDebug.debugCriteria = p.newCriteria(subject, RCfilter)

        Dim EntryDate As Date
        Dim windowStart As Date = SearchDate.AddDays(-90)

        Dim RCrows() As DataRow
        RCrows = RCtable.Select(RCfilter, "StartDate DESC")
        If RCrows.Length > 0 Then
            Dim EvtResult As String
            For Each RCrow As DataRow In RCrows
                EvtResult = ""
                EntryDate = CDate(RCrow("StartDate")).Date

                If EntryDate >= windowStart Then
                    If EntryDate <= SearchDate Then
                        thisCriteria.passed = True
                        EvtResult = "Passed on this entry"
                    Else
                        EvtResult = "After Procedure"
                    End If
                Else
                    EvtResult = "More than 3 months before Procedure"
                End If
                thisCriteria.addEvent(RCrow("ReadCode"), EntryDate, "", RCrow("Source"), EvtResult)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Both the tab button and the menu item route here. The filter limits the shared fails data to
    ''' IUCD rows.
    ''' </summary>
    Private Sub ReportFails(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFails.Click, menuFails.Click
        If HasFails Then
            ShowFailsReport("EScro SV - IUCD Fails Report", True, MainDataSet, "{Fails.Service} = 'IUCD'")
        Else
            MessageBox.Show("There are no IUCD fails to report on.")
        End If

    End Sub

    ''' <summary>
    ''' Opens a new report form on each click, bound to AuditTable with the practice details, both
    ''' payment rates and the audit dates as parameters, so the figures reflect the last audit.
    ''' </summary>
    Private Sub ReportPayment(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayment.Click, menuPayment.Click
        Dim frmReport As New Reports
        Dim rptDocument As New fv_IUCDpayment
        frmReport.Text = "EScro SV - IUCD Payment Report"
        frmReport.CrystalReportViewer1.ReportSource = rptDocument
        rptDocument.SetDataSource(AuditTable)
        rptDocument.ParameterFields("PracticeName").CurrentValues.AddValue(PracticeName)
        rptDocument.ParameterFields("PracticeCode").CurrentValues.AddValue(PracticeCode)
        rptDocument.ParameterFields("PaymentCheck").CurrentValues.AddValue(PaymentCheck)
        rptDocument.ParameterFields("PaymentFit").CurrentValues.AddValue(PaymentFit)
        rptDocument.ParameterFields("AuditStart").CurrentValues.AddValue(AuditStart)
        rptDocument.ParameterFields("AuditEnd").CurrentValues.AddValue(AuditEnd)
        frmReport.Show()
    End Sub

    ''' <summary>
    ''' Does nothing before an audit. Otherwise it rebuilds the tree in the chosen grouping and
    ''' appends the error groups when the error menu is checked and they have children.
    ''' </summary>
    Public Sub createNodes()
        If AuditState Then
            If radioBtnFullList.Checked Then
                GroupByPatient()
            End If
            If radioBtnByType.Checked Then
                GroupByType()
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
    ''' Clears the tree and adds one node per enabled patient. Each node reuses that patient's
    ''' stored event nodes with their text reset for this view.
    ''' </summary>
    Private Sub GroupByPatient()
        Tab.clearTree()
        Dim patientList As New TreeNode("Patient List")
        For Each p As IUCDpatient In IUCDpatients
            If p.Enabled Then
                patientList.Nodes.Add(p.getPatientNode)
            End If
        Next
        Tab.addNode(patientList)
        patientList.Expand()
    End Sub

    ''' <summary>
    ''' Clears the tree and files every patient's events under four type groups, adding a group only
    ''' when it has children. Patients are not filtered by Enabled here.
    ''' </summary>
    Private Sub GroupByType()
        Tab.clearTree()
        Dim fittingGroup As New TreeNode("IUCD Fittings")
        Dim SixWeekChecking As New TreeNode("IUCD 6 Week Checks")
        Dim AnnualChecks As New TreeNode("IUCD Annual Checks")
        Dim RemovalsList As New TreeNode("IUCD Removals")
        For Each p As IUCDpatient In IUCDpatients
            For Each fittingnode As TreeNode In p.getFits
                fittingGroup.Nodes.Add(fittingnode)
            Next
            For Each checknode As TreeNode In p.getChecks
                AnnualChecks.Nodes.Add(checknode)
            Next
            For Each removalnode As TreeNode In p.getRemovals
                RemovalsList.Nodes.Add(removalnode)
            Next
            For Each sixweekcheck As TreeNode In p.get6WeekChecks
                SixWeekChecking.Nodes.Add(sixweekcheck)
            Next
        Next

        If fittingGroup.Nodes.Count > 0 Then
            Tab.addNode(fittingGroup)
        End If

        If SixWeekChecking.Nodes.Count > 0 Then
            Tab.addNode(SixWeekChecking)
        End If
        If AnnualChecks.Nodes.Count > 0 Then
            Tab.addNode(AnnualChecks)
        End If
        If RemovalsList.Nodes.Count > 0 Then
            Tab.addNode(RemovalsList)
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button that gains and the button that loses the check, so
    ''' regrouping runs only for the one now checked.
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

    Private Sub radioBtnByType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnByType.CheckedChanged
        If radioBtnByType.Checked Then
            createNodes()
        End If
    End Sub
    ''' <summary>
    ''' Holds a patient's identity and a list of stored event structures per kind. The node-building
    ''' functions rewrite the text and colour of the same stored TreeNode objects on each call, so
    ''' both groupings show the same nodes, labelled for the current view.
    ''' </summary>
    Protected Class IUCDpatient
        Friend patientKey As String
        Friend surname As String
        Friend forename As String
        Friend CHINumber As String
        Friend dateofbirth As Date
        Private p_passCheck As Boolean
        Private fittings As New Collection(Of IUCDfit)
        Private AnnualChecks As New Collection(Of IUCDAnnualCheck)
        Private removals As New Collection(Of IUCDremoval)
        Private SixWeekChecks As New Collection(Of IUCD6WeekCheck)
        Private unknowns As New Collection(Of Unknown)
        ''' <summary>
        ''' Public and True by default; DisablePatient clears it after an unhandled error on any of
        ''' the patient's rows.
        ''' </summary>
        Public Enabled As Boolean = True

        Friend Sub addFit(ByVal f As IUCDfit)
            fittings.Add(f)
        End Sub

        Friend Sub addCheck(ByVal c As IUCDAnnualCheck)
            AnnualChecks.Add(c)
        End Sub

        Friend Sub addRemoval(ByVal r As IUCDremoval)
            removals.Add(r)
        End Sub
        Friend Sub Add6WeekCheck(ByVal c As IUCD6WeekCheck)
            SixWeekChecks.Add(c)
        End Sub

        Friend Sub addUnknown(ByVal u As Unknown)
            unknowns.Add(u)
        End Sub

        Friend Property passCheck() As Boolean
            Get
                Return p_passCheck
            End Get
            Set(ByVal value As Boolean)
                p_passCheck = value
            End Set
        End Property

        ''' <summary>
        ''' Resets each stored node's text to date plus nodeText. This is needed because getFits and
        ''' the other per-type functions overwrite or wrap that text with patient details.
        ''' </summary>
        Friend Function getPatientNode() As TreeNode
            Dim patientNode As TreeNode = New TreeNode
            patientNode.Text = surname & ", " & forename & " ; DOB: " & dateofbirth.ToString("dd/MM/yyyy") & " ; CHI: " & CHINumber
            patientNode.Name = patientKey & "_" & surname & "_" & forename
            patientNode.ForeColor = Color.BlueViolet

            For Each thisFit As IUCDfit In fittings
                thisFit.node.Text = thisFit.startDate.ToString("dd/MM/yyyy") & " - " & thisFit.nodeText
                thisFit.node.ForeColor = Color.Black
                thisFit.node.Collapse()
                patientNode.Nodes.Add(thisFit.node)
            Next
            For Each thisCheck As IUCDAnnualCheck In AnnualChecks
                thisCheck.node.Text = thisCheck.startDate.ToString("dd/MM/yyyy") & " - " & thisCheck.nodeText
                If thisCheck.isFirst Then
                    thisCheck.node.ForeColor = Color.DarkGreen
                Else
                    thisCheck.node.ForeColor = Color.DarkGray
                End If
                patientNode.Nodes.Add(thisCheck.node)
            Next
            For Each thisRemoval As IUCDremoval In removals
                thisRemoval.node.Text = thisRemoval.startDate.ToString("dd/MM/yyyy") & " - " & thisRemoval.nodeText
                If thisRemoval.isFirst Then
                    thisRemoval.node.ForeColor = Color.DarkGreen
                Else
                    thisRemoval.node.ForeColor = Color.DarkGray
                End If
                patientNode.Nodes.Add(thisRemoval.node)
            Next

            For Each this6WeekCheck As IUCD6WeekCheck In SixWeekChecks
                this6WeekCheck.node.Text = this6WeekCheck.startDate.ToString("dd/MM/yyyy") & " - " & this6WeekCheck.nodeText
                If this6WeekCheck.GeneratesClaim Then
                    this6WeekCheck.node.ForeColor = Color.DarkGreen
                Else
                    this6WeekCheck.node.ForeColor = Color.DarkGray
                End If
                patientNode.Nodes.Add(this6WeekCheck.node)
            Next

            Return patientNode
        End Function

        ''' <summary>
        ''' Puts patient details in the fit node's own text, so it can stand directly under the
        ''' fittings group without a patient parent.
        ''' </summary>
        Friend Function getFits() As Collection(Of TreeNode)
            Dim fittingNodes As New Collection(Of TreeNode)
            For Each fit As IUCDfit In fittings
                fit.node.Text = fit.startDate.ToString("dd/MM/yyyy") & " - " & surname & ", " & forename & " ; DOB: " & dateofbirth.ToString("dd/MM/yyyy") & " ; CHI: " & CHINumber
                fit.node.ForeColor = Color.BlueViolet
                fit.node.Collapse()
                fittingNodes.Add(fit.node)
            Next
            Return fittingNodes
        End Function

        ''' <summary>
        ''' Wraps each stored check node in a new parent that carries the date and patient details,
        ''' and resets the stored node's text to nodeText. isFirst decides the wrapper's colour and
        ''' icon; a greyed wrapper copies the stored node's tooltip.
        ''' </summary>
        Friend Function getChecks() As Collection(Of TreeNode)
            Dim checkNodes As New Collection(Of TreeNode)
            For Each check As IUCDAnnualCheck In AnnualChecks
                Dim node As New TreeNode()
                node.Text = check.startDate.ToString("dd/MM/yyyy") & " - " & surname & ", " & forename & " ; DOB: " & dateofbirth.ToString("dd/MM/yyyy") & " ; CHI: " & CHINumber
                If check.isFirst Then
                    node.ForeColor = Color.BlueViolet
                    node.ImageIndex = TreeIcon.THUMBSUP
                    node.SelectedImageIndex = TreeIcon.THUMBSUP
                Else
                    node.ForeColor = Color.DarkGray
                    node.ToolTipText = check.node.ToolTipText
                End If
                check.node.Text = check.nodeText
                node.Nodes.Add(check.node)
                checkNodes.Add(node)
            Next
            Return checkNodes
        End Function

        ''' <summary>
        ''' Builds removal wrappers the same way getChecks builds check wrappers.
        ''' </summary>
        Friend Function getRemovals() As Collection(Of TreeNode)
            Dim removalNodes As New Collection(Of TreeNode)
            For Each removal As IUCDremoval In removals
                Dim node As New TreeNode()
                node.Text = removal.startDate.ToString("dd/MM/yyyy") & " - " & surname & ", " & forename & " ; DOB: " & dateofbirth.ToString("dd/MM/yyyy") & " ; CHI: " & CHINumber
                If removal.isFirst Then
                    node.ForeColor = Color.BlueViolet
                    node.ImageIndex = TreeIcon.THUMBSUP
                    node.SelectedImageIndex = TreeIcon.THUMBSUP
                Else
                    node.ForeColor = Color.DarkGray
                    node.ToolTipText = removal.node.ToolTipText
                End If
                removal.node.Text = removal.nodeText
                node.Nodes.Add(removal.node)
                removalNodes.Add(node)
            Next
            Return removalNodes
        End Function
        ''' <summary>
        ''' Builds wrappers like getChecks, but colour and icon follow GeneratesClaim rather than
        ''' isFirst, because a first check is not claimed when a recent ES entry exists.
        ''' </summary>
        Friend Function get6WeekChecks() As Collection(Of TreeNode)
            Dim SixWeekNodes As New Collection(Of TreeNode)
            For Each SixWeekCheck As IUCD6WeekCheck In SixWeekChecks
                Dim node As New TreeNode()
                node.Text = SixWeekCheck.startDate.ToString("dd/MM/yyyy") & " - " & surname & ", " & forename & " ; DOB: " & dateofbirth.ToString("dd/MM/yyyy") & " ; CHI: " & CHINumber
                If SixWeekCheck.GeneratesClaim Then
                    node.ForeColor = Color.BlueViolet
                    node.ImageIndex = TreeIcon.THUMBSUP
                    node.SelectedImageIndex = TreeIcon.THUMBSUP
                Else
                    node.ForeColor = Color.DarkGray
                    node.ToolTipText = SixWeekCheck.node.ToolTipText
                End If
                SixWeekCheck.node.Text = SixWeekCheck.nodeText
                node.Nodes.Add(SixWeekCheck.node)
                SixWeekNodes.Add(node)
            Next
            Return SixWeekNodes
        End Function
        ''' <summary>
        ''' Gives the stored nodes patient details directly, the same way getFits does.
        ''' </summary>
        Friend Function getUnknowns() As Collection(Of TreeNode)
            Dim UnknownNodes As New Collection(Of TreeNode)
            For Each unknown As Unknown In unknowns
                unknown.node.Text = unknown.startDate.ToString("dd/MM/yyyy") & " - " & surname & ", " & forename & " ; DOB: " & dateofbirth.ToString("dd/MM/yyyy") & " ; CHI: " & CHINumber
                unknown.node.ForeColor = Color.BlueViolet
                unknown.node.Collapse()
                UnknownNodes.Add(unknown.node)
            Next
            Return UnknownNodes
        End Function
        ''' <summary>
        ''' Returns True when fittings exist. Otherwise the getter ends without a Return, which
        ''' gives Boolean's default False.
        ''' </summary>
        Friend ReadOnly Property hasFittings() As Boolean
            Get
                If fittings.Count > 0 Then
                    Return True
                End If
            End Get
        End Property
        ''' <summary>
        ''' Follows the same pattern as hasFittings, for annual checks.
        ''' </summary>
        Friend ReadOnly Property hasAnnualChecks() As Boolean
            Get
                If AnnualChecks.Count > 0 Then
                    Return True
                End If
            End Get
        End Property
        ''' <summary>
        ''' Follows the same pattern as hasFittings, for removals.
        ''' </summary>
        Friend ReadOnly Property hasRemovals() As Boolean
            Get
                If removals.Count > 0 Then
                    Return True
                End If
            End Get
        End Property
        ''' <summary>
        ''' Follows the same pattern as hasFittings, for 6-week checks.
        ''' </summary>
        Friend ReadOnly Property has6WeekChecks() As Boolean
            Get
                If SixWeekChecks.Count > 0 Then
                    Return True
                End If
            End Get
        End Property

        ''' <summary>
        ''' Follows the same pattern as hasFittings, for unknown entries.
        ''' </summary>
        Friend ReadOnly Property hasUnknowns() As Boolean
            Get
                If unknowns.Count > 0 Then
                    Return True
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Like the other event structures it is a value type, so collections hold copies. The node
    ''' field is a shared reference, so the tree can still be restyled through a stored copy.
    ''' </summary>
    Protected Structure IUCD6WeekCheck
        Dim node As TreeNode
        Dim startDate As Date
        Dim isFirst As Boolean
        Dim GeneratesClaim As Boolean
        Dim nodeText As String
    End Structure
    Protected Structure IUCDAnnualCheck
        Dim node As TreeNode
        Dim startDate As Date
        Dim isFirst As Boolean
        Dim nodeText As String
    End Structure
    Protected Structure IUCDfit
        Dim node As TreeNode
        Dim startDate As Date
        Dim pass As Boolean
        Dim nodeText As String
    End Structure
    Protected Structure IUCDremoval
        Dim node As TreeNode
        Dim startDate As Date
        Dim isFirst As Boolean
        Dim nodeText As String
    End Structure
    Protected Structure Unknown
        Dim node As TreeNode
        Dim startDate As Date
        Dim nodetext As String
    End Structure

    ''' <summary>
    ''' Returned by CheckForEntry and used for the procedure search. A default instance has pass
    ''' False and no read code, which callers treat as criterion not met.
    ''' </summary>
    Protected Structure result
        Dim readcode As String
        Dim resultDate As Date
        Dim pass As Boolean
        Dim failReason As String
    End Structure


End Class
