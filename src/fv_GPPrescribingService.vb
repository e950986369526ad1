' Audits patients enrolled in a substance misuse prescribing enhanced service for the quarter that
' holds SVToolMain.AuditEnd, and builds the payment summary, tree view, debug trail and reports
' from the results. FillPatients sets the quarter, six-month and twelve-month window dates and
' copies qualifying trigger rows into _AuditTable. AuditPatient checks each row against four
' payment criteria and a set of best practice criteria, writes the dates it finds back to the
' typed row, updates the shared counts and stores a tree node. CompleteAudit, LocalNodes, Summary,
' DebugPatient and the report handlers all read those window dates, counts and stored nodes, so
' they give meaningful output only after FillPatients and AuditPatient have run.
Imports System.Drawing
Imports System.Windows.Forms
Imports EScroSVNew

Public Class fv_GPPrescribingService
    Inherits EScroSVNew.EnhancedService

    ''' <summary>
    ''' Fixed sum claimed for each patient who meets all four payment criteria; CompleteAudit
    ''' multiplies it by the pass and fail counts, so 12 passing patients give 12 × 87.5 = 1050
    ''' available.
    ''' </summary>
    Public Const Payment As Decimal = 87.5D

    Public Sub New(ByVal AuditTable As DataTable)
        MyBase.New(AuditTable, "GP Prescribing Service", False)

        ' This class keeps its own typed counts field, which hides the base one, so the same
        ' object is stored in both: the base class reaches pass and fail through its field while
        ' this class reaches the service-specific counters through its own.
        counts = New DrugMisuseCounts
        MyBase.counts = counts

        Me.AddReportMenuItems(MenuPayment, MenuRegister)

        Me._IncludeDeductedPatients = True

        ' Only trigger rows carrying this code are taken from the Triggers table in FillPatients,
        ' through GetTriggerWhere.
        readcodes.AddTrigger("9k5..")

        ' Each Add gives a group name, a description, a flag and one or more codes; the group
        ' names are what GetWhere is later called with. In this group, flag 1 marks a start and
        ' any other flag is treated as a stop when AuditPatient scans the episode.
        readcodes.Add("Enhanced Service", "Start", 1, "9k5..")
        readcodes.Add("Enhanced Service", "Stopped", 2, "9k50.")
        readcodes.Add("SMR", "", 0, "9G2..")
        ' Flag 1 marks an attendance that can pass the clinic criterion; rows with any other flag
        ' in this group are listed as did-not-attend.
        readcodes.Add("clinic attendance", "seen in clinic", 1, "9No5.")
        readcodes.Add("clinic attendance", "did not attend", 2, "9N4i.")
        readcodes.Add("management", "agreed", 1, "9HC2.")
        readcodes.Add("management", "reviewed", 2, "9HC3.")
        ' Scripts are matched on these patterns through Scripts.ScriptQuery, both for the payment
        ' criterion in AuditPatient and for the debug trail.
        Scripts.Add("0410%", "Substance dependence")
        Scripts.Add("040702%", "Methadone")

        readcodes.Add("Toxicology", "", 0, "44qB.")
        readcodes.Add("Injecting Status", "Never injected drugs", 0, "13c2.")
        readcodes.Add("Injecting Status", "Previously injected drugs", 1, "13cJ.")
        readcodes.Add("Injecting Status", "Injecting drug user", 2, "13c0.")
        readcodes.Add("drug intake", "", 0, "8B3C.")
        readcodes.Add("BBV", "", 0, "67H3.")
        readcodes.Add("contraception", "", 0, "6777.")
        readcodes.Add("safe sex", "", 0, "679S.")
        readcodes.Add("hep referral", "referred to hepatology service", 1, "8Hk5.")
        ' Flag 3 in the status groups means immune; AuditPatient and DebugPatient read that flag
        ' on the newest status row to decide whether the immunisation check is needed.
        readcodes.Add("Hep A status", "test done", 1, "43M..")
        readcodes.Add("Hep A status", "test declined", 2, "6813.")
        readcodes.Add("Hep A status", "immune", 3, "2J21.")
        readcodes.Add("Hep A status", "non-immune", 4, "2J22.")
        readcodes.Add("hep A Imm", "1st Hep A immunisation", 1, "65FA.")
        readcodes.Add("hep A Imm", "2nd Hep A immunisation", 2, "65FB.")
        ' When one Add lists several codes, they share the same description and flag.
        readcodes.Add("Hep A Imm", "Immunisation declined", 0, "8I3q.", "68No.")
        readcodes.Add("Hep B status", "test done", 1, "6828.")
        readcodes.Add("Hep B status", "test declined", 2, "8I3u.")
        readcodes.Add("Hep B status", "immune", 3, "43B2.")
        readcodes.Add("Hep B status", "non-immune", 4, "43B6.")
        readcodes.Add("Hep B Imm", "1st Hep B immunisation", 1, "65F1.")
        readcodes.Add("Hep B Imm", "H/O 1 hepatitis B vaccination", 1, "14b0.")
        readcodes.Add("Hep B Imm", "2nd Hep B immunisation", 2, "65F2.")
        readcodes.Add("Hep B Imm", "H/O 2 hepatitis B vaccinations", 2, "14b1.")
        readcodes.Add("Hep B Imm", "3rd Hep B immunisation", 3, "65F3.")
        readcodes.Add("Hep B Imm", "H/O 3 hepatitis B vaccinations", 3, "14b2.")
        readcodes.Add("Hep B Imm", "Booster Hep B immunisation", 4, "65F4.", "65F6.")
        readcodes.Add("Hep B Imm", "Immunisation declined", 0, "8I3r.", "68Nm.")

        ' The combined codes are searched by both the hepatitis A and the hepatitis B immunisation
        ' checks, so one combined dose can satisfy both.
        readcodes.Add("Hep A+B Imm", "1st combined Hep A & B immunisation", 1, "65MD.")
        readcodes.Add("Hep A+B Imm", "2nd combined Hep A & B immunisation", 2, "65ME.")
        readcodes.Add("Hep A+B Imm", "3rd combined Hep A & B immunisation", 3, "65MF.")
        readcodes.Add("Hep A+B Imm", "Booster combined Hep A & B immunisation", 4, "65MG.")

        readcodes.Add("Hep C screening", "test taken", 1, "6829.")
        readcodes.Add("Hep C screening", "test declined", 2, "8I3v.")
        readcodes.Add("Hep C screening", "antibody positive", 3, "43X3.")
        readcodes.Add("Hep C screening", "antibody negative", 4, "43X4.")
        readcodes.Add("Hep C screening", "PCR status", 0, "43h3.")
        readcodes.Add("HIV screening", "test taken", 1, "4JR7.")
        readcodes.Add("HIV screening", "HIV positive", 2, "43C3.")
        readcodes.Add("HIV screening", "HIV negative", 3, "43C2.")
        readcodes.Add("HIV screening", "declined", 4, "8I3p.")

        readcodes.Add("Christo", "", 0, "388k.")
        ' Flag 1 here selects the in-contact branch of the child contact check; the other code
        ' takes the not-in-contact branch.
        readcodes.Add("child contact", "In regular contact with children", 1, "13W..")
        readcodes.Add("child contact", "Not in regular contact with children", 2, "13WZ.")

        ' All employment codes share flag 0, so no decision rests on the flag; the recorded status
        ' is taken from the description of the newest code instead.
        readcodes.Add("employment status", "In employment", 0, "13JV.")
        readcodes.Add("employment status", "Unemployed", 0, "13J7.")
        readcodes.Add("employment status", "Unfit for work", 0, "13JJ.")
        readcodes.Add("employment status", "Student", 0, "133A.")
        readcodes.Add("employment status", "Vocational training", 0, "8F43.")

        radioBtnByPass.Text = "Pass/Fail"
        ' Grouping by pass/fail is the default; LocalNodes reads this radio button to choose the
        ' tree layout.
        radioBtnByPass.Checked = True
        radioBtnFullList.Text = "Full A-Z List"
        Me.AddGroupButtons(radioBtnByPass, radioBtnFullList)

        BtnPayment.Text = "Payment/Audit"
        BtnRegister.Text = "Register"
        Me.AddReportButtons(BtnPayment, BtnRegister)

    End Sub

#Region " Menu Control "

    Private WithEvents BtnPayment As New Button
    Private WithEvents BtnRegister As New Button
    ''' <summary>
    ''' Parent node for patients whose episode ended before the current quarter; LocalNodes adds it
    ''' only when it has children, and ResetService replaces it.
    ''' </summary>
    Private Excluded As New TreeNode
    ''' <summary>
    ''' The four window dates start as Date.MinValue and are set by FillPatients; every criterion
    ''' window, the summary text and the payment report parameters read them.
    ''' </summary>
    Private AnnualStart As Date = Nothing
    Private SixMonthStart As Date = Nothing
    Private QuarterStart As Date = Nothing
    Private QuarterEnd As Date = Nothing

    Private WithEvents radioBtnByPass As New RadioButton
    Private WithEvents radioBtnFullList As New RadioButton

    Private WithEvents MenuPayment As New ToolStripMenuItem("Payment / Audit")
    Private WithEvents MenuRegister As New ToolStripMenuItem("Register")

#End Region

#Region " Data Counts "

    ''' <summary>
    ''' Hides the base counts field; the constructor stores one object in both so both levels see
    ''' the same tallies.
    ''' </summary>
    Private counts As DrugMisuseCounts

    ''' <summary>
    ''' Per-service tallies, one CountItem per summary or criterion line. AuditPatient increments
    ''' them only for included patients, which is what lets CompleteAudit derive each failure figure
    ''' as Patients minus passes.
    ''' </summary>
    Protected Class DrugMisuseCounts
        Inherits EScroSVNew.EnhancedService.CountsClass


        ''' <summary>
        ''' Included patients with no stop code found up to AuditEnd.
        ''' </summary>
        Public OnRegister As CountItem = NewCount()

        ''' <summary>
        ''' Included patients whose trigger row was flagged NotRegistered in FillPatients because
        ''' they were deducted.
        ''' </summary>
        Public UnregisteredPatients As CountItem = NewCount()

        ''' <summary>
        ''' Every included patient; the base for every criterion's failure figure in CompleteAudit.
        ''' </summary>
        Public Patients As CountItem = NewCount()
        ''' <summary>
        ''' Included patients whose stop fell in the current quarter, split by the text of the stop
        ''' code.
        ''' </summary>
        Public Completed_Successful As CountItem = NewCount()
        Public Completed_NonCompliance As CountItem = NewCount()
        Public Completed_Unknown As CountItem = NewCount()

        ''' <summary>
        ''' Patients meeting each of the four payment criteria; a patient passes only when all four
        ''' are met.
        ''' </summary>
        Public Payment_SMR As CountItem = NewCount()
        Public Payment_Attendance As CountItem = NewCount()
        Public Payment_Management As CountItem = NewCount()
        Public Payment_Script As CountItem = NewCount()

        ''' <summary>
        ''' Best practice tallies; a patient counts when the newest relevant code lies in its
        ''' window, or, for the immunisation counters, also when already recorded as immune.
        ''' </summary>
        Public BP_SupMeth_Pass As CountItem = NewCount()
        Public BP_SupMeth_Fail As CountItem = NewCount()
        Public BP_BBV As CountItem = NewCount()
        Public BP_HeathEdSafeSex As CountItem = NewCount()
        Public BP_ContraCounselling As CountItem = NewCount()
        Public BP_HepA_Screening As CountItem = NewCount()
        Public BP_HepA_Immunisation As CountItem = NewCount()
        Public BP_HepB_Screening As CountItem = NewCount()
        Public BP_HepB_Immunisation As CountItem = NewCount()
        Public BP_HepC_Screening As CountItem = NewCount()
        Public BP_HIV_Screening As CountItem = NewCount()
        Public BP_Toxicology As CountItem = NewCount()
        Public BP_InjectingStatus As CountItem = NewCount()
        Public BP_Christo As CountItem = NewCount()
        Public BP_ChildrenContact As CountItem = NewCount()
        Public BP_EmploymentStatus As CountItem = NewCount()

        ''' <summary>
        ''' Each included patient with a stop date adds to exactly one of the three completion
        ''' counters, so the sum is the number who finished during the quarter.
        ''' </summary>
        Public ReadOnly Property Completed() As Integer
            Get
                Return Completed_Successful.Value + Completed_NonCompliance.Value + Completed_Unknown.Value
            End Get
        End Property
    End Class

