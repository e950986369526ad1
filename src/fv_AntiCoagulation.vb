Imports EScroSVNew
Imports System.ComponentModel
Imports System.Text.RegularExpressions

''' <summary>
''' Anti-Coagulation: audits the practice's anticoagulation monitoring register for the audit
''' period, scores each registered patient against the service's criteria, exports the patients
''' who meet them all as claims and lists the others as fails.
'''
''' Rules applied (window end = AuditEnd, or the day the patient left the register or the
''' practice list if that falls inside the period):
''' - Register: every "Anticoagulation monitoring - enhanced services administration" entry (9k2..)
'''   dated up to AuditEnd. The newest entry is the patient's row (older ones are listed under
'''   Trigger Errors by FillPatients). An entry whose free text contains "stopped", "ceased",
'''   "discharged" or "completed" ends the register episode on its date (DateStopped, OnRegister
'''   False); the newest other entry before it starts the episode.
''' - Not included (listed only): no start entry, a stop before AuditStart, or a deduction from the
'''   practice list (Triggers IsDeducted/DeductionDate) dated before AuditStart. A deducted patient
'''   with no deduction date stays in, as in GP Prescribing Service.
''' - Criteria, one point each (Points):
'''   1. Anticoagulant script: a BNF 0208 script issued in the 92 days up to the window end
'''      (WarfarinScript); WarfarinStarted is the first 0208 script issued.
'''   2. Indication: a diagnosis code recorded up to the window end (Diagnosis, DiagnosisReadCode).
'''   3. Target INR: stated in the free text of a register entry, e.g. "Target INR 2.5".
'''   4. Intended duration: stated in the free text of a register entry, e.g. "6 months" or
'''      "lifelong"; a length in weeks, months or years gives Completiondate from the first script
'''      (or the register start).
'''   5. Therapy record: an INR result recorded in the 92 days up to the window end (TherapyRec).
'''   6. Care plan: a clinical management plan recorded up to the window end (CarePlan).
''' - All six: Pass, one "Anti-Coagulation" claim at Payment dated at the window end. Otherwise a
'''   fail: one Fails row per missing criterion, and a forced claim may be made from the patient.
''' - DomiciliaryVisits: "Seen in own home" entries in the period (information only).
''' </summary>
Public Class fv_AntiCoagulation

    ''' <summary>
    ''' The amount claimed each month for a patient who meets every criterion. It is used for the
    ''' export, the money summary and the financial record. This is the one place to set the
    ''' board's tariff.
    ''' </summary>
    Public Const Payment As Decimal = 9.3D
    ''' <summary>
    ''' The export text starts "Anti-Coag", which SubmissionXML counts as AntiCoag_Claims; the
    ''' TreeInfo service name is the one DebugPatientLocal dispatches on.
    ''' </summary>
    Private Const ServiceName As String = "Anti-Coagulation"
    ''' <summary>
    ''' Passed to AddToExport with every claim.
    ''' </summary>
    Private Const ServiceCode As String = ""
    ''' <summary>The scripts FVMain loads for this service (ScriptOr).</summary>
    Private Const ScriptFilter As String = "BNFCode LIKE '0208%'"
    ''' <summary>Days before the window end that a script and an INR result must fall within.</summary>
    Private Const WindowDays As Integer = 92
    ''' <summary>
    ''' Matches the six findings that CheckCriteria adds into Points. A patient passes only when
    ''' Points reaches this value.
    ''' </summary>
    Private Const CriteriaCount As Integer = 6

    ''' <summary>
    ''' Set by DoAudit when any included patient falls short. ReportFails checks it before it opens
    ''' the report.
    ''' </summary>
    Private HasFails As Boolean = False
    ''' <summary>
    ''' Receives entries from FillPatients. Like UnhandledErrors, it is kept outside the tree and
    ''' only added to the tab when errors are shown and it holds nodes.
    ''' </summary>
    Private TriggerErrors As New TreeNode("Trigger Errors")
    ''' <summary>
    ''' Holds one node for each audit-table row whose scoring threw. That row is also disabled, so
    ''' it appears nowhere else in the tree.
    ''' </summary>
    Private UnhandledErrors As New TreeNode("Unhandled Errors")

    ''' <summary>
    ''' Groups the codes by name ("Register", "Indication", "INR", "Care plan", "Domiciliary").
    ''' GetWhere turns a group into a row filter, and GetDescription turns a code into its text for
    ''' the Diagnosis column.
    ''' </summary>
    Protected ReadCodes As New readCodeList
    Private output As New outputDisplay
    ''' <summary>
    ''' Counter names compare ignoring case, but each is spelt here as DoAudit uses it.
    ''' </summary>
    Protected counts As New CountObject("Passed", "Failed", "Excluded", "Stopped", "Script", "Indication", _
                                        "Target INR", "Duration", "Therapy record", "Care plan", "Domiciliary visits")
    ''' <summary>
    ''' Stores each patient node once. The index it returns is saved in the row's NodeID, so the
    ''' tree can be regrouped later without rebuilding the nodes.
    ''' </summary>
    Private nodes As New ServiceNodes
    ''' <summary>
    ''' Stays False until DoAudit finishes. createNodes and ToggleErrors do nothing until then,
    ''' because the stored nodes and counts do not exist yet.
    ''' </summary>
    Private AuditState As Boolean
    ''' <summary>
    ''' Starts True and is cleared as soon as DoAudit reaches any row in the audit table.
    ''' </summary>
    Private a_noPatients As Boolean = True
    Private Tab As ServiceTab
    ''' <summary>
    ''' Collects a debug entry for each patient that DebugPatient traces, keyed by PatientKey.
    ''' fillTable copies one entry into the caller's table.
    ''' </summary>
    Private ACdebug As New ServiceDebug(ServiceName)

    Protected MainDataSet As DataSet
    Protected AuditTable As DataTable
    Private errorMenu As ToolStripMenuItem

    Private WithEvents btnFails As New Button
    Private WithEvents radioBtnByPass As New RadioButton
    Private WithEvents radioBtnFullList As New RadioButton
    Private WithEvents menuFails As New ToolStripMenuItem("Fails")
    ''' <summary>
    ''' The Fails item sits under this service menu. AddReportMenu adds it to the reports menu only
    ''' if it is not already there, so repeated calls do not duplicate it.
    ''' </summary>
    Private menuReports As New ToolStripMenuItem("Anti-Coagulation", Nothing, menuFails)

    ''' <summary>
    ''' Group 1 takes a single value or a range after "target", "target INR" or "INR target".
    ''' Optional "range" and "of", "is", ":" or "=" may come between. For example, "INR target range
    ''' 2.0 to 3.0" gives "2.0 to 3.0", and "Target INR: 2.5" gives "2.5".
    ''' </summary>
    Private Shared ReadOnly TargetPattern As New Regex("(?:target\s*(?:INR)?|INR\s*target)(?:\s*range)?\s*(?:of|is|:|=)?\s*(\d+(?:\.\d+)?(?:\s*(?:-|to)\s*\d+(?:\.\d+)?)?)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' The first alternative takes a count of weeks, months or years, such as "12 weeks", with
    ''' groups 1 and 2. The second takes open-ended wording such as "life-long", "indefinitely" or
    ''' "long term", with group 3. In that case groups 1 and 2 are empty.
    ''' </summary>
    Private Shared ReadOnly DurationPattern As New Regex("\b(\d+)\s*(week|month|year)s?\b|\b(life\s*-?\s*long|indefinite(?:ly)?|long\s*-?\s*term)\b", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Only whole words match. "Warfarin stopped" ends an episode, but "discontinued" or "stopping"
    ''' do not, and such an entry counts as a register start.
    ''' </summary>
    Private Shared ReadOnly StopPattern As New Regex("\b(stopped|ceased|discharged|completed)\b", RegexOptions.IgnoreCase)

    ''' <summary>
    ''' Builds the service's code lists, tab and report controls. The code lists must be filled
    ''' here, before the host calls GetTriggers or GetReadCodes or runs DoAudit, because those calls
    ''' and every criterion select rows through the lists' groups.
    ''' </summary>
    Public Sub New(ByVal source As DataSet, ByVal destTable As DataTable, ByVal treeImages As ImageList, ByVal errors As ToolStripMenuItem)
        MainDataSet = source
        ' Clone copies the schema only; FillPatients fills the rows.
        AuditTable = destTable.Clone
        Tab = New ServiceTab(ServiceName, treeImages)
        errorMenu = errors

        ' Patients enter the audit only through this register code. Every other code below is read
        ' for the criteria, not for selection.
        ReadCodes.AddTrigger("9k2..")
        ReadCodes.Add("Register", "Anticoagulation monitoring - enhanced services administration", 0, "9k2..")
        ReadCodes.Add("Indication", "Atrial fibrillation and flutter", 0, "G573.")
        ReadCodes.Add("Indication", "Deep vein thrombosis of leg", 0, "G801.")
        ReadCodes.Add("Indication", "Pulmonary embolism", 0, "G401.")
        ReadCodes.Add("Indication", "Heart valve replaced by transplant", 0, "ZV422")
        ReadCodes.Add("Indication", "Heart valve replaced by other means", 0, "ZV433")
        ReadCodes.Add("INR", "International normalised ratio", 0, "42QE.")
        ReadCodes.Add("Care plan", "Clinical management plan", 0, "8CR..")
        ReadCodes.Add("Domiciliary", "Seen in own home", 0, "9N1C.")

        btnFails.Text = "Fails"
        ' The Fails button and menuFails both raise ReportFails.
        Tab.AddReportButtons(btnFails)
        ' createNodes does nothing until AuditState is set, so this builds no tree yet.
        radioBtnByPass.Text = "Pass/Fail"
        ' Pass/Fail is the default grouping once the audit has run.
        radioBtnByPass.Checked = True
        radioBtnFullList.Text = "Full A-Z List"
        Tab.AddGroupButtons(radioBtnByPass, radioBtnFullList)
    End Sub

    Public Function getTab() As TabPage
        Return Tab.GetTab
    End Function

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

    Public ReadOnly Property NoPatients() As Boolean
        Get
            Return a_noPatients
        End Get
    End Property

    Public ReadOnly Property Claims() As Integer
        Get
            Return counts.GetCount("Passed")
        End Get
    End Property

    Public ReadOnly Property Fails() As Integer
        Get
            Return counts.GetCount("Failed")
        End Get
    End Property

    Public Sub AddReportMenu(ByVal reportsMenu As ToolStripMenuItem)
        ' Contains guards against adding the same item twice when the menu is rebuilt.
        If Not reportsMenu.DropDownItems.Contains(menuReports) Then reportsMenu.DropDownItems.Add(menuReports)
    End Sub

    ''' <summary>
    ''' Adds or removes the error groups that hold entries, once an audit has run.
    ''' </summary>
    Public Sub ToggleErrors(ByVal state As Boolean)
        ' Before an audit the error groups are still empty, so nothing is added or removed. Empty
        ' groups are never put on the tab.
        If AuditState Then
            If state Then
                If TriggerErrors.Nodes.Count > 0 Then Tab.addNode(TriggerErrors)
                If UnhandledErrors.Nodes.Count > 0 Then Tab.addNode(UnhandledErrors)
            Else
                If TriggerErrors.Nodes.Count > 0 Then Tab.removeNode(TriggerErrors)
                If UnhandledErrors.Nodes.Count > 0 Then Tab.removeNode(UnhandledErrors)
            End If
        End If
    End Sub

#Region "Patient state and criteria"

    ''' <summary>The newest qualifying event of a criterion.</summary>
    Private Class Finding
        ''' <summary>
        ''' A criterion fails when Found stays False. EventDate then keeps its default value and
        ''' must not be read.
        ''' </summary>
        Public Found As Boolean = False
        Public EventDate As Date
        Public Code As String = ""
        Public Value As String = ""
        ''' <summary>The part of the free text the criterion asked for (target, duration).</summary>
        Public Parsed As String = ""
    End Class

    ''' <summary>Where a patient stands on the register and the practice list for the period.</summary>
    Private Class PatientState
        ''' <summary>
        ''' A Date set to Nothing holds its default value, so "&lt;&gt; Nothing" throughout means
        ''' that the date was found or set.
        ''' </summary>
        Public Start As Date = Nothing
        Public StartCode As String = ""
        Public Stopped As Date = Nothing
        Public StopCode As String = ""
        Public IsDeducted As Boolean = False
        Public DeductionDate As Date = Nothing
        Public Included As Boolean = False
        Public ExcludeReason As String = ""
        ''' <summary>
        ''' The last day that evidence can count for this patient. It is AuditEnd, pulled back to
        ''' the stop or deduction date when that comes earlier.
        ''' </summary>
        Public WindowEnd As Date
    End Class

    Private Class Results
        ''' <summary>
        ''' Each Finding stays Nothing until CheckCriteria assigns it. All six are assigned before
        ''' Points is counted.
        ''' </summary>
        Public Script, FirstScript, Indication, TargetINR, Duration, Therapy, CarePlan As Finding
        Public Completion As Date = Nothing
        Public HomeVisits As Integer = 0
        Public Points As Integer = 0
    End Class

    ''' <summary>
    ''' Turns null and DBNull into "", so the regular expressions and string comparisons never
    ''' receive a null value.
    ''' </summary>
    Private Shared Function TextOf(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value)
    End Function

    Private Function PatientRows(ByVal tableName As String, ByVal patientKey As String, Optional ByVal filter As String = "") As DataTable
        ' The clone has the same columns but no rows. ImportRow then copies in only this patient's
        ' rows, so later Selects and sorts scan a small table.
        Dim table As DataTable = MainDataSet.Tables(tableName).Clone
        ' Doubling any apostrophe keeps a key that contains a quote inside the filter's quoted
        ' string.
        Dim where As String = "PatientKey = '" & Replace(patientKey, "'", "''") & "'"
        ' Brackets around the extra filter keep an OR inside it from escaping the PatientKey
        ' condition.
        If filter <> "" Then where &= " AND (" & filter & ")"
        For Each r As DataRow In MainDataSet.Tables(tableName).Select(where)
            table.ImportRow(r)
        Next
        Return table
    End Function

    ''' <summary>
    ''' Register episode and deduction, newest register entry first. With dc set, every register
    ''' entry is listed with what it meant.
    ''' </summary>
    Private Function GetState(ByVal patientKey As String, ByVal codes As DataTable, ByVal dc As ServiceDebug.debugCriteria) As PatientState
        Dim state As New PatientState
        ' Going newest first lets the first non-stop entry found become the episode start, and
        ' every older entry then counts only as history.
        For Each r As DataRow In codes.Select(ReadCodes.GetWhere("Register"), "StartDate DESC")
            Dim d As Date = CDate(r("StartDate")).Date
            Dim verdict As String
            ' Entries after the audit period are skipped entirely, so a later stop or restart
            ' cannot change the result.
            If d > SVToolMain.AuditEnd Then
                verdict = "After the audit period"
            ElseIf state.Start <> Nothing Then
                verdict = "Earlier register entry"
            ElseIf StopPattern.IsMatch(TextOf(r("Value"))) Then
                ' Only the newest stop before the start is kept. A patient whose only entries are
                ' stops gets a Stopped date but no Start, and is excluded below.
                If state.Stopped = Nothing Then
                    state.Stopped = d
                    state.StopCode = TextOf(r("ReadCode"))
                    verdict = "Register stopped"
                Else
                    verdict = "Earlier stop"
                End If
            Else
                state.Start = d
                state.StartCode = TextOf(r("ReadCode"))
                verdict = "Register started"
            End If
            If dc IsNot Nothing Then dc.addEvent(r("ReadCode"), d, r("Value"), r("Source"), verdict)
        Next

        ' FillPatients does not copy the deduction columns, so they are read from the patient's
        ' trigger rows.
        Dim triggers() As DataRow = MainDataSet.Tables("Triggers").Select("PatientKey = '" & Replace(patientKey, "'", "''") & "'")
        If triggers.Length > 0 Then
            If Not IsDBNull(triggers(0)("IsDeducted")) Then state.IsDeducted = CBool(triggers(0)("IsDeducted"))
            ' The date is read only when the deduction flag is set. A deducted patient without a
            ' date keeps DeductionDate at Nothing and is not excluded on that ground.
            If state.IsDeducted AndAlso Not IsDBNull(triggers(0)("DeductionDate")) Then state.DeductionDate = CDate(triggers(0)("DeductionDate")).Date
        End If

        state.WindowEnd = SVToolMain.AuditEnd
        ' The exclusion reasons are tested in this order, so a patient gets only the first reason
        ' that applies.
        If state.Start = Nothing Then
            state.ExcludeReason = "No current register entry"
        ElseIf state.Stopped <> Nothing AndAlso state.Stopped < SVToolMain.AuditStart Then
            state.ExcludeReason = "Left the register before " & SVToolMain.AuditStart.ToString("dd/MM/yyyy")
        ElseIf state.DeductionDate <> Nothing AndAlso state.DeductionDate < SVToolMain.AuditStart Then
            state.ExcludeReason = "Deducted from the practice list before " & SVToolMain.AuditStart.ToString("dd/MM/yyyy")
        Else
            state.Included = True
            ' For example, a stop on the 40th day of the period moves the window end there, and
            ' the script and INR windows then run back 92 days from that day.
            If state.Stopped <> Nothing AndAlso state.Stopped < state.WindowEnd Then state.WindowEnd = state.Stopped
            If state.DeductionDate <> Nothing AndAlso state.DeductionDate < state.WindowEnd Then state.WindowEnd = state.DeductionDate
        End If
        ' In the debug trace the register criterion shows as passed only when the patient is
        ' included.
        If dc IsNot Nothing Then dc.passed = state.Included
        Return state
    End Function

    ''' <summary>
    ''' The newest row (rows come newest first) dated fromDate..toDate, and, with parse, whose free
    ''' text gives a non-empty answer. With dc set, every row is listed with its verdict.
    ''' </summary>
    Private Shared Function Newest(ByVal rows() As DataRow, ByVal dateColumn As String, ByVal codeColumn As String, ByVal valueColumn As String, _
                                   ByVal fromDate As Date, ByVal toDate As Date, ByVal dc As ServiceDebug.debugCriteria, _
                                   Optional ByVal parse As Func(Of String, String) = Nothing) As Finding
        ' Rows must arrive sorted newest first. The first row inside the range wins, and every row
        ' after it is only labelled.
        Dim result As New Finding
        For Each r As DataRow In rows
            Dim d As Date = CDate(r(dateColumn)).Date
            Dim value As String = TextOf(r(valueColumn))
            Dim verdict As String
            ' The after-window test comes first, so rows newer than toDate are labelled even
            ' though they come before the match in the list.
            If d > toDate Then
                verdict = "After " & toDate.ToString("dd/MM/yyyy")
            ElseIf result.Found Then
                verdict = "Older entry"
            ElseIf d < fromDate Then
                verdict = "Before " & fromDate.ToString("dd/MM/yyyy")
            Else
                ' Without a parser every dated row qualifies and Parsed holds the whole free text.
                ' With a parser, a row is taken only if its text yields something.
                Dim parsed As String = If(parse Is Nothing, value, parse(value))
                If parse IsNot Nothing AndAlso parsed = "" Then
                    verdict = "Not stated in the free text"
                Else
                    result.Found = True
                    result.EventDate = d
                    result.Code = TextOf(r(codeColumn))
                    result.Value = value
                    result.Parsed = parsed
                    verdict = "Passed"
                End If
            End If
            If dc IsNot Nothing Then
                ' The Scripts table has no Source column, so its rows are labelled "Scripts" in
                ' the trace.
                Dim source As Object = If(r.Table.Columns.Contains("Source"), r("Source"), "Scripts")
                dc.addEvent(r(codeColumn), d, value, source, verdict)
            End If
        Next
        ' With a debug trace, the criterion's pass flag matches the finding returned.
        If dc IsNot Nothing Then dc.passed = result.Found
        Return result
    End Function

    Private Shared Function TargetOf(ByVal text As String) As String
        Dim m As Match = TargetPattern.Match(text)
        ' Returns only the value or range, not the word "target", so the TargetINR column holds
        ' text such as "2.5".
        Return If(m.Success, m.Groups(1).Value, "")
    End Function

    Private Shared Function DurationOf(ByVal text As String) As String
        Dim m As Match = DurationPattern.Match(text)
        ' Returns the whole matched phrase, such as "6 months" or "lifelong", which CompletionOf
        ' reads again.
        Return If(m.Success, m.Value.Trim, "")
    End Function

    ''' <summary>The end of a course of the given length ("6 months"), or Nothing when open-ended.</summary>
    Private Shared Function CompletionOf(ByVal duration As String, ByVal startDate As Date) As Date
        Dim m As Match = DurationPattern.Match(duration)
        ' Open-ended wording leaves group 1 empty, so no completion date is produced.
        If Not m.Success OrElse m.Groups(1).Value = "" Then Return Nothing
        Dim n As Integer = CInt(m.Groups(1).Value)
        Select Case m.Groups(2).Value.ToLower
            ' Weeks are added as days. For example, "12 weeks" gives the start plus 84 days, while
            ' "6 months" uses AddMonths.
            Case "week" : Return startDate.AddDays(7 * n)
            Case "month" : Return startDate.AddMonths(n)
            ' Only "year" reaches this branch, because the pattern allows just week, month or year
            ' in group 2.
            Case Else : Return startDate.AddYears(n)
        End Select
    End Function

    ''' <summary>
    ''' Scores the six criteria for an included patient. With dbg set, each criterion and its
    ''' candidate events go into the debug trace; the audit and the debug use the same rules.
    ''' </summary>
    Private Function CheckCriteria(ByVal codes As DataTable, ByVal scripts As DataTable, ByVal state As PatientState, ByVal dbg As ServiceDebug.DebugPatient) As Results
        Dim res As New Results
        ' Both ends are inclusive. A window end on day 100 gives a window from day 8 to day 100
        ' for the script and the INR result.
        Dim windowStart As Date = state.WindowEnd.AddDays(-WindowDays)
        Dim dc As ServiceDebug.debugCriteria = Nothing

        If dbg IsNot Nothing Then dc = dbg.newCriteria("1: Anticoagulant script", ScriptFilter)
        ' The script table already holds only 0208 rows, because PatientRows applied the same
        ' filter. This Select sorts them newest first for Newest.
        Dim scriptRows() As DataRow = scripts.Select(ScriptFilter, "DateIssued DESC")
        res.Script = Newest(scriptRows, "DateIssued", "BNFCode", "DrugName", windowStart, state.WindowEnd, dc)
        res.FirstScript = New Finding
        ' Walks from the oldest script, at the end of the newest-first list, and stops at the
        ' first one dated by the window end. If the oldest is later than that, no script qualifies
        ' as the first.
        For i As Integer = scriptRows.Length - 1 To 0 Step -1
            Dim issued As Date = CDate(scriptRows(i)("DateIssued")).Date
            If issued <= state.WindowEnd Then
                res.FirstScript.Found = True
                res.FirstScript.EventDate = issued
                Exit For
            End If
        Next

        If dbg IsNot Nothing Then dc = dbg.newCriteria("2: Indication", ReadCodes.GetWhere("Indication"))
        ' Date.MinValue as the lower bound means an indication recorded at any time up to the
        ' window end counts. The care plan works the same way.
        res.Indication = Newest(codes.Select(ReadCodes.GetWhere("Indication"), "StartDate DESC"), "StartDate", "ReadCode", "Value", Date.MinValue, state.WindowEnd, dc)

        ' Criteria 3 and 4 share these register rows but parse them separately. The target and the
        ' duration may therefore come from different entries.
        Dim registerRows() As DataRow = codes.Select(ReadCodes.GetWhere("Register"), "StartDate DESC")
        If dbg IsNot Nothing Then dc = dbg.newCriteria("3: Target INR (register free text)", ReadCodes.GetWhere("Register"))
        res.TargetINR = Newest(registerRows, "StartDate", "ReadCode", "Value", Date.MinValue, state.WindowEnd, dc, AddressOf TargetOf)
        If dbg IsNot Nothing Then dc = dbg.newCriteria("4: Intended duration (register free text)", ReadCodes.GetWhere("Register"))
        res.Duration = Newest(registerRows, "StartDate", "ReadCode", "Value", Date.MinValue, state.WindowEnd, dc, AddressOf DurationOf)
        If res.Duration.Found Then
            ' The course is measured from the first script, or from the register start if the
            ' patient has no script by the window end.
            res.Completion = CompletionOf(res.Duration.Parsed, If(res.FirstScript.Found, res.FirstScript.EventDate, state.Start))
        End If

        If dbg IsNot Nothing Then dc = dbg.newCriteria("5: Therapy record (INR)", ReadCodes.GetWhere("INR"))
        res.Therapy = Newest(codes.Select(ReadCodes.GetWhere("INR"), "StartDate DESC"), "StartDate", "ReadCode", "Value", windowStart, state.WindowEnd, dc)

        If dbg IsNot Nothing Then dc = dbg.newCriteria("6: Care plan", ReadCodes.GetWhere("Care plan"))
        res.CarePlan = Newest(codes.Select(ReadCodes.GetWhere("Care plan"), "StartDate DESC"), "StartDate", "ReadCode", "Value", Date.MinValue, state.WindowEnd, dc)

        If dbg IsNot Nothing Then dc = dbg.newCriteria("Domiciliary visits (information only)", ReadCodes.GetWhere("Domiciliary"))
        For Each r As DataRow In codes.Select(ReadCodes.GetWhere("Domiciliary"), "StartDate DESC")
            Dim d As Date = CDate(r("StartDate")).Date
            ' Home visits count from AuditStart, not from the 92-day window, up to the window end.
            Dim inPeriod As Boolean = d >= SVToolMain.AuditStart AndAlso d <= state.WindowEnd
            If inPeriod Then res.HomeVisits += 1
            If dc IsNot Nothing Then
                dc.addEvent(r("ReadCode"), d, r("Value"), r("Source"), If(inPeriod, "Counted: in the audit period", "Outside the audit period"))
                ' Set inside the loop, so a patient with no home-visit entries leaves this trace
                ' criterion without a pass flag.
                dc.passed = res.HomeVisits > 0
            End If
        Next

        ' Home visits are left out, so they never affect Points or the pass.
        For Each f As Finding In New Finding() {res.Script, res.Indication, res.TargetINR, res.Duration, res.Therapy, res.CarePlan}
            If f.Found Then res.Points += 1
        Next
        Return res
    End Function

#End Region

    ''' <summary>
    ''' Fills the audit table from the register, scores every included patient, exports the passes
    ''' and builds the summary. Returns the number of claims.
    ''' </summary>
    Public Function DoAudit(ByVal worker As BackgroundWorker) As Integer
        Dim startTime As Date = Now
        Dim AuditBudget As Decimal = SVToolMain.ServiceControls.getBudget("AntiCoag")
        ' Scales the annual budget to the audit length in months. For example, an annual budget of
        ' 1200 over a 3-month audit gives 300.
        Dim periodBudget As Decimal = AuditBudget * SVToolMain.AuditDuration / 12
        Dim totalAudit As Decimal = 0

        SVToolMain.SetStatusText("Populating Anti-Coagulation Patient Table")
        ' Fills AuditTable with one row for each patient who has the register trigger.
        ' FillPatients reports surplus trigger entries into TriggerErrors.
        SVToolMain.FillPatients(AuditTable, ReadCodes.GetTriggerWhere, MainDataSet, worker, False, TriggerErrors, "", False)

        If AuditTable.Rows.Count > 0 Then
            ' This is each row's share of the progress bar. For example, 3 rows give about 33.33
            ' each, and the Min below keeps rounding from passing 100.
            Dim part As Decimal = 100 / AuditTable.Rows.Count
            Dim progress As Decimal = 0
            worker.ReportProgress(0)

            For Each row As DataRow In AuditTable.Rows
                Try
                    a_noPatients = False
                    ' Names are put into proper case for display only. The row keeps its stored
                    ' spelling.
                    Dim surname As String = StrConv(CStr(row("Surname")), VbStrConv.ProperCase)
                    Dim forename As String = StrConv(CStr(row("Forename")), VbStrConv.ProperCase)
                    Dim dob As Date = CDate(row("DateOfBirth"))
                    Dim chi As String = TextOf(row("CHINumber"))
                    Dim patientKey As String = CStr(row("PatientKey"))
                    SVToolMain.SetStatusText("Anti-Coagulation: Auditing " & surname & ", " & forename)

                    Dim info As New TreeInfo(surname, forename, dob, chi, patientKey, ServiceName)
                    info.AllowDebug = True
                    info.IsMainNode = True
                    info.ToolTipTitle = surname & ", " & forename
                    Dim pNode As New TreeNode
                    pNode.Tag = info
                    pNode.ForeColor = Color.BlueViolet

                    ' Each patient's rows are copied once and then reused by GetState and
                    ' CheckCriteria.
                    Dim codes As DataTable = PatientRows("ReadCodes", patientKey)
                    Dim scripts As DataTable = PatientRows("Scripts", patientKey, ScriptFilter)
                    ' Passing Nothing for the debug criteria makes GetState compute the state
                    ' without tracing it.
                    Dim state As PatientState = GetState(patientKey, codes, Nothing)

                    ' True only for a patient with a start and no later stop. A stopped patient
                    ' can still be included for the part of the period before the stop.
                    row("OnRegister") = state.Start <> Nothing AndAlso state.Stopped = Nothing
                    If state.Stopped <> Nothing Then row("DateStopped") = state.Stopped
                    row("IsDeducted") = state.IsDeducted
                    If state.DeductionDate <> Nothing Then row("DeductionDate") = state.DeductionDate
                    row("Included") = state.Included
                    ' These defaults are written before any test, so excluded rows also carry a
                    ' definite fail, no points and no payment. 0S and 0D are Short and Decimal
                    ' literals.
                    row("Pass") = False
                    row("Points") = 0S
                    row("Payment") = 0D

                    ' Without a register start, the node is labelled with the StartDate that
                    ' FillPatients put in the row.
                    pNode.Text = info.NodeText(If(state.Start <> Nothing, state.Start, CDate(row("StartDate")).Date))
                    If state.Start <> Nothing Then
                        SVToolMain.addNode(pNode, SVToolMain.TreeIcon.[Nothing], state.Start.ToString("dd/MM/yyyy") & " - Anticoagulation register started", "Read code: " & state.StartCode, "Register", Color.DarkGray)
                    End If
                    If state.Stopped <> Nothing Then
                        SVToolMain.addNode(pNode, SVToolMain.TreeIcon.[Nothing], state.Stopped.ToString("dd/MM/yyyy") & " - Anticoagulation register stopped", "Read code: " & state.StopCode, "Register", Color.DarkGray)
                    End If
                    If state.IsDeducted Then
                        Dim deducted As String = If(state.DeductionDate = Nothing, "Deducted from the practice list", state.DeductionDate.ToString("dd/MM/yyyy") & " - Deducted from the practice list")
                        SVToolMain.addNode(pNode, SVToolMain.TreeIcon.[Nothing], deducted, "", "", Color.DarkGray)
                    End If

                    If Not state.Included Then
                        pNode.ForeColor = Color.DarkGray
                        info.ToolTipText = state.ExcludeReason
                        counts.Incriment("Excluded")
                    Else
                        ' Counts included patients whose episode ended within the period. Excluded
                        ' patients are not counted here.
                        If state.Stopped <> Nothing Then counts.Incriment("Stopped")
                        Dim res As Results = CheckCriteria(codes, scripts, state, Nothing)
                        ' This repeats the window start worked out in CheckCriteria, so the fail
                        ' messages name the same dates the criteria used.
                        Dim windowStart As String = state.WindowEnd.AddDays(-WindowDays).ToString("dd/MM/yyyy")
                        Dim windowText As String = "between " & windowStart & " and " & state.WindowEnd.ToString("dd/MM/yyyy")

                        ' The first script date is stored as dd/MM/yyyy text, not as a date value.
                        If res.FirstScript.Found Then row("WarfarinStarted") = res.FirstScript.EventDate.ToString("dd/MM/yyyy")
                        If res.Script.Found Then
                            ' The column holds the date and the drug name together, for example
                            ' "dd/MM/yyyy Warfarin 1mg tablets".
                            row("WarfarinScript") = res.Script.EventDate.ToString("dd/MM/yyyy") & " " & res.Script.Value
                            counts.Incriment("Script")
                            SVToolMain.addNode(pNode, SVToolMain.TreeIcon.Pass, res.Script.EventDate.ToString("dd/MM/yyyy") & " - Anticoagulant script: " & res.Script.Value, "BNF code: " & res.Script.Code, "Anticoagulant script", Color.DarkGreen)
                        Else
                            AddFail(pNode, row, "Anticoagulant script", "No anticoagulant script since " & windowStart, "A script (BNF 0208) must be issued " & windowText)
                        End If

                        If res.Indication.Found Then
                            ' The description comes from the local code list, so it always matches
                            ' one of the five indication codes.
                            row("Diagnosis") = ReadCodes.GetDescription(res.Indication.Code)
                            row("DiagnosisReadCode") = res.Indication.Code
                            counts.Incriment("Indication")
                            SVToolMain.addNode(pNode, SVToolMain.TreeIcon.Pass, res.Indication.EventDate.ToString("dd/MM/yyyy") & " - Indication: " & ReadCodes.GetDescription(res.Indication.Code), "Read code: " & res.Indication.Code, "Indication", Color.DarkGreen)
                        Else
                            AddFail(pNode, row, "Indication", "Indication not recorded", "The indication for anticoagulation must be recorded")
                        End If

                        If res.TargetINR.Found Then
                            row("TargetINR") = res.TargetINR.Parsed
                            counts.Incriment("Target INR")
                            SVToolMain.addNode(pNode, SVToolMain.TreeIcon.Pass, res.TargetINR.EventDate.ToString("dd/MM/yyyy") & " - Target INR: " & res.TargetINR.Parsed, "Register free text: " & res.TargetINR.Value, "Target INR", Color.DarkGreen)
                        Else
                            AddFail(pNode, row, "Target INR", "Target INR not recorded", "The target INR must be stated in the free text of a register entry, e.g. ""Target INR 2.5""")
                        End If

                        If res.Duration.Found Then
                            row("Duration") = res.Duration.Parsed
                            Dim until As String = ""
                            ' Open-ended durations leave Completion at Nothing, so Completiondate
                            ' stays empty.
                            If res.Completion <> Nothing Then
                                row("Completiondate") = res.Completion
                                until = " (to " & res.Completion.ToString("dd/MM/yyyy") & ")"
                            End If
                            counts.Incriment("Duration")
                            SVToolMain.addNode(pNode, SVToolMain.TreeIcon.Pass, res.Duration.EventDate.ToString("dd/MM/yyyy") & " - Intended duration: " & res.Duration.Parsed & until, "Register free text: " & res.Duration.Value, "Intended duration", Color.DarkGreen)
                        Else
                            AddFail(pNode, row, "Intended duration", "Intended duration of treatment not recorded", "The intended duration must be stated in the free text of a register entry, e.g. ""6 months"" or ""lifelong""")
                        End If

                        If res.Therapy.Found Then
                            row("TherapyRec") = res.Therapy.EventDate.ToString("dd/MM/yyyy") & " INR " & res.Therapy.Value
                            counts.Incriment("Therapy record")
                            SVToolMain.addNode(pNode, SVToolMain.TreeIcon.Pass, res.Therapy.EventDate.ToString("dd/MM/yyyy") & " - INR recorded: " & res.Therapy.Value, "Read code: " & res.Therapy.Code, "Therapy record", Color.DarkGreen)
                        Else
                            AddFail(pNode, row, "Therapy record", "No INR recorded since " & windowStart, "An INR result must be recorded " & windowText)
                        End If

                        If res.CarePlan.Found Then
                            row("CarePlan") = res.CarePlan.EventDate.ToString("dd/MM/yyyy")
                            counts.Incriment("Care plan")
                            SVToolMain.addNode(pNode, SVToolMain.TreeIcon.Pass, res.CarePlan.EventDate.ToString("dd/MM/yyyy") & " - Care plan recorded", "Read code: " & res.CarePlan.Code, "Care plan", Color.DarkGreen)
                        Else
                            AddFail(pNode, row, "Care plan", "Care plan not recorded", "A care plan must be recorded")
                        End If

                        ' The home-visit count is stored for every included patient, including
                        ' zero, but it never decides the pass.
                        row("DomiciliaryVisits") = CShort(res.HomeVisits)
                        If res.HomeVisits > 0 Then
                            counts.Incriment("Domiciliary visits")
                            SVToolMain.addNode(pNode, SVToolMain.TreeIcon.[Nothing], res.HomeVisits & " domiciliary visit(s) this period", "", "", Color.DarkGray)
                        End If

                        row("Points") = CShort(res.Points)
                        ' A patient passes only when all six findings were found. Any shortfall
                        ' has already added one fail node and one Fails row for each missing
                        ' criterion.
                        If res.Points = CriteriaCount Then
                            row("Pass") = True
                            row("Payment") = Payment
                            counts.Incriment("Passed")
                            totalAudit += Payment
                            pNode.ImageIndex = SVToolMain.TreeIcon.Pass
                            pNode.SelectedImageIndex = SVToolMain.TreeIcon.Pass
                            ' The claim is dated at the window end, so a patient who stopped or
                            ' was deducted in the period is claimed at that date.
                            SVToolMain.AddToExport(MainDataSet, row, ServiceName, ServiceCode, state.WindowEnd, Payment, 0, 0)
                        Else
                            counts.Incriment("Failed")
                            HasFails = True
                            pNode.ImageIndex = SVToolMain.TreeIcon.Fail
                            pNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                            ' A failed patient can still be claimed by forcing it from the tree.
                            ' AddFail's red nodes record what was missing.
                            info.AllowForceClaim = True
                            info.ToolTipText = res.Points & " of " & CriteriaCount & " criteria met." & vbNewLine & "To claim for this patient the claim must be forced."
                        End If
                    End If
                    ' Stores the node and keeps its index on the row. RowNode uses that index when
                    ' the tree is regrouped.
                    row("NodeID") = CShort(nodes.addNode(pNode))
                Catch ex As Exception
                    ' The row's fields are tested for DBNull one by one here, so building the
                    ' error label cannot throw again.
                    Dim surname As String = "<invalid surname>"
                    Dim forename As String = "<invalid forename>"
                    Dim dob As String = "<invalid date of birth>"
                    Dim chi As String = "<invalid CHInumber>"
                    If Not IsDBNull(row("Surname")) Then surname = CStr(row("Surname"))
                    If Not IsDBNull(row("Forename")) Then forename = CStr(row("Forename"))
                    If Not IsDBNull(row("DateOfBirth")) AndAlso IsDate(row("DateOfBirth")) Then dob = CDate(row("DateOfBirth")).ToString("dd/MM/yyyy")
                    If Not IsDBNull(row("CHINumber")) Then chi = CStr(row("CHINumber"))
                    Dim errorNode As New TreeNode(surname & "; " & forename & "; DOB: " & dob & "; CHI: " & chi)
                    errorNode.Tag = TreeInfo.ToolTipOnly(ex.Message)
                    UnhandledErrors.Nodes.Add(errorNode)
                    ' A disabled row is skipped by the tree groupings and by DebugPatient.
                    row("Enabled") = False
                End Try
                progress += part
                ' Progress is reported after every row, including rows that failed with an error.
                worker.ReportProgress(CInt(Math.Min(progress, 100)))
            Next
            Console.WriteLine("Anti-Coagulation patients audited in " & (Now - startTime).ToString)
            worker.ReportProgress(100)
            SVToolMain.SetStatusText("Anti-Coagulation: Audit complete!")

            ' Excluded patients and rows that hit errors are left out. The pass and fail figures
            ' below are shares of this count.
            Dim audited As Integer = counts.GetCount("Passed") + counts.GetCount("Failed")
            output.AddSummary("Anti-Coagulation register")
            output.AddSummary("Patients on the register in this period", audited)
            output.AddSummary("Patients who meet all the criteria (claims)", counts.GetCount("Passed"))
            output.AddSummary("Patients who do not meet all the criteria", counts.GetCount("Failed"), True)
            output.AddSummary("Patients who left the register during this period", counts.GetCount("Stopped"))
            output.AddSummary("Patients not included", counts.GetCount("Excluded"), "Left the register or the practice list before the audit period, or have no current register entry")
            output.AddSummary("Patients with domiciliary visits this period", counts.GetCount("Domiciliary visits"))

            output.AddCriteria("Criteria")
            ' Each criterion's fail count is the audited total minus its passes. For example, 10
            ' audited with 7 scripts shows 3 without a script.
            output.AddCriteria("Anticoagulant script", counts.GetCount("Script"), audited - counts.GetCount("Script"), "BNF 0208 script in the " & WindowDays & " days to the end of the period")
            output.AddCriteria("Indication", counts.GetCount("Indication"), audited - counts.GetCount("Indication"))
            output.AddCriteria("Target INR", counts.GetCount("Target INR"), audited - counts.GetCount("Target INR"))
            output.AddCriteria("Intended duration", counts.GetCount("Duration"), audited - counts.GetCount("Duration"))
            output.AddCriteria("Therapy record (INR)", counts.GetCount("Therapy record"), audited - counts.GetCount("Therapy record"), "INR result in the " & WindowDays & " days to the end of the period")
            output.AddCriteria("Care plan", counts.GetCount("Care plan"), audited - counts.GetCount("Care plan"))

            output.AddMoney("Anti-Coagulation Claims", True)
            output.AddMoney("Payment currently available for the audit period", totalAudit)
            ' The unearned income assumes every failed patient could have been paid. For example,
            ' 4 fails give 4 × 9.30 = 37.20.
            output.AddMoney("Possible additional unearned income", Payment * counts.GetCount("Failed"), True)
            ' The period budget line appears only for audits that are not 12 months long and have
            ' a non-zero scaled budget.
            If SVToolMain.AuditDuration <> 12 And periodBudget <> 0 Then output.AddPeriodBudget(totalAudit, periodBudget)
            If AuditBudget <> 0 Then output.AddAnnualBudget(totalAudit, AuditBudget)
            output.AddIcon(SVToolMain.TreeIcon.Pass, "Pass", "")
            output.AddIcon(SVToolMain.TreeIcon.Fail, "Fail", "")
        Else
            worker.ReportProgress(0)
            SVToolMain.SetStatusText("Anti-Coagulation: Audit skipped - no patients found")
        End If

        ' A one-month audit is recorded against the scaled budget. Any other length uses the
        ' annual budget.
        If SVToolMain.AuditDuration = 1 Then
            SVToolMain.AddToFinancial(MainDataSet, ServiceName, counts.GetCount("Passed"), periodBudget, totalAudit)
        Else
            SVToolMain.AddToFinancial(MainDataSet, ServiceName, counts.GetCount("Passed"), AuditBudget, totalAudit)
        End If
        ' Set last, so the tree and error toggles see a finished audit, including one with no
        ' patients.
        AuditState = True
        Return counts.GetCount("Passed")
    End Function

    ''' <summary>
    ''' A failed criterion: a red node (collected by forced claims) and a Fails row.
    ''' </summary>
    Private Sub AddFail(ByVal pNode As TreeNode, ByVal row As DataRow, ByVal criteria As String, ByVal text As String, ByVal reason As String)
        ' The criterion name goes in as the node's group text, so a forced claim can tell which
        ' criteria were missing.
        SVToolMain.addNode(pNode, SVToolMain.TreeIcon.Fail, text, reason, criteria, Color.Red)
        SVToolMain.addToFails(MainDataSet, ServiceName, criteria, reason, row)
    End Sub

    ''' <summary>
    ''' Writes the register entries and each criterion with its candidate events into debugTable.
    ''' It works from the audit table, so DoAudit must have run.
    ''' </summary>
    Public Sub DebugPatient(ByVal PatientKey As String, ByVal debugTable As DataTable)
        ' Rows disabled by an error, or rows for a patient who was never audited, return nothing,
        ' so no trace is written for them.
        Dim rows() As DataRow = AuditTable.Select("PatientKey = '" & Replace(PatientKey, "'", "''") & "' AND Enabled = True")
        If rows.Length = 0 Then Exit Sub
        Dim codes As DataTable = PatientRows("ReadCodes", PatientKey)
        Dim scripts As DataTable = PatientRows("Scripts", PatientKey, ScriptFilter)
        ' This first call only gets the state for the header. The second call below repeats the
        ' same logic to list each register entry.
        Dim state As PatientState = GetState(PatientKey, codes, Nothing)
        ' The fallbacks match DoAudit's node text. A patient with no register start is headed by
        ' the row's trigger date and code.
        Dim startDate As Date = If(state.Start <> Nothing, state.Start, CDate(rows(0)("StartDate")).Date)
        Dim pd As ServiceDebug.DebugPatient = ACdebug.addPatient(PatientKey, startDate, If(state.StartCode <> "", state.StartCode, CStr(rows(0)("Readcode"))), state.Stopped, state.StopCode)

        ' The returned state is discarded. This call runs only so the entries and their verdicts
        ' are written into the new criterion.
        GetState(PatientKey, codes, pd.newCriteria("Register start/stop", ReadCodes.GetWhere("Register")))
        If state.IsDeducted Then
            Dim dc As ServiceDebug.debugCriteria = pd.newCriteria("Practice list")
            ' An undated deduction is listed as "Still audited", in line with GetState, which
            ' excludes only deductions dated before AuditStart.
            dc.addEvent("", state.DeductionDate, "Deducted", "Patients", If(state.DeductionDate <> Nothing AndAlso state.DeductionDate < SVToolMain.AuditStart, "Excluded: deducted before the audit period", "Still audited"))
            dc.passed = state.Included
        End If
        If state.Included Then
            ' CheckCriteria runs again with the debug patient, so the trace shows the same
            ' verdicts that decided the audit. Its Results are not used here.
            CheckCriteria(codes, scripts, state, pd)
        Else
            pd.newCriteria("Not included: " & state.ExcludeReason)
        End If
        ' Writes only this patient's collected criteria into the caller's table.
        ACdebug.fillTable(PatientKey, debugTable, False)
    End Sub

    Private Sub ReportFails(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFails.Click, menuFails.Click
        If HasFails Then
            ' The report is limited to Fails rows whose Service matches ServiceName, the same name
            ' AddFail writes.
            SVToolMain.ShowFailsReport("EScro SV - Anti-Coagulation Fails Report", True, MainDataSet, "{Fails.Service} = 'Anti-Coagulation'")
        Else
            MessageBox.Show("There are no Anti-Coagulation fails to report on.")
        End If
    End Sub

#Region "Tree"

    ''' <summary>
    ''' Rebuilds the tab's tree in the grouping of the checked radio button, then the error groups
    ''' if errors are shown. Does nothing before an audit.
    ''' </summary>
    Public Sub createNodes()
        If AuditState Then
            ' Clearing first lets the stored nodes move into new groups without leaving copies
            ' under the old ones.
            Tab.clearTree()
            If radioBtnByPass.Checked Then groupByPass()
            If radioBtnFullList.Checked Then groupByFullList()
            ' The error groups follow the shared errors menu, so a rebuild keeps whatever
            ' ToggleErrors last showed.
            If errorMenu.Checked Then
                If TriggerErrors.Nodes.Count > 0 Then Tab.addNode(TriggerErrors)
                If UnhandledErrors.Nodes.Count > 0 Then Tab.addNode(UnhandledErrors)
            End If
        End If
    End Sub

    ''' <summary>The stored node of an audited row, detached from the group it was last shown in.</summary>
    Private Function RowNode(ByVal row As DataRow) As TreeNode
        ' Rows are read only through Enabled = True selections, so NodeID has always been set.
        Dim node As TreeNode = nodes.getNode(CInt(row("NodeID")))
        ' A TreeNode can belong to only one parent, so it is detached from its previous group
        ' before it is added to a new one.
        If node.Parent IsNot Nothing Then node.Remove()
        ' Each regroup shows patients collapsed, whatever state they were left in.
        node.Collapse()
        Return node
    End Function

    ''' <summary>Rows that hit Unhandled Errors have no node and are left out.</summary>
    Private Sub groupByPass()
        Dim passNode As New TreeNode("Passed (" & counts.GetCount("Passed") & ")", SVToolMain.TreeIcon.Pass, SVToolMain.TreeIcon.Pass)
        Dim failNode As New TreeNode("Failed (" & counts.GetCount("Failed") & ")", SVToolMain.TreeIcon.Fail, SVToolMain.TreeIcon.Fail)
        Dim excludedNode As New TreeNode("Not included (" & counts.GetCount("Excluded") & ")")
        excludedNode.Tag = TreeInfo.ToolTipOnly("These patients left the register or the practice list before the audit period, or have no current register entry.", "Not included")
        ' Enabled rows sorted by name. The included and pass flags that DoAudit wrote decide the
        ' group for each.
        For Each row As DataRow In AuditTable.Select("Enabled = True", "Surname, Forename, DateOfBirth")
            If Not CBool(row("Included")) Then
                excludedNode.Nodes.Add(RowNode(row))
            ElseIf CBool(row("Pass")) Then
                passNode.Nodes.Add(RowNode(row))
            Else
                failNode.Nodes.Add(RowNode(row))
            End If
        Next
        For Each group As TreeNode In New TreeNode() {passNode, failNode, excludedNode}
            If group.Nodes.Count > 0 Then
                Tab.addNode(group)
                ' Passed and failed groups open expanded, while the not-included group stays
                ' collapsed.
                If group IsNot excludedNode Then group.Expand()
            End If
        Next
    End Sub

    Private Sub groupByFullList()
        Dim allNode As New TreeNode
        ' Lists every enabled patient in one group, including the excluded ones, which keep their
        ' grey text.
        For Each row As DataRow In AuditTable.Select("Enabled = True", "Surname, Forename, DateOfBirth")
            allNode.Nodes.Add(RowNode(row))
        Next
        allNode.Text = "Complete List (" & allNode.Nodes.Count & ")"
        Tab.addNode(allNode)
        allNode.Expand()
    End Sub

    Private Sub radioBtnByPass_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnByPass.CheckedChanged
        ' Switching buttons raises CheckedChanged on both of them. Only the newly checked one
        ' rebuilds, so the tree is built once per switch.
        If radioBtnByPass.Checked Then createNodes()
    End Sub

    Private Sub radioBtnFullList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnFullList.CheckedChanged
        If radioBtnFullList.Checked Then createNodes()
    End Sub

#End Region

End Class