#End Region

#Region " Filling "

    ''' <summary>
    ''' Rebuilds _AuditTable from the Triggers table, one row per trigger code, keeping codes dated
    ''' up to AuditEnd and dropping patients deducted before SixMonthStart. Rows that cannot be
    ''' added and codes dated after AuditEnd are listed under _TriggerErrors when that node exists,
    ''' and progress goes to _MainWorker as a percentage.
    ''' </summary>
    Protected Overrides Sub FillPatients()
        Dim progress As Decimal = 0

        ' The quarter holding AuditEnd, and the six and twelve months that end with it.
        QuarterStart = New Date(SVToolMain.AuditEnd.Year, ((SVToolMain.AuditEnd.Month - 1) \ 3) * 3 + 1, 1)
        ' Worked example: an AuditEnd of 15/08 gives month 8 and (8 - 1) \ 3 * 3 + 1 = 7, so
        ' QuarterStart is 01/07, QuarterEnd 30/09, SixMonthStart 01/04 and AnnualStart 01/10 of
        ' the year before.
        QuarterEnd = QuarterStart.AddMonths(3).AddDays(-1)
        SixMonthStart = QuarterStart.AddMonths(-3)
        AnnualStart = QuarterStart.AddMonths(-9)

        ' Clearing first means a repeated fill replaces the earlier rows rather than colliding
        ' with them.
        Me._AuditTable.Clear()

        ' Sorting by name and then newest trigger first keeps each patient's rows together with
        ' the latest episode at the top.
        Dim filtered() As DataRow = _MainDataSet.Tables("Triggers").Select(Me.readcodes.GetTriggerWhere, "Surname ASC, Forename ASC, StartDate DESC")

        If filtered.Length > 0 Then
            ' Each row advances the bar by an equal share: with 8 triggers Unit is 12.5 and
            ' progress reaches 100 after the last row. The ReportProgress(100) after the loop
            ' covers any rounding shortfall.
            Dim Unit As Decimal = 100 / filtered.Length
            progress = 0

            SVToolMain.SetStatusText(Me._ServiceName & ": Filling data table")

            For i As Integer = 0 To filtered.GetUpperBound(0)

                Dim TriggerDate As DateTime = CDate(filtered(i)("StartDate"))
                ' Only the date part of the trigger is compared with AuditEnd below.
                Dim StartDate As DateTime = TriggerDate.Date

                Dim newrow As DataRow = Me._AuditTable.NewRow

                newrow("PatientKey") = filtered(i)("PatientKey")
                newrow("CHINumber") = filtered(i)("CHINumber")
                newrow("Surname") = filtered(i)("Surname")
                newrow("Forename") = filtered(i)("Forename")
                newrow("DateOfBirth") = filtered(i)("DateOfBirth")
                newrow("SeenByClinicianCode") = filtered(i)("SeenByClinicianCode")
                newrow("ReadCode") = filtered(i)("ReadCode")
                newrow("EncounterKey") = filtered(i)("EncounterKey")
                newrow("StartDate") = filtered(i)("StartDate")
                newrow("DateRecorded") = filtered(i)("DateRecorded")
                newrow("Extension") = filtered(i)("Extension")
                newrow("Sex") = filtered(i)("Sex")
                newrow("RegisteredClinicianCode") = filtered(i)("RegisteredClinicianCode")

                ' A failed clinician lookup is ignored; SeenByName stays unset and the row is
                ' still added.
                Try
                    newrow("SeenByName") = SVToolMain.getClinician(_MainDataSet, CStr(filtered(i)("SeenByClinicianCode")))
                Catch ex As Exception

                End Try

                If StartDate <= SVToolMain.AuditEnd Then

                    ' Deduction rules: a deducted patient with no deduction date is kept, one
                    ' deducted before SixMonthStart is dropped, and one deducted on or after it is
                    ' kept but flagged NotRegistered. With SixMonthStart 01/04, a deduction on
                    ' 15/03 drops the row while one on 10/05 keeps it.
                    Dim IsDeducted As Boolean = CBool(filtered(i)("IsDeducted"))
                    Dim DeductionDate As Date = Nothing
                    If Not IsDBNull(filtered(i)("DeductionDate")) Then DeductionDate = CDate(filtered(i)("DeductionDate"))

                    Dim Deducted As Boolean = False

                    If IsDeducted Then
                        If DeductionDate = Nothing Then

                        ElseIf DeductionDate < SixMonthStart Then
                            Deducted = True
                        End If
                    End If

                    If Not Deducted Then
                        newrow("NotRegistered") = IsDeducted
                        Try
                            ' Any exception from Rows.Add is reported as a duplicate entry for
                            ' this patient and code, and the row is left out of the table.
                            Me._AuditTable.Rows.Add(newrow)
                        Catch ex As Exception
                            If Not _TriggerErrors Is Nothing Then
                                _TriggerErrors.Nodes.Add("Duplicate Entry for Patient: " & newrow("Surname") & ", " & newrow("Forename") & ", DOB: " & CDate(newrow("DateOfBirth")).ToString("dd/MM/yyyy") & "; Read code: " & newrow("Readcode") & "(" & CDate(newrow("StartDate")).ToString("dd/MM/yyyy") & ")")
                            End If
                        End Try
                    End If

                Else
                    ' Codes dated after AuditEnd never reach the audit table; they are listed as
                    ' trigger errors, with both the code date and the recorded date in the
                    ' tooltip.
                    If Not Me._TriggerErrors Is Nothing Then
                        Dim ErrorNode As New TreeNode
                        With ErrorNode
                            .Text = "ReadCode dated after date recorded: " & newrow("Surname") & ", " & newrow("Forename") & ", DOB: " & CDate(newrow("DateOfBirth")).ToString("dd/MM/yyyy")
                            .ToolTipText = "Date: " & CDate(newrow("StartDate")).ToString("dd/MM/yyyy") & ControlChars.NewLine & "Date Recorded: " & CDate(newrow("DateRecorded")).ToString("dd/MM/yyyy") & ControlChars.NewLine & "Read code: " & newrow("Readcode")
                        End With
                        Me._TriggerErrors.Nodes.Add(ErrorNode)
                    End If
                End If

                progress = progress + Unit

                _MainWorker.ReportProgress(Convert.ToInt32(progress))
            Next

            _MainWorker.ReportProgress(100)

            SVToolMain.SetStatusText("Filling " & Me._ServiceName & " data table (complete)")

        End If

    End Sub

#End Region

#Region " Audit Functions "

    ''' <summary>
    ''' Audits one trigger row. It first works out the episode from the start and stop codes and
    ''' excludes the patient if the episode ended before QuarterStart. For included patients it adds
    ''' a node per criterion, counts each criterion met, and records a claim when all four payment
    ''' criteria pass. The return value is patient.Included, which this method may have set to
    ''' False.
    ''' </summary>
    Protected Overrides Function AuditPatient(ByVal pInfo As EScroSVNew.TreeInfo, ByVal StartDate As Date, ByVal Trigger As String, ByVal PatientRow As DataRow) As Boolean

        ' Implicit narrowing: PatientRow must actually be a GPPS_PatientsRow from the typed audit
        ' table, or this assignment throws.
        Dim patient As AuditData.GPPS_PatientsRow = PatientRow

        Dim PatientNode As New TreeNode
        PatientNode.ForeColor = Color.BlueViolet

        pInfo.AllowDebug = True
        ' Force claims start disallowed and are allowed only further down, when the patient fails
        ' the payment criteria.
        pInfo.AllowForceClaim = False

        PatientNode.Tag = pInfo

        'get read codes
        Dim PList As DataTable = GetPatientsReadcodes(pInfo.PatientKey)
        Dim DMC() As EScroSVNew.RCData.ReadcodesRow = PList.Select(Me.readcodes.GetWhere("enhanced service"), "StartDate DESC, ReadCode")

        ' Assumed on the register until the scan below finds a stop code.
        patient.OnRegister = True

        Dim StopDate As Date = Nothing
        Dim ExitCode As String = ""
        Dim ExitDesc As String = ""

        ' Codes come newest first. A start code older than the current start moves the episode
        ' start back. A stop code dated after AuditEnd is skipped. A stop code dated after the
        ' start sets the stop date, and older qualifying stops overwrite it, so the earliest stop
        ' after the start wins. The first stop on or before the start ends the scan, which keeps
        ' earlier episodes out. Example: with a start of 01/05, a stop on 01/07 is kept and a stop
        ' on 01/03 ends the loop.
        For Each rc As EScroSVNew.RCData.ReadcodesRow In DMC
            If Me.readcodes.GetFlag(rc.Readcode) = 1 Then
                If rc.StartDate.Date < StartDate Then
                    StartDate = rc.StartDate.Date
                    patient.StartDate = rc.StartDate.Date
                End If

            ElseIf rc.StartDate.Date > SVToolMain.AuditEnd Then

            ElseIf rc.StartDate.Date > StartDate Then
                StopDate = rc.StartDate.Date
                ExitCode = rc.Readcode
                ExitDesc = rc.Value
            Else
                Exit For
            End If

        Next

        ' StopDate is still Date.MinValue when no stop was found. A stop before QuarterStart means
        ' the episode ended before this quarter, so the patient is excluded and counts nothing; a
        ' stop from QuarterStart to AuditEnd keeps the patient in and counts a completion.
        If StopDate <> Nothing Then
            patient.OnRegister = False
            patient.RemovalDate = StopDate
            patient.RemovalReadCode = ExitCode
            If StopDate < QuarterStart Then patient.Included = False

            Dim ExitText As String

            ' The completion type comes from the recorded text of the stop code, matched in lower
            ' case; text containing neither phrase counts as an unknown completion.
            If ExitDesc.ToLower.Contains("success") Then
                ExitText = " - Enhanced Service Complete: Successful"
                If patient.Included Then counts.Completed_Successful.Incriment()
            ElseIf ExitDesc.ToLower.Contains("non compliance") Then
                ExitText = " - Enhanced Service Complete: Non compliance"
                If patient.Included Then counts.Completed_NonCompliance.Incriment()
            Else
                ExitText = " - Enhanced Service Complete"
                If patient.Included Then counts.Completed_Unknown.Incriment()
            End If

            SVToolMain.addNode(PatientNode, 0, StopDate.ToString("dd/MM/yyyy") & ExitText, "Read code: " & ExitCode, "Enhanced Service Complete", Color.DarkGray)

        End If


        ' StartDate may have been moved back to an earlier start code by the scan above, so the
        ' node shows the start of the whole episode.
        PatientNode.Text = pInfo.NodeText(StartDate)

        If patient.Included Then
            counts.Patients.Incriment()
            If patient.OnRegister Then counts.OnRegister.Incriment()
            If patient.NotRegistered Then counts.UnregisteredPatients.Incriment()

            ' Number of payment criteria met, from 0 to 4; the patient passes only at 4, and the
            ' value is stored as Points.
            Dim PaymentCriteria As Integer = 0

            SVToolMain.addNode(PatientNode, 23, "Payment criteria", "", "", Color.Blue)

            '1 Criteria: SMR
            Dim result As AuditResult = DoDMDateAudit(PList, PatientNode, Me.readcodes.GetWhere("SMR"), AnnualStart, "SMR", False, True)

            ' SMR must be recorded from AnnualStart up to AuditEnd; the newest date is stored on
            ' the row even when it is too old to pass.
            If result.ResultDate <> Nothing Then patient.SMR = result.ResultDate
            If result.pass Then
                PaymentCriteria = PaymentCriteria + 1
                counts.Payment_SMR.Incriment()
            End If

            '2 Criteria: Clinic attendance
            Dim lastDate As Date = Nothing
            Dim rcode As String = ""

            Dim HistoryStart As Date
            ' History window for the attendance, management and script lists: the earlier of the
            ' episode start and AnnualStart. With a start of 01/03 and an AnnualStart of 01/10 the
            ' year before, it is 01/10; with a start two years back, it is that start.
            If StartDate < AnnualStart Then HistoryStart = StartDate Else HistoryStart = AnnualStart

            DMC = PList.Select(Me.readcodes.GetWhere("clinic attendance"), "StartDate DESC, ReadCode")
            Dim ClinicAttendancePass As Boolean = False

            ' Rows come newest first, and a row with the same date and code as the previous one is
            ' skipped as a duplicate. The loop stops at the first row before HistoryStart. An
            ' attendance from QuarterStart to AuditEnd passes, and one from the episode start to
            ' before QuarterStart is shown grey. Other attendances get no node, while every
            ' did-not-attend row in the window is shown grey whatever its date.
            If DMC.Length > 0 Then
                Dim ClinAppNode As New TreeNode
                ClinAppNode.Tag = pInfo.Clone
                For Each rc As EScroSVNew.RCData.ReadcodesRow In DMC
                    If rc.StartDate.Date = lastDate And rc.Readcode = rcode Then

                    ElseIf rc.StartDate.Date >= HistoryStart Then
                        Dim rFlag As Integer = readcodes.GetFlag(rc.Readcode)
                        If rFlag = 1 Then
                            ' DM_Clinic takes the newest attendance on or after HistoryStart,
                            ' including one dated after AuditEnd, because it is set before the
                            ' date test.
                            If patient.IsDM_ClinicNull Then patient.DM_Clinic = rc.StartDate
                            If rc.StartDate.Date >= QuarterStart And rc.StartDate.Date <= SVToolMain.AuditEnd Then
                                SVToolMain.addNode(ClinAppNode, SVToolMain.TreeIcon.Tick, rc.StartDate.ToString("dd/MM/yyyy") & " - Attended substance misuse appointment", "Read code: " & rc("ReadCode"), "Substance Misuse Appointments", Color.DarkGreen)
                                ClinicAttendancePass = True

                            ElseIf rc.StartDate.Date >= StartDate And rc.StartDate.Date < QuarterStart Then
                                SVToolMain.addNode(ClinAppNode, 0, rc.StartDate.ToString("dd/MM/yyyy") & " - Attended substance misuse appointment", "Not recorded during the current quarter." & ControlChars.NewLine & "Read code: " & rc("ReadCode"), "Substance Misuse Appointments", Color.DarkGray)

                            End If

                        Else
                            SVToolMain.addNode(ClinAppNode, 0, rc.StartDate.ToString("dd/MM/yyyy") & " - Did not attend substance misuse appointment", "Read code: " & rc("ReadCode"), "Substance Misuse Appointments", Color.DarkGray)

                        End If
                    Else
                        Exit For
                    End If

                    lastDate = rc.StartDate.Date
                    rcode = rc.Readcode

                Next

                ' The list node is attached under the pass or the fail node, so the full history
                ' can be expanded either way.
                If ClinicAttendancePass Then
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.Tick, "Substance Misuse Appointment Attendance", "Expand to list substance misuse appointment attendance for the patients time on the register.", "Substance Misuse Appointments", Color.DarkGreen, ClinAppNode)
                    counts.Payment_Attendance.Incriment()
                    PaymentCriteria = PaymentCriteria + 1
                Else
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.Cross, "Substance Misuse Appointment Attendance: not recorded within the required dates", "No entries recorded during the current quarter." & ControlChars.NewLine & "The patient must have at least one substance misuse appointment recorded at during the current quarter to qualify for payment." & ControlChars.NewLine & ControlChars.NewLine & "Expand to list clinic attendance for the patients time on the register.", "Substance Misuse Appointment Attendance", Color.Red, ClinAppNode)

                End If
            Else
                SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.Cross, "Substance Misuse Clinic Attendance: not recorded", "No entries recorded ever." & ControlChars.NewLine & "The patient must have at least one substance misuse appointment recorded at during the current quarter to qualify for payment.", "Substance Misuse Appointment Attendance", Color.Red)

            End If

            'Look for Management attendance
            DMC = PList.Select(Me.readcodes.GetWhere("management"), "StartDate DESC, ReadCode")
            Dim ManagmentPass As Boolean = False

            lastDate = Nothing
            rcode = ""

            ' Same duplicate skip as for attendance, but every code in the group counts whatever
            ' its flag, and the grey history starts at HistoryStart rather than the episode start.
            ' Codes after AuditEnd match no branch and are skipped without a node.
            If DMC.Length > 0 Then
                Dim ManageNode As New TreeNode
                ManageNode.Tag = pInfo.Clone
                For Each rc As EScroSVNew.RCData.ReadcodesRow In DMC

                    If rc.StartDate.Date = lastDate And rc.Readcode = rcode Then

                    Else
                        ' Management is set from the first non-duplicate row, which is the newest
                        ' code of any date, even one after AuditEnd or before HistoryStart.
                        If patient.IsManagementNull() Then patient.Management = rc.StartDate

                        If rc.StartDate.Date >= QuarterStart AndAlso rc.StartDate.Date <= SVToolMain.AuditEnd Then
                            SVToolMain.addNode(ManageNode, SVToolMain.TreeIcon.Tick, rc.StartDate.ToString("dd/MM/yyyy") & " - Substance misuse clinical management plan " & readcodes.GetDescription(rc.Readcode), "Read code: " & rc("ReadCode"), "Clinical Management Plan", Color.DarkGreen)
                            ManagmentPass = True

                        ElseIf rc.StartDate.Date >= HistoryStart And rc.StartDate.Date < QuarterStart Then
                            SVToolMain.addNode(ManageNode, 0, rc.StartDate.ToString("dd/MM/yyyy") & " - Substance misuse clinical management plan " & readcodes.GetDescription(rc.Readcode), "Not recorded during the current quarter." & ControlChars.NewLine & "Read code: " & rc("ReadCode"), "Clinical Management Plan", Color.DarkGray)

                        ElseIf rc.StartDate.Date < HistoryStart Then
                            Exit For
                        End If

                    End If
                    lastDate = rc.StartDate.Date
                    rcode = rc.Readcode

                Next

                If ManagmentPass Then
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.Tick, "Clinical Management Plan", "Expand to list all clinical management plan updates during the patients time on the register.", "Clinical Management Plan", Color.DarkGreen, ManageNode)
                    counts.Payment_Management.Incriment()
                    PaymentCriteria = PaymentCriteria + 1
                Else
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.Cross, "Clinical Management Plan: not recorded within the required dates", "No entries recorded during the current quarter." & ControlChars.NewLine & "The patient must have had their clinical management plan agreed or reviewed at least once in the current quarter to qualify for payment." & ControlChars.NewLine & ControlChars.NewLine & "Expand to list clinic attendance for the patients time on the register.", "Drug Misuse Consultations", Color.Red, ManageNode)

                End If
            Else
                SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.Cross, "Clinical Management Plan: not recorded", "No entries recorded ever." & ControlChars.NewLine & "The patient must have had their clinic management plan agreed or reviewed in the current quarter to qualify for payment.", "Drug Misuse Consultations", Color.Red)
            End If

            '4 Criteria: Prescription
            Dim ScriptCriteria As Boolean = False

            ' Scripts come from GetPatientsScripts rather than the read code list, newest issue
            ' first.
            Dim scrip() As EScroSVNew.RCData.ScriptsRow = GetPatientsScripts(patient.PatientKey).Select(Me.Scripts.ScriptQuery, "DateIssued DESC")

            If scrip.Length > 0 Then

                Dim ScriptNode As New TreeNode
                ScriptNode.Tag = pInfo.Clone

                For Each rx As EScroSVNew.RCData.ScriptsRow In scrip
                    ' Script holds the newest matching issue date of any date, because it is set
                    ' before the window test.
                    If patient.IsScriptNull Then patient.Script = rx.DateIssued

                    ' As with attendance and management, a script issued from QuarterStart to
                    ' AuditEnd passes, and a later one is skipped.
                    If rx.DateIssued >= HistoryStart Then
                        If rx.DateIssued.Date > SVToolMain.AuditEnd Then

                        ElseIf rx.DateIssued.Date >= QuarterStart Then
                            SVToolMain.addNode(ScriptNode, SVToolMain.TreeIcon.Tick, rx.DateIssued.ToString("dd/MM/yyyy") & " - " & rx.DrugName, "BNF Code: " & rx.BNFCode, "Substitute Medication Prescription", Color.DarkGreen)
                            ScriptCriteria = True

                        Else
                            SVToolMain.addNode(ScriptNode, 0, rx.DateIssued.ToString("dd/MM/yyyy") & " - " & rx.DrugName, "Not recorded during the current quarter." & ControlChars.NewLine & "BNF Code: " & rx.BNFCode, "Substitute Medication", Color.DarkGray)

                        End If

                    Else
                        Exit For

                    End If

                Next

                If ScriptCriteria Then
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.Tick, "Substitute Medication", "Expand to list all substitute medication prescriptions recorded during the patients time on the register.", "Substitute Medication", Color.DarkGreen, ScriptNode)
                    PaymentCriteria = PaymentCriteria + 1
                    counts.Payment_Script.Incriment()
                Else
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.Cross, "Substitute Medication: not recorded within the required dates", "No substitute medication prescriptions were recorded during the current quarter" & ControlChars.NewLine & "Expand to list all substitute medication prescriptions recorded during the patients time on the register.", "Substitute Medication", Color.Red, ScriptNode)

                End If
            Else
                SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.Cross, "Substitute Medication: no prescriptions recorded", "No substitute medication prescriptions were recorded ever", "Substitute Medication", Color.Red)
            End If

            ' From here on, DoDMDateAudit and DoDMExistsAudit run with BestPractice set, so misses
            ' show icon 36 or 37 in grey rather than a red cross and never change PaymentCriteria.
            SVToolMain.addNode(PatientNode, 23, "Best Practice", "", "", Color.Blue)

            result = DoDMDateAudit(PList, PatientNode, Me.readcodes.GetWhere("drug intake"), AnnualStart, "Supervised Substitute Medication Intake", False, True, True)
            If result.pass Then counts.BP_SupMeth_Pass.Incriment()
            If result.ResultDate <> Nothing Then patient.DrugIntakeObserved = result.ResultDate

            result = DoDMDateAudit(PList, PatientNode, Me.readcodes.GetWhere("BBV"), AnnualStart, "BBV Discussion", False, True, True)
            If result.pass Then counts.BP_BBV.Incriment()
            If result.ResultDate <> Nothing Then patient.BBV_Discussion = result.ResultDate

            result = DoDMDateAudit(PList, PatientNode, Me.readcodes.GetWhere("contraception"), AnnualStart, "Contraception Discussion", False, True, True)
            If result.pass Then counts.BP_ContraCounselling.Incriment()
            If result.ResultDate <> Nothing Then patient.ContraceptionDiscussion = result.ResultDate

            result = DoDMDateAudit(PList, PatientNode, Me.readcodes.GetWhere("safe sex"), AnnualStart, "Safe Sex Discussion", False, True, True)
            If result.pass Then counts.BP_HeathEdSafeSex.Incriment()
            If result.ResultDate <> Nothing Then patient.SafeSexDiscussion = result.ResultDate

            'Hepatitis A Screening: Just need to look for Hep A status or referral to hepatology
            Dim AlreadyImmune As Boolean

            ' DoDMExistsAudit has no date window: the newest status or hepatology referral code of
            ' any date passes screening.
            result = Me.DoDMExistsAudit(PList, PatientNode, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep A status"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("hep referral")), "Hepatitis A Screening", True, True, True)
            AlreadyImmune = False

            If result.pass Then
                patient.HepA_Screening = result.ResultDate
                counts.BP_HepA_Screening.Incriment()
                ' Only the newest row's flag is read. If an immune code is followed by a newer
                ' test-done code (flag 1), the patient is not treated as immune and the
                ' immunisation check runs.
                If Me.readcodes.GetFlag(result.ReadCode) = 3 Then AlreadyImmune = True

            End If

            ' An immune patient counts as meeting the immunisation criterion with no immunisation
            ' recorded, and HepA_ImmRequired is left unset.
            If AlreadyImmune Then
                counts.BP_HepA_Immunisation.Incriment()
                SVToolMain.addNode(PatientNode, 35, "Hepatitis A Immune - Hepatitis A immunisation not required", "Hepatitis A immunisation is not required for patients who are recorded as hepatitis A immune.", "Hepatitis A Immunisation", Color.DarkGray)

            Else
                ' The newest single or combined hepatitis A immunisation code of any date passes.
                patient.HepA_ImmRequired = True

                'Hepatitis A Immunisation: look for either individual (65FA,FB) or combined (65MD,ME,MF) readcodes)
                Dim ImmResult As AuditResult = Me.DoDMExistsAudit(PList, PatientNode, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep A Imm"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep A+B Imm")), "Hepatitis A immunisation", True, True, True)
                If ImmResult.pass Then
                    counts.BP_HepA_Immunisation.Incriment()
                    patient.HepA_Immunisation = ImmResult.ResultDate
                End If
            End If

            ' Same pattern as hepatitis A but with the hepatitis B codes; the combined codes again
            ' satisfy the immunisation check.
            result = Me.DoDMExistsAudit(PList, PatientNode, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep B status"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("hep referral")), "Hepatitis B Screening", True, True, True)
            AlreadyImmune = False

            If result.pass Then
                patient.HepB_Screening = result.ResultDate
                counts.BP_HepB_Screening.Incriment()
                If Me.readcodes.GetFlag(result.ReadCode) = 3 Then AlreadyImmune = True

            End If

            If AlreadyImmune Then
                counts.BP_HepB_Immunisation.Incriment()
                SVToolMain.addNode(PatientNode, 35, "Hepatitis B Immune - Hepatitis B immunisation not required", "Hepatitis B immunisation is not required for patients who are recorded as hepatitis B immune.", "Hepatitis B Immunisation", Color.DarkGray)

            Else
                patient.HepB_ImmRequired = True

                Dim ImmResult As AuditResult = Me.DoDMExistsAudit(PList, PatientNode, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep B Imm"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep A+B Imm")), "Hepatitis B Immunisation", True, True, True)
                If ImmResult.pass Then
                    counts.BP_HepB_Immunisation.Incriment()
                    patient.HepB_Immunisation = ImmResult.ResultDate
                End If

            End If

            ' Hepatitis C and HIV screening have no immunity step. In each, a hepatology referral
            ' code also satisfies the criterion, as in the hepatitis A and B screening queries.
            result = Me.DoDMExistsAudit(PList, PatientNode, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep C Screening"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("hep referral")), "Hepatitis C Screening", True, True, True)
            If result.pass Then
                patient.HepC_Screening = result.ResultDate
                counts.BP_HepC_Screening.Incriment()
            End If

            result = Me.DoDMExistsAudit(PList, PatientNode, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("HIV screening"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("hep referral")), "HIV Screening", True, True, True)
            If result.pass Then
                counts.BP_HIV_Screening.Incriment()
                patient.HIV_Screening = result.ResultDate
            End If

            'Look for Toxiology readcode
            result = DoDMDateAudit(PList, PatientNode, Me.readcodes.GetWhere("Toxicology"), SixMonthStart, "Toxicology Screening Test", False, True, True)

            ' Toxicology uses the shorter window from SixMonthStart, so a test on 15/03 against a
            ' SixMonthStart of 01/04 is shown as out of date.
            If result.pass Then counts.BP_Toxicology.Incriment()
            If result.ResultDate <> Nothing Then patient.Toxicology = result.ResultDate

            ' UseReadCodeDesc puts the status description into the node text, and the newest
            ' description is stored as LastInjectingStatus even when it is out of date.
            result = DoDMDateAudit(PList, PatientNode, Me.readcodes.GetWhere("Injecting Status"), AnnualStart, "Injecting Status", True, True, True)

            If result.pass Then counts.BP_InjectingStatus.Incriment()
            If result.ResultDate <> Nothing Then
                patient.InjectingStatus = result.ResultDate
                patient.LastInjectingStatus = readcodes.GetDescription(result.ReadCode)
            End If

            'Look for christo
            result = DoDMDateAudit(PList, PatientNode, Me.readcodes.GetWhere("Christo"), AnnualStart, "Christo Inventory", False, True, True)

            If result.pass Then counts.BP_Christo.Incriment()
            If result.ResultDate <> Nothing Then
                patient.Christo = result.ResultDate
                ' A return of -1 from GetIntegerValue is taken as no usable score and leaves
                ' ChristoScore unset.
                Dim s As Integer = GetIntegerValue(result.value)
                If s <> -1 Then patient.ChristoScore = s

            End If

            'Child Contact
            DMC = PList.Select(Me.readcodes.GetWhere("Child contact"), "StartDate DESC")
            ' The newest code whose text mentions both contact and child decides the result and
            ' ends the loop; codes without that text are passed over. Flag 1 records regular
            ' contact and any other flag no regular contact. Either answer counts toward best
            ' practice when dated on or after AnnualStart, and an older one is shown as out of
            ' date.
            Dim childContact As Boolean = False

            For Each rc As EScroSVNew.RCData.ReadcodesRow In DMC
                Dim ChildContactFlag As Integer = Me.readcodes.GetFlag(rc.Readcode)
                If ChildContactFlag = 1 Then
                    'Positive flag expect contact with children
                    If rc.Value.ToLower.Contains("contact") And rc.Value.ToLower.Contains("child") Then
                        Dim imgIdx As SVToolMain.TreeIcon
                        Dim NodeText As String

                        If rc.StartDate.Date >= AnnualStart Then
                            imgIdx = 35
                            counts.BP_ChildrenContact.Incriment()
                            NodeText = "Read code: " & rc.Readcode

                        Else
                            imgIdx = 36
                            NodeText = "Out of date" & ControlChars.NewLine & "Should be recorded since " & AnnualStart.ToString("dd/MM/yyyy") & ControlChars.NewLine & "Last recorded on " & rc.StartDate.ToString("dd/MM/yyyy") & ControlChars.NewLine & "Read code: " & rc.Readcode
                        End If

                        SVToolMain.addNode(PatientNode, imgIdx, rc.StartDate.ToString("dd/MM/yyyy") & " - Child contact: in regular contact", NodeText, "Child Contact", Color.DarkGray)

                        childContact = True

                        patient.ChildContactDate = rc.StartDate
                        patient.ChildContact = True

                        Exit For
                    End If

                Else
                    If rc.Value.ToLower.Contains("contact") And rc.Value.ToLower.Contains("child") Then
                        Dim iMgidx As SVToolMain.TreeIcon
                        Dim NodeText As String

                        If rc.StartDate.Date >= AnnualStart Then
                            iMgidx = 35
                            counts.BP_ChildrenContact.Incriment()
                            NodeText = "Read code: " & rc.Readcode

                        Else
                            iMgidx = 36
                            NodeText = "Out of date" & ControlChars.NewLine & "Should be recorded since " & AnnualStart.ToString("dd/MM/yyyy") & ControlChars.NewLine & "Read code: " & rc.Readcode
                        End If

                        SVToolMain.addNode(PatientNode, iMgidx, rc.StartDate.ToString("dd/MM/yyyy") & " - Child contact: not in regular contact", NodeText, "Child Contact", Color.DarkGray)

                        childContact = True

                        patient.ChildContactDate = rc.StartDate
                        patient.ChildContact = False

                        Exit For
                    End If
                End If
            Next

            ' Reached when no code had the required text, including when the patient has no child
            ' contact codes at all.
            If Not childContact Then
                SVToolMain.addNode(PatientNode, 37, "Child contact: never recorded", "Never recorded", "Child Contact", Color.DarkGray)
            End If

            'EmploymentStatus
            result = DoDMDateAudit(PList, PatientNode, Me.readcodes.GetWhere("employment status"), AnnualStart, "Employment Status", True, True, True)

            If result.pass Then counts.BP_EmploymentStatus.Incriment()
            ' ResultDate is set whenever any code exists up to AuditEnd, so an out-of-date status
            ' is still stored; only a patient with none gets Unknown.
            If result.ResultDate <> Nothing Then
                patient.EmploymentStatus = readcodes.GetDescription(result.ReadCode)
                patient.EmploymentStatusDate = result.ResultDate

            Else
                patient.EmploymentStatus = "Unknown"

            End If

            ' Passing needs all four payment criteria. The claim uses the episode start held on
            ' the row and the fixed Payment, while a failing patient is instead opened to a force
            ' claim through pInfo.
            If PaymentCriteria >= 4 Then
                counts.pass.Incriment()
                PatientNode.ImageIndex = SVToolMain.TreeIcon.Tick
                PatientNode.SelectedImageIndex = SVToolMain.TreeIcon.Tick
                patient.Pass = True
                AddClaim(patient, patient.StartDate, "", Payment, 0, 0)
            Else
                counts.fail.Incriment()
                pInfo.AllowForceClaim = True
                PatientNode.ImageIndex = SVToolMain.TreeIcon.Cross
                PatientNode.SelectedImageIndex = SVToolMain.TreeIcon.Cross
                patient.Pass = False
            End If

            patient.Points = CShort(PaymentCriteria)

            'store node
            patient.NodeID = CShort(nodes.addNode(PatientNode))

        Else
            ' Excluded patients are not given a NodeID here; they appear only through the Excluded
            ' group, since GroupByPass and GroupByAtoZ select Included rows only.
            Me.Excluded.Nodes.Add(PatientNode)

        End If

        Return patient.Included
    End Function

#End Region


#Region " Output "

    ''' <summary>
    ''' Each criterion's failure figure is Patients minus its passes, which holds because every
    ''' counter is incremented only for included patients. The money lines multiply Payment by the
    ''' pass and fail counts, so 10 passes and 4 fails give 875 available and 350 unearned. The
    ''' final call stores the pass count and claim value in the shared dataset.
    ''' </summary>
    Protected Overrides Sub CompleteAudit()
        output.AddSummary("Number of eligible patients *", counts.Patients.Value, "This is the number of patients who were participating in the LES during the current quarter")
        output.AddSummary("Number of patients who qualify for payment", counts.pass.Value)
        output.AddSummary("Number of patients who do not qualify for payment", counts.fail.Value, True)
        output.AddSummary("Number of eligible patients not registered at the practice", counts.UnregisteredPatients.Value)
        output.AddSummary("Number of patients on the register at the end of the audit period *", counts.OnRegister.Value, "This is the number of eligible patients  minus the number" & ControlChars.NewLine & "who completed the enhanced service during the current quarter")
        output.AddSummary("Number of patients who completed the enhanced service this quarter", counts.Completed)

        output.AddCriteria("Payment Requirements")
        output.AddCriteria("SMR", counts.Payment_SMR.Value, counts.Patients.Value - counts.Payment_SMR.Value)
        output.AddCriteria("Clinic Attendance", counts.Payment_Attendance.Value, counts.Patients.Value - counts.Payment_Attendance.Value)
        output.AddCriteria("Management Plan", counts.Payment_Management.Value, counts.Patients.Value - counts.Payment_Management.Value)
        output.AddCriteria("Subs. Medication Prescribing", counts.Payment_Script.Value, counts.Patients.Value - counts.Payment_Script.Value, "Substitute Medication Prescribing")

        output.AddCriteria("Best Practice")
        output.AddCriteria("Toxicology Screening", counts.BP_Toxicology.Value, counts.Patients.Value - counts.BP_Toxicology.Value)
        output.AddCriteria("Sup. Sub. Medication Intake", counts.BP_SupMeth_Pass.Value, counts.Patients.Value - counts.BP_SupMeth_Pass.Value, "Supervised Substitute Medication Intake")
        output.AddCriteria("BBV Discussion", counts.BP_BBV.Value, counts.Patients.Value - counts.BP_BBV.Value)
        output.AddCriteria("Contraception Discussion", counts.BP_ContraCounselling.Value, counts.Patients.Value - counts.BP_ContraCounselling.Value)
        output.AddCriteria("Safe Sex Discussion", counts.BP_HeathEdSafeSex.Value, counts.Patients.Value - counts.BP_HeathEdSafeSex.Value)
        output.AddCriteria("Hep. A Screening", counts.BP_HepA_Screening.Value, counts.Patients.Value - counts.BP_HepA_Screening.Value)
        output.AddCriteria("Hep. A Immunisations", counts.BP_HepA_Immunisation.Value, counts.Patients.Value - counts.BP_HepA_Immunisation.Value)
        output.AddCriteria("Hep. B Screening", counts.BP_HepB_Screening.Value, counts.Patients.Value - counts.BP_HepB_Screening.Value)
        output.AddCriteria("Hep. B Immunisations", counts.BP_HepB_Immunisation.Value, counts.Patients.Value - counts.BP_HepB_Immunisation.Value)
        output.AddCriteria("Hep. C Screening", counts.BP_HepC_Screening.Value, counts.Patients.Value - counts.BP_HepC_Screening.Value)
        output.AddCriteria("HIV Screening", counts.BP_HIV_Screening.Value, counts.Patients.Value - counts.BP_HIV_Screening.Value)
        output.AddCriteria("Injecting Status", counts.BP_InjectingStatus.Value, counts.Patients.Value - counts.BP_InjectingStatus.Value)
        output.AddCriteria("Christo Inventory", counts.BP_Christo.Value, counts.Patients.Value - counts.BP_Christo.Value)
        output.AddCriteria("Dependent Children", counts.BP_ChildrenContact.Value, counts.Patients.Value - counts.BP_ChildrenContact.Value)
        output.AddCriteria("Employment Status", counts.BP_EmploymentStatus.Value, counts.Patients.Value - counts.BP_EmploymentStatus.Value)

        output.AddMoney("Payment currently available for " & QuarterStart.ToString("MMM yy") & " - " & QuarterEnd.ToString("MMM yy"), Payment * counts.pass.Value)
        output.AddMoney("Maximum possible additional unearned income", Payment * counts.fail.Value, True)

        output.AddIcon("Patients and Payment Criteria")
        output.AddIcon(SVToolMain.TreeIcon.Tick, "Pass")
        output.AddIcon(SVToolMain.TreeIcon.Cross, "Fail")

        output.AddIcon("Best Practice Criteria")
        ' Icons 35 to 37 are the best practice states set by DoDMDateAudit, DoDMExistsAudit and
        ' the child contact check.
        output.AddIcon(35, "Up to date")
        output.AddIcon(36, "Out of date")
        output.AddIcon(37, "Never recorded")

        'store payment in dataset
        SVToolMain.AddToFinancial(_MainDataSet, ServiceName, counts.pass.Value, BudgetValue, counts.pass.Value * Payment)
    End Sub


#End Region

#Region " Debug "

    ''' <summary>
    ''' Rebuilds the trail for one patient, criterion by criterion, without touching the tree or the
    ''' counts. It reads the start and removal data stored by AuditPatient, so it reflects the last
    ''' audit run, and it lists every code with a note on the one that passed. Only enabled rows are
    ''' traced, and the criteria only for included ones; the base DebugPatient runs afterwards in
    ''' every case.
    ''' </summary>
    Public Overrides Sub DebugPatient(ByVal PatientKey As String)

        Dim RowPatient As DataRow() = _AuditTable.Select("Patientkey = '" & PatientKey & "'")

        If RowPatient.Length > 0 Then

            Dim PList As DataTable = GetPatientsReadcodes(PatientKey)

            For Each row In RowPatient
                Dim patient As AuditData.GPPS_PatientsRow = CType(row, AuditData.GPPS_PatientsRow)
                If patient.Enabled = True Then
                    Dim StopDate As Date = Nothing
                    Dim ExitCode As String = ""

                    If Not patient.IsRemovalDateNull Then StopDate = patient.RemovalDate
                    If Not patient.IsRemovalReadCodeNull Then ExitCode = patient.RemovalReadCode
                    Dim pd As ServiceDebug.DebugPatient = e_PatientDebug.addPatient(PatientKey, patient.StartDate, patient.Readcode, StopDate, ExitCode)

                    Dim dc As ServiceDebug.debugCriteria = pd.newCriteria("Enhanced Service Start/Stop")

                    dc.passed = True

                    Dim RCList() As DataRow = PList.Select(Me.readcodes.GetWhere("enhanced service"), "StartDate DESC, ReadCode")

                    If RCList.Length > 0 Then
                        For Each rc As EScroSVNew.RCData.ReadcodesRow In RCList
                            Dim extension As String = ""
                            ' Labels each start or stop code. Flag 1 is a start; a stop dated
                            ' after the episode start but before QuarterStart is marked as ending
                            ' before the audited quarter; any other stop is shown as completed.
                            If Me.readcodes.GetFlag(rc.Readcode) = 1 Then
                                extension = "Enhanced service commenced/extended"

                            ElseIf rc.StartDate.Date < QuarterStart And rc.StartDate.Date > patient.StartDate Then
                                extension = "Enhanced service complete before quarter being audited"

                            Else
                                extension = "Enhanced service completed"

                            End If

                            dc.addEvent(rc.Readcode, rc.StartDate, , rc.Source, extension)

                        Next

                    End If

                    If patient.Included Then

                        DebugDMDate(PList, pd, Me.readcodes.GetWhere("SMR"), AnnualStart, "Payment criteria 1: SMR")

                        dc = pd.newCriteria("Payment criteria 2: Substance Misuse Clinic Attendance", Me.readcodes.GetWhere("clinic attendance", 1))

                        ' Only flag 1 attendance codes are traced, and any one from QuarterStart
                        ' to AuditEnd marks the criterion passed; unlike the tree, no episode or
                        ' history window limits the listing.
                        RCList = PList.Select(Me.readcodes.GetWhere("clinic attendance", 1), "StartDate DESC, ReadCode")

                        For Each rc As EScroSVNew.RCData.ReadcodesRow In RCList
                            Dim extension As String = ""

                            If rc.StartDate.Date >= QuarterStart And rc.StartDate.Date <= SVToolMain.AuditEnd Then
                                extension = "Passed: Seen in substance misuse clinic during current quarter"
                                dc.passed = True
                            End If

                            dc.addEvent(rc.Readcode, rc.StartDate, , rc.Source, extension)

                        Next

                        dc = pd.newCriteria("Payment criteria 3: Management Plan", Me.readcodes.GetWhere("management"))

                        ' Every management code is listed whatever its flag, and any one from
                        ' QuarterStart to AuditEnd marks the criterion passed.
                        RCList = PList.Select(Me.readcodes.GetWhere("management"), "StartDate DESC")

                        For Each rc As EScroSVNew.RCData.ReadcodesRow In RCList
                            Dim extension As String = ""

                            If rc.StartDate.Date >= QuarterStart And rc.StartDate.Date <= SVToolMain.AuditEnd Then
                                extension = "Passed: management plan agreed/reviewed during current quarter"
                                dc.passed = True
                            End If

                            dc.addEvent(rc.Readcode, rc.StartDate, , rc.Source, extension)
                        Next

                        'payment criteria 4 is scripts; local criteria in form (3D and 4C on print sample
                        dc = pd.newCriteria("Payment criteria 4: Substitute Medication", Me.Scripts.ScriptQuery)

                        ' Scripts are listed by BNF code with the drug name, and any issued from
                        ' QuarterStart to AuditEnd marks the criterion passed.
                        Dim scrip() As EScroSVNew.RCData.ScriptsRow = GetPatientsScripts(patient.PatientKey).Select(Me.Scripts.ScriptQuery, "DateIssued DESC")

                        For Each rx As EScroSVNew.RCData.ScriptsRow In scrip
                            Dim extension As String = ""
                            If rx.DateIssued.Date >= QuarterStart And rx.DateIssued.Date <= SVToolMain.AuditEnd Then
                                extension = "Passed: Script recorded in current quarter"
                                dc.passed = True

                            End If
                            dc.addEvent(rx.BNFCode, rx.DateIssued, rx.DrugName, "Scripts", extension)
                        Next

                        DebugDMDate(PList, pd, Me.readcodes.GetWhere("Toxicology"), SixMonthStart, "Best Practice 1: Toxicology Screening Test")
                        DebugDMDate(PList, pd, Me.readcodes.GetWhere("Injecting Status"), AnnualStart, "Best Practice 2: Injecting status")
                        DebugDMDate(PList, pd, Me.readcodes.GetWhere("drug intake"), AnnualStart, "Best practice 3: Supervised Substitute Medication Intake")
                        DebugDMDate(PList, pd, Me.readcodes.GetWhere("BBV"), AnnualStart, "Best practice 4: BBV discussion")
                        DebugDMDate(PList, pd, Me.readcodes.GetWhere("contraception"), AnnualStart, "Best Practice 5: Contraception discussion")
                        DebugDMDate(PList, pd, Me.readcodes.GetWhere("safe sex"), AnnualStart, "Best Practice 6: Safe sex discussion")

                        ' The immunity check follows AuditPatient: a flag 3 on the newest status
                        ' or referral row skips the immunisation trace.
                        Dim result As AuditResult = Me.DebugDMExists(PList, pd, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep A status"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("hep referral")), "Best Practice 7: Hepatitis A screening")

                        Dim AlreadyImmune As Boolean = False
                        If result.pass Then
                            If Me.readcodes.GetFlag(result.ReadCode) = 3 Then AlreadyImmune = True
                        End If

                        If Not AlreadyImmune Then
                            Me.DebugDMExists(PList, pd, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep A Imm"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep A+B Imm")), "Best Practice 7b: Hepatitis A immunisation")
                        End If

                        result = Me.DebugDMExists(PList, pd, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep B status"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("hep referral")), "Best Practice 8: Hepatitis B screening")

                        AlreadyImmune = False
                        If result.pass Then
                            If Me.readcodes.GetFlag(result.ReadCode) = 3 Then AlreadyImmune = True
                        End If

                        If Not AlreadyImmune Then
                            Me.DebugDMExists(PList, pd, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep B Imm"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep A+B Imm")), "Best Practice 8b: Hepatitis B immunisation")
                        End If

                        result = Me.DebugDMExists(PList, pd, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("Hep C Screening"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("hep referral")), "Best Practice 9: Hepatitis C screening")

                        Me.DebugDMExists(PList, pd, Me.readcodes.GetWhere(New EScroSVNew.readCodeList.ReadCodeQueryParameter("HIV screening"), New EScroSVNew.readCodeList.ReadCodeQueryParameter("hep referral")), "Best Practice 10: HIV screening")

                        DebugDMDate(PList, pd, Me.readcodes.GetWhere("Christo"), AnnualStart, "Best Practice 11: Christo Inventory")

                        dc = pd.newCriteria("Best Practice 12: Child Contact", Me.readcodes.GetWhere("Child contact"))

                        RCList = PList.Select(Me.readcodes.GetWhere("Child contact"), "StartDate DESC")

                        ' Every child contact code is listed, and codes without both words are
                        ' labelled invalid. Unlike the tree audit, which stops at the newest code
                        ' with the right text, any such code on or after AnnualStart marks the
                        ' criterion passed here.
                        For Each rc As EScroSVNew.RCData.ReadcodesRow In RCList
                            Dim extension As String = ""
                            Dim ChildContactFlag As Integer = Me.readcodes.GetFlag(rc.Readcode)
                            If ChildContactFlag = 1 Then
                                'Positive flag expect contact with children
                                If rc.Value.ToLower.Contains("contact") And rc.Value.ToLower.Contains("child") Then
                                    If rc.StartDate.Date >= AnnualStart Then
                                        extension = "Passed: in regular contact with children"
                                        dc.passed = True
                                    Else
                                        extension = "In regular contact with children"
                                    End If

                                Else
                                    extension = "invalid text entry"

                                End If
                            Else
                                If rc.Value.ToLower.Contains("contact") And rc.Value.ToLower.Contains("child") Then
                                    If rc.StartDate.Date >= AnnualStart Then
                                        extension = "Passed: not in regular contact with children"
                                        dc.passed = True

                                    Else
                                        extension = "Not in regular contact with children"
                                    End If
                                Else
                                    extension = "invalid text entry"
                                End If
                            End If

                            dc.addEvent(rc.Readcode, rc.StartDate, rc.Value, rc.Source, extension)
                        Next

                        'EmploymentStatus
                        DebugDMDate(PList, pd, Me.readcodes.GetWhere("employment status"), AnnualStart, "Best Practice 13: Employment Status")
                    End If
                End If
            Next
        End If

        MyBase.DebugPatient(PatientKey)

    End Sub

#End Region

#Region " Local Nodes "

    ''' <summary>
    ''' Builds the tree in the chosen layout, then appends the Excluded group when it holds
    ''' patients.
    ''' </summary>
    Protected Overrides Sub LocalNodes()
        If radioBtnByPass.Checked Then
            GroupByPass()
        Else
            GroupByAtoZ()
        End If

        If Me.Excluded.Nodes.Count > 0 Then
            Me.Excluded.Collapse()
            Me.AddTreeNode(Me.Excluded)
        End If
    End Sub

    ''' <summary>
    ''' Files the stored patient nodes under Passed and Failed headers according to the Pass column.
    ''' Header totals come from the counts rather than the rows, and each header is added only if it
    ''' has children.
    ''' </summary>
    Private Sub GroupByPass()
        Dim PassNode As New TreeNode("Passed (" & counts.pass.Value & ")")
        PassNode.ImageIndex = SVToolMain.TreeIcon.Tick
        PassNode.SelectedImageIndex = SVToolMain.TreeIcon.Tick

        Dim FailNode As New TreeNode("Failed (" & counts.fail.Value & ")")
        FailNode.ImageIndex = SVToolMain.TreeIcon.Cross
        FailNode.SelectedImageIndex = SVToolMain.TreeIcon.Cross

        Dim patients() As DataRow = _AuditTable.Select("Included = True AND Enabled = True", "Surname, Forename, DateOfBirth")

        'run thru entire table
        For Each patient As DataRow In patients

            If CBool(patient("Included")) Then
                Dim pNode As TreeNode = nodes.getNode(CInt(patient("NodeID")))
                pNode.Collapse()

                If CBool(patient("Pass")) Then
                    PassNode.Nodes.Add(pNode)
                Else
                    FailNode.Nodes.Add(pNode)
                End If
            End If
        Next

        If PassNode.Nodes.Count > 0 Then Me.AddTreeNode(PassNode)
        If FailNode.Nodes.Count > 0 Then Me.AddTreeNode(FailNode)

    End Sub

    ''' <summary>
    ''' Lists all included, enabled patients in surname, forename and birth date order under one
    ''' expanded header whose total is pass plus fail.
    ''' </summary>
    Private Sub GroupByAtoZ()
        Dim treeAtoZ As New TreeNode("Complete List (" & counts.pass.Value + counts.fail.Value & ")")

        Dim patients() As DataRow = _AuditTable.Select("Included = True AND Enabled = True", "Surname, Forename, DateOfBirth")

        'run thru entire table
        For Each patient As DataRow In patients

            Dim pNode As TreeNode = nodes.getNode(CInt(patient("NodeID")))
            pNode.Collapse()

            treeAtoZ.Nodes.Add(pNode)
        Next

        treeAtoZ.Expand()

        If treeAtoZ.Nodes.Count > 0 Then Me.AddTreeNode(treeAtoZ)

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when this button is unchecked, so the test limits the rebuild to
    ''' switching into pass/fail grouping. The full-list button uses Click instead, so each switch
    ''' of layout rebuilds the tree once.
    ''' </summary>
    Private Sub radioBtnByPass_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnByPass.CheckedChanged
        If radioBtnByPass.Checked Then createNodes()
    End Sub

    Private Sub radioBtnFullList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnFullList.Click
        If radioBtnFullList.Checked Then createNodes()
    End Sub

#End Region

#Region " Extended Audit Options "

    ''' <summary>
    ''' Passes when the query matches any code of any date, taking the newest row (ties ordered by
    ''' code) as the result, and fails with FailReason "Never recorded" otherwise. Best practice
    ''' uses icons 35 and 37 in grey; otherwise the node is a green tick or a red cross. A node is
    ''' added under pNode on a pass, or on a miss when AddNodeOnFail is set, and returned as
    ''' ResultNode.
    ''' </summary>
    Private Function DoDMExistsAudit(ByVal RCtable As DataTable, ByVal pNode As TreeNode, ByVal query As String, ByVal subject As String, ByVal UseReadCodeDesc As Boolean, ByVal AddNodeOnFail As Boolean, Optional ByVal BestPractice As Boolean = False) As AuditResult
        Dim Result As New AuditResult

        Dim rows() As DataRow = RCtable.Select(query, "StartDate DESC, ReadCode")

        ' Nothing gives 0 for an Integer here; one of the two branches below always overwrites it.
        Dim ImgIdx As Integer = Nothing
        Dim NodeText As String = ""
        Dim ToolTip As String = ""
        Dim nodeForeColor As Color = Color.DarkGray

        If rows.Length > 0 Then
            Result.ResultDate = CDate(rows(0)("StartDate")).Date
            Result.ReadCode = CStr(rows(0)("ReadCode"))
            Result.value = CStr(rows(0)("Value"))
            Result.pass = True

            If BestPractice Then
                ImgIdx = 35
            Else
                ImgIdx = SVToolMain.TreeIcon.Tick
                nodeForeColor = Color.DarkGreen
            End If

            If UseReadCodeDesc Then
                NodeText = Result.ResultDateString & " - " & subject & ": " & readcodes.GetDescription(Result.ReadCode)
            Else
                NodeText = Result.ResultDateString & " - " & subject
            End If

            ToolTip = "Read code: " & Result.ReadCode
        Else

            If BestPractice Then
                ImgIdx = 37
            Else
                ImgIdx = SVToolMain.TreeIcon.Cross
                nodeForeColor = Color.Red
            End If

            NodeText = subject & " not recorded"
            ToolTip = "Never recorded"

            Result.FailReason = "Never recorded"
        End If

        If Not pNode Is Nothing Then
            If (Result.pass = True) _
                    OrElse (Result.pass = False AndAlso AddNodeOnFail = True) Then
                Result.ResultNode = SVToolMain.addNode(pNode, ImgIdx, NodeText, ToolTip, subject, nodeForeColor, Nothing)
            End If
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Debug counterpart of DoDMExistsAudit: the newest row of any date passes and fills the
    ''' result, and every row is listed in the trail. IncludeExtension adds each row's recorded
    ''' value to its event.
    ''' </summary>
    Private Function DebugDMExists(ByVal RCtable As DataTable, ByVal p As ServiceDebug.DebugPatient, ByVal query As String, ByVal criteria As String, Optional ByVal IncludeExtension As Boolean = False) As AuditResult
        Dim Result As New AuditResult
        Dim dc As ServiceDebug.debugCriteria
        dc = p.newCriteria(criteria, query)

        Dim rows() As DataRow = RCtable.Select(query, "StartDate DESC")

        For Each row In rows
            Dim entryDate As Date = CDate(row("StartDate")).Date
            Dim extension As String = ""
            If Not dc.passed Then
                Result.pass = True
                Result.ReadCode = CStr(row("ReadCode"))
                Result.ResultDate = entryDate
                Result.value = CStr(row("Value"))
                extension = "Pass: most recent entry"
                dc.passed = True
            End If

            If IncludeExtension Then
                dc.addEvent(CStr(row("ReadCode")), entryDate, CStr(row("Value")), CStr(row("Source")), extension)
            Else
                dc.addEvent(CStr(row("ReadCode")), entryDate, , CStr(row("Source")), extension)
            End If

        Next

        Return Result
    End Function

    ''' <summary>
    ''' Takes the newest matching code on or before AuditEnd and passes if it is on or after
    ''' SearchDate. ResultDate, ReadCode and value are filled whenever a code exists, so callers
    ''' store dates even on failure. Example: with a SearchDate of 01/10 and a newest code on 20/09,
    ''' pass stays False and FailReason names both dates, shown as icon 36 for best practice or as a
    ''' red cross otherwise.
    ''' </summary>
    Private Function DoDMDateAudit(ByVal RCtable As DataTable, ByVal pNode As TreeNode, ByVal query As String, ByVal SearchDate As DateTime, ByVal subject As String, ByVal UseReadCodeDesc As Boolean, ByVal AddNodeOnFail As Boolean, Optional ByVal BestPractice As Boolean = False) As AuditResult
        Dim Result As New AuditResult

        ' Entries dated after AuditEnd are left out, as for attendance and management.
        Dim rows() As DataRow = RCtable.Select(query, "StartDate DESC").Where(Function(r) CDate(r("StartDate")).Date <= SVToolMain.AuditEnd).ToArray

        ' The Tick default is replaced in every branch below.
        Dim ImgIdx As SVToolMain.TreeIcon = SVToolMain.TreeIcon.Tick
        Dim nodeForeColor As Color = Color.DarkGray
        Dim NodeText As String = ""
        Dim ToolTip As String = ""

        If rows.Length > 0 Then
            Result.ResultDate = CDate(rows(0)("StartDate")).Date
            Result.ReadCode = CStr(rows(0)("ReadCode"))
            Result.value = CStr(rows(0)("Value"))
            If Result.ResultDate >= SearchDate Then
                If BestPractice Then
                    ImgIdx = 35
                Else
                    ImgIdx = SVToolMain.TreeIcon.Tick
                    nodeForeColor = Color.DarkGreen
                End If

                If UseReadCodeDesc Then
                    NodeText = Result.ResultDateString & " - " & subject & ": " & readcodes.GetDescription(Result.ReadCode)
                Else
                    NodeText = Result.ResultDateString & " - " & subject
                End If

                ToolTip = "Read code: " & Result.ReadCode

                Result.pass = True
            Else
                If BestPractice Then
                    If UseReadCodeDesc Then
                        NodeText = Result.ResultDateString & " - " & subject & ": " & readcodes.GetDescription(Result.ReadCode)
                    Else
                        NodeText = Result.ResultDateString & " - " & subject
                    End If

                    ImgIdx = 36
                    ToolTip = "Out of date" & ControlChars.NewLine & "Should be recorded since " & SearchDate.ToString("dd/MM/yyyy") & ControlChars.NewLine & "Read code: " & Result.ReadCode
                Else
                    NodeText = subject & " recorded out with the required dates"
                    nodeForeColor = Color.Red
                    ImgIdx = SVToolMain.TreeIcon.Cross
                    ToolTip = "Out of date" & ControlChars.NewLine & "Must be recorded since " & SearchDate.ToString("dd/MM/yyyy") & ControlChars.NewLine & "Last recorded on " & Result.ResultDateString & " (Read code: " & Result.ReadCode & ")"
                End If
                Result.FailReason = "Out of date. Not recorded since " & SearchDate.ToString("dd/MM/yyyy") & ". Last recorded on " & Result.ResultDateString
            End If

        Else
            If BestPractice Then
                ImgIdx = 37
                Result.FailReason = "Never recorded, should be recorded at least once since " & SearchDate.ToString("dd/MM/yyyy")
                ToolTip = "Never recorded" & ControlChars.NewLine & "Should be recorded at least once since " & SearchDate.ToString("dd/MM/yyyy")
            Else
                ImgIdx = SVToolMain.TreeIcon.Cross
                nodeForeColor = Color.Red
                Result.FailReason = "Never recorded, must be recorded at least once since " & SearchDate.ToString("dd/MM/yyyy")
                ToolTip = "Never recorded" & ControlChars.NewLine & "Must be recorded at least once since " & SearchDate.ToString("dd/MM/yyyy")
            End If

            NodeText = subject & " not recorded"
        End If

        If Not pNode Is Nothing Then
            If (Result.pass = True) _
                    OrElse (Result.pass = False AndAlso AddNodeOnFail = True) Then
                Result.ResultNode = SVToolMain.addNode(pNode, ImgIdx, NodeText, ToolTip, subject, nodeForeColor, Nothing)
            End If
        End If

        Return Result
    End Function

    ''' <summary>
    ''' This lists every matching code up to AuditEnd in the debug trail. The criterion passes if
    ''' any row is on or after SearchDate. Rows come newest first, so if the newest fails, no older
    ''' row can pass. The result fields and the Passed/Failed label come from the newest row only.
    ''' </summary>
    Private Function DebugDMDate(ByVal RCtable As DataTable, ByVal p As ServiceDebug.DebugPatient, ByVal query As String, ByVal SearchDate As DateTime, ByVal criteria As String, Optional ByVal IncludeExtension As Boolean = False) As AuditResult
        Dim Result As New AuditResult
        Dim dc As ServiceDebug.debugCriteria
        dc = p.newCriteria(criteria, query)

        Dim rows() As DataRow = RCtable.Select(query, "StartDate DESC").Where(Function(r) CDate(r("StartDate")).Date <= SVToolMain.AuditEnd).ToArray

        Dim NodeExists As Boolean = False


        For Each row In rows
            Dim entryDate As Date = CDate(row("StartDate")).Date
            Dim extension As String = ""

            ' NodeExists marks that the newest row has been labelled; later rows get an empty
            ' extension, while any of them on or after SearchDate still sets dc.passed.
            If entryDate >= SearchDate Then
                dc.passed = True
                If NodeExists = False Then
                    Result.pass = True
                    Result.ReadCode = CStr(row("ReadCode"))
                    Result.ResultDate = entryDate
                    Result.value = CStr(row("Value"))
                    extension = "Passed"
                    NodeExists = True
                End If
            Else
                If NodeExists = False Then
                    Result.ReadCode = CStr(row("ReadCode"))
                    Result.ResultDate = entryDate
                    Result.value = CStr(row("Value"))
                    NodeExists = True
                    extension = "Failed: required after " & SearchDate.ToString("dd/MM/yyyy")
                End If
            End If

            If IncludeExtension Then
                dc.addEvent(CStr(row("ReadCode")), entryDate, CStr(row("Value")), CStr(row("Source")), extension)
            Else
                dc.addEvent(CStr(row("ReadCode")), entryDate, , CStr(row("Source")), extension)
            End If
        Next

        Return Result
    End Function

#End Region

#Region " Reset "

    ''' <summary>
    ''' A fresh Excluded node keeps patients excluded in an earlier run out of the next tree; the
    ''' window dates are set again by the next FillPatients.
    ''' </summary>
    Public Overrides Sub ResetService()
        MyBase.ResetService()
        Excluded = New TreeNode
    End Sub

#End Region


    ''' <summary>
    ''' Shows the payment report bound to the whole _AuditTable. Its parameters are looked up by
    ''' name in the report and take the window dates from the last FillPatients together with the
    ''' fixed Payment.
    ''' </summary>
    Private Sub PaymentReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPayment.Click, MenuPayment.Click

        Dim cryRpt As New fv_GPPS_Payment

        Dim report As New EScroSVNew.Reports("GP Prescribing Service Payment and Audit Report", cryRpt)

        cryRpt.SetDataSource(Me._AuditTable)

        'add parameters
        cryRpt.ParameterFields("AnnualStart").CurrentValues.AddValue(Me.AnnualStart)
        cryRpt.ParameterFields("SixMonthStart").CurrentValues.AddValue(Me.SixMonthStart)
        cryRpt.ParameterFields("QuarterStart").CurrentValues.AddValue(Me.QuarterStart)
        cryRpt.ParameterFields("QuarterEnd").CurrentValues.AddValue(Me.QuarterEnd)
        cryRpt.ParameterFields("Payment").CurrentValues.AddValue(Payment)
        cryRpt.ParameterFields("AuditEnd").CurrentValues.AddValue(SVToolMain.AuditEnd)
        cryRpt.ParameterFields("PracticeName").CurrentValues.AddValue(SVToolMain.PracticeName)
        cryRpt.ParameterFields("PracticeCode").CurrentValues.AddValue(SVToolMain.PracticeCode)

        report.Show()
    End Sub

    ''' <summary>
    ''' The register report takes only the audit end and the practice details, not the window dates.
    ''' </summary>
    Private Sub RegisterReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegister.Click, MenuRegister.Click
        Dim cryRpt As New fv_GPPS_Register

        Dim report As New EScroSVNew.Reports("GP Prescribing Service Register Report", cryRpt)

        cryRpt.SetDataSource(Me._AuditTable)

        'add parameters
        cryRpt.ParameterFields("AuditEnd").CurrentValues.AddValue(SVToolMain.AuditEnd)
        cryRpt.ParameterFields("PracticeName").CurrentValues.AddValue(SVToolMain.PracticeName)
        cryRpt.ParameterFields("PracticeCode").CurrentValues.AddValue(SVToolMain.PracticeCode)

        report.Show()
    End Sub

#Region "Summary"

    ''' <summary>
    ''' Plain-text version of the CompleteAudit figures, plus the split between successful and
    ''' non-compliance completions; it reads the live counts, so it reflects the latest audit.
    ''' </summary>
    Public Overrides ReadOnly Property Summary() As String
        Get

            Return "GP Prescribing Service summary for quarter " & QuarterStart.ToString("MMM yy") & " to " & QuarterEnd.ToString("MMM yy") & ControlChars.NewLine & ControlChars.NewLine & _
            "Number of eligible patients: " & counts.Patients.Value & ControlChars.NewLine & _
            "Number of patients who qualify for payment: " & counts.pass.Value & ControlChars.NewLine & _
            "Number of patients who do not qualify for payment: " & counts.fail.Value & ControlChars.NewLine & _
            "Number of eligible patients not registered at the practice: " & counts.UnregisteredPatients.Value & ControlChars.NewLine & _
            "Number of patients on the register as of " & SVToolMain.AuditEnd.ToString("dd/MM/yyyy") & ": " & counts.OnRegister.Value & ControlChars.NewLine & _
            "Number of patients who completed the enhanced service this quarter: " & counts.Completed & ControlChars.NewLine & _
            "Number of patients who completed successfully: " & counts.Completed_Successful.Value & ControlChars.NewLine & _
            "Number of patients who completed due to non compliance: " & counts.Completed_NonCompliance.Value & ControlChars.NewLine & ControlChars.NewLine & ControlChars.NewLine & _
            "Payment Criteria" & ControlChars.NewLine & ControlChars.NewLine & _
            "SMR: " & counts.Payment_SMR.Value & ControlChars.NewLine & _
            "Clinic Attendance: " & counts.Payment_Attendance.Value & ControlChars.NewLine & _
            "Management Plan: " & counts.Payment_Management.Value & ControlChars.NewLine & _
            "Substitute Medication Prescribing: " & counts.Payment_Script.Value & ControlChars.NewLine & ControlChars.NewLine & _
            "Best Practice" & ControlChars.NewLine & ControlChars.NewLine & _
            "Toxicology Screening: " & counts.BP_Toxicology.Value & ControlChars.NewLine & _
            "Supervised Substitute Medication Intake: " & counts.BP_SupMeth_Pass.Value & ControlChars.NewLine & _
            "BBV Discussion: " & counts.BP_BBV.Value & ControlChars.NewLine & _
            "Contraception Discussion: " & counts.BP_ContraCounselling.Value & ControlChars.NewLine & _
            "Safe Sex Discussion: " & counts.BP_HeathEdSafeSex.Value & ControlChars.NewLine & _
            "Hep. A Screening: " & counts.BP_HepA_Screening.Value & ControlChars.NewLine & _
            "Hep. A Immunisations: " & counts.BP_HepA_Immunisation.Value & ControlChars.NewLine & _
            "Hep. B Screening: " & counts.BP_HepB_Screening.Value & ControlChars.NewLine & _
            "Hep. B Immunisations: " & counts.BP_HepB_Immunisation.Value & ControlChars.NewLine & _
            "Hep. C Screening: " & counts.BP_HepC_Screening.Value & ControlChars.NewLine & _
            "HIV Screening: " & counts.BP_HIV_Screening.Value & ControlChars.NewLine & _
            "Injecting Status: " & counts.BP_InjectingStatus.Value & ControlChars.NewLine & _
            "Christo Inventory: " & counts.BP_Christo.Value & ControlChars.NewLine & _
            "Dependent Children: " & counts.BP_ChildrenContact.Value & ControlChars.NewLine & _
            "Employment Status: " & counts.BP_EmploymentStatus.Value

        End Get
    End Property

    Public Overrides ReadOnly Property SummaryData() As String
        Get
            Return ""
        End Get
    End Property

#End Region

End Class
