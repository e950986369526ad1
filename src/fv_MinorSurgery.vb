' Audits minor surgery and contraceptive claims: the constructor registers the trigger, procedure,
' consent and diagnosis read codes under integer flags, defines the results table, and places
' buttons on the service tab. doAudit pulls trigger entries into AuditTable and, for each entry,
' matches same-day procedure codes and consent recorded up to 28 days earlier. Every finding goes
' into shared state: counters, the money totals, fails and export entries, one Patient object per
' patient key with its Procedure objects, and one row per procedure in MinSurResults. AuditState
' becomes True only when doAudit ends, and createNodes and ToggleErrors do nothing before that, so
' the tree can only be built after an audit. The payment report reads MinSurResults. The fails
' report is opened only after doAudit has flagged a failure.
Imports EScroSVNew

Public Class fv_MinorSurgery
    ''' <summary>
    ''' Set to True each time doAudit logs a consent or procedure failure. ReportFails uses it to
    ''' choose between opening the fails report and showing a message box. Nothing in this class
    ''' sets it back to False.
    ''' </summary>
    Private HasFails As Boolean = False
    ''' <summary>
    ''' Passed to SVToolMain.FillPatients during doAudit. Like UnhandledErrors, it is shown in the
    ''' tree only when it has child nodes and only once AuditState is True.
    ''' </summary>
    Dim TriggerErrors As New TreeNode("Trigger Errors")
    ''' <summary>
    ''' Gets one child node for each audit row whose processing threw. The node text carries
    ''' surname, forename, date of birth and CHI, with placeholders for null fields, and its tooltip
    ''' holds the exception message.
    ''' </summary>
    Dim UnhandledErrors As New TreeNode("Unhandled Errors")

    ''' <summary>
    ''' Read codes grouped as "Procedure", "Consent" and "Diagnosis", each with an integer flag.
    ''' doAudit turns them into DataTable.Select filters through GetWhere, and it uses the result of
    ''' GetFlag on a procedure code as the procedure type that drives every Select Case in this
    ''' class.
    ''' </summary>
    Protected ReadCodes As New readCodeList
    ''' <summary>
    ''' Filled by doAudit with summary lines, criteria, money rows and icon legends. renderOutput
    ''' then draws them onto the tab, so rendering before an audit shows nothing from this service.
    ''' </summary>
    Private output As New outputDisplay
    'Sets the code groups as constants
    Const PaymentIUCDfit As Double = 79.92
    Const PaymentCut As Double = 85.16
    Const PaymentInj As Double = 42.62
    Const paymentRing As Double = 46.45
    ''' <summary>
    ''' Used as the service name in export entries. ServNameImpIns and ServNameImpRem are also the
    ''' Procedure text written to AuditRow and MinSurResults, and they are returned by
    ''' Procedure.ProcedureName and NodeText, so changing them changes the report text and the tree
    ''' text together.
    ''' </summary>
    Const ServNameInc As String = "Minor Surgery: Incision"
    Const ServNameExc As String = "Minor Surgery: Excision"
    Const ServNameInj As String = "Minor Surgery: Injection"
    Const ServNameRing As String = "Minor Surgery: Ring Pessary" '3/4/2007
    Const ServNameImpIns As String = "Contraceptive Insertion"
    Const ServNameImpRem As String = "Contraceptive Removal"
    'Read Codes which must be flagged as present (instead of absent) to pass Consent query
    Const ServiceCodeCut As String = ""
    Const ServiceCodeInj As String = ""
    Const ServiceCodeRing As String = ""
    Const ServiceCodeIUCD As String = ""
    ''' <summary>
    ''' False until doAudit reaches its end. doAudit sets it there whether or not any rows were
    ''' found. It is read through AuditCompleted and guards createNodes and ToggleErrors.
    ''' </summary>
    Private AuditState As Boolean
    ''' <summary>
    ''' Named counters incremented through Incriment. Each matched same-day procedure adds one to
    ''' "Procedure", to its type counter, to exactly one of "Pass" or "Fail", and to the matching
    ''' per-type pass or fail counter. An audit row with no matched procedure adds one to
    ''' "Unspecified" and one to "Fail" only. Tree headings, summaries and the public properties all
    ''' read these counts.
    ''' </summary>
    Protected counts As New CountObject( _
    "Pass", "Fail", "Consent", "Procedure", _
    "Incision", "Excision", "Injection", "ImplanonIns", "ImplanonRem", "Unspecified", _
    "IncisionPass", "IncisionFail", "ExcisionPass", _
    "ExcisionFail", "InjectionPass", "InjectionFail", "ImplanonInsPass", _
    "ImplanonInsFail", "ImplanonRemPass", "ImplanonRemFail", "Ring", "RingPass", "RingFail")
    ''' <summary>
    ''' Collects per-patient debug traces built by DebugPatient. These traces are then written into
    ''' the dataset's "Debug" table.
    ''' </summary>
    Dim MinorSurgDebug As New ServiceDebug("Minor Surgery")
    ''' <summary>
    ''' Owns the TabPage, the tree, and the report and grouping buttons for this service. It is
    ''' created in the constructor before any button is added to it.
    ''' </summary>
    Private Tab As ServiceTab
#Region "Form Objects"
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on ReportPayment and ReportFails can wire their
    ''' Click events. The menu items share the same handlers.
    ''' </summary>
    Private WithEvents btnPayment As New Button, btnFails As New Button
    Private nodes As New ServiceNodes
    ''' <summary>
    ''' The three radio buttons choose how createNodes groups the tree. Each CheckedChanged handler
    ''' acts only for the button that became checked, so one switch causes a single rebuild even
    ''' though two buttons raise the event.
    ''' </summary>
    Private WithEvents radioBtnByPass As New RadioButton, radioBtnFullList As New RadioButton
    Private WithEvents radioBtnByProcedure As New RadioButton
#End Region
#Region "Audit data"
    ''' <summary>
    ''' Shared dataset passed to every SVToolMain helper. doAudit and DebugPatient need its
    ''' "ReadCodes" table (patientkey, ReadCode, StartDate, Source). DebugPatient also writes to its
    ''' "Debug" table.
    ''' </summary>
    Protected MainDataSet As DataSet
    ''' <summary>
    ''' Receives a schema-only clone of destTable in the constructor, then is filled by FillPatients
    ''' with one row per trigger entry. doAudit writes the Type, Procedure, Consent, Pass, Payment
    ''' and Enabled columns back into these rows.
    ''' </summary>
    Protected AuditTable As DataTable
#End Region
    ''' <summary>
    ''' Its Checked state decides whether createNodes appends the trigger and unhandled error nodes
    ''' after regrouping.
    ''' </summary>
    Private errorMenu As ToolStripMenuItem
    Private WithEvents menuFails As New ToolStripMenuItem("Fails")
    Private WithEvents menuPayment As New ToolStripMenuItem("Payment")
    ''' <summary>
    ''' Submenu holding the Payment and Fails items. AddReportMenu attaches it to the host's reports
    ''' menu.
    ''' </summary>
    Private menuReports As New ToolStripMenuItem("Minor Surgery", Nothing, menuPayment, menuFails)
    ''' <summary>
    ''' The Contains check means calling this more than once still attaches the submenu only once.
    ''' </summary>
    Public Sub AddReportMenu(ByVal reportsMenu As ToolStripMenuItem)
        If reportsMenu.DropDownItems.Contains(menuReports) = False Then reportsMenu.DropDownItems.Add(menuReports)
    End Sub
    ''' <summary>
    ''' source is kept by reference, while destTable contributes only its columns through Clone, so
    ''' AuditTable starts empty. The results columns and read-code registrations must exist before
    ''' doAudit runs, because AddResult adds rows to MinSurResults and FillPatients receives
    ''' GetTriggerWhere.
    ''' </summary>
    Public Sub New(ByRef source As DataSet, ByRef destTable As DataTable, ByVal treeImages As ImageList, ByVal errors As ToolStripMenuItem)
        MainDataSet = source
        AuditTable = destTable.Clone
        Tab = New ServiceTab("Minor Surgery", treeImages)
        errorMenu = errors
        'Define data table to pass to reports 
        With MinSurResults.Columns
            ' DateOfBirth, StartDate, Pass and Payment get explicit DateTime, Boolean and Decimal
            ' types, and the other columns take the DataTable default of String. AddResult fills
            ' every column here except Type.
            .Add("PatientKey")
            .Add("Surname")
            .Add("Forename")
            .Add("DateOfBirth", Type.GetType("System.DateTime"))
            .Add("SeenBy")
            .Add("StartDate", Type.GetType("System.DateTime"))
            .Add("Pass", Type.GetType("System.Boolean"))
            .Add("Consent")
            .Add("Procedure")
            .Add("Type")
            .Add("Payment", Type.GetType("System.Decimal"))
        End With

        ' Trigger code whose entries become the audit rows, through GetTriggerWhere in doAudit and
        ' GetTriggers(0) for callers.
        ReadCodes.AddTrigger("9kC..")
        ' The flag on each Procedure code becomes procedureType: 1 incision, 2 excision, 3
        ' injection, 4 ring pessary, 5 contraceptive insertion, 6 contraceptive removal. Two ring
        ' codes share flag 4 and the contraceptive entries list two codes each. A new type needs
        ' counters plus branches in doAudit, AddResult, ProcedureName, NodeText and
        ' AddProcedureNodes.
        ReadCodes.Add("Procedure", "Minor surgery done - incision", 1, "9879.")
        ReadCodes.Add("Procedure", "Minor surgery done - excision", 2, "987A.")
        ReadCodes.Add("Procedure", "Minor surgery done - injection", 3, "9877.")
        ReadCodes.Add("Procedure", "Introduction of ring pessary", 4, "7D1B6")
        ReadCodes.Add("Procedure", "Change of ring pessary", 4, "7D1B3")
        ReadCodes.Add("Procedure", ServNameImpIns, 5, "61KA.", "7G2AG")
        ReadCodes.Add("Procedure", ServNameImpRem, 6, "7G2H7", "7G2HA")
        ' Consent codes under flags 1 and 2. doAudit selects them separately through
        ' GetWhere("Consent", 1) and GetWhere("Consent", 2), and DebugPatient labels a consent
        ' event by whether its flag is 1.
        ReadCodes.Add("Consent", ServiceCodeCut, 1, "8923.")
        ReadCodes.Add("Consent", ServiceCodeInj, 2, "892..")

        'Diagnoses for Excision
        ReadCodes.Add("Diagnosis", "Drainage of lesion of skin", 1, "7G251")
        ' Diagnosis flags match the procedure type they can be attached to: flag 1 incision, flag
        ' 2 excision, flag 3 injection. doAudit attaches every diagnosis of the matching flag
        ' dated on the procedure day. The description given here is what appears, through
        ' GetDescription, as the leaf text under the procedure.
        ReadCodes.Add("Diagnosis", "Chemical destruction nail bed", 2, "7G301")
        ReadCodes.Add("Diagnosis", "Destruction of nail bed", 2, "7G302")
        ReadCodes.Add("Diagnosis", "Partial excision of nail", 2, "7G325")
        ReadCodes.Add("Diagnosis", "Total excision of nail", 2, "7G324")
        ReadCodes.Add("Diagnosis", "Skin operations", 2, "7Gz..")
        ReadCodes.Add("Diagnosis", "Shave excis lesion skin hd/nk", 2, "7G052")
        ReadCodes.Add("Diagnosis", "Excision of skin lesion", 2, "7G05z")
        ReadCodes.Add("Diagnosis", "Surg removal FB from organ", 2, "7M0L0")
        ReadCodes.Add("Diagnosis", "Soft tissue operation", 2, "7Hz..")
        ReadCodes.Add("Diagnosis", "Biopsy of lesion of skin", 2, "7G0C1")
        ReadCodes.Add("Diagnosis", "Excision of haemorrhoid", 2, "7734.")
        ReadCodes.Add("Diagnosis", "Removal FB from skin", 2, "7G245")
        ReadCodes.Add("Diagnosis", "Miscellaneous operation", 2, "7Lz..")

        'injection
        ReadCodes.Add("Diagnosis", "Injection of shoulder joint", 3, "7K6Z5")
        ReadCodes.Add("Diagnosis", "Injection of medial epicondyle", 3, "7H496")
        ReadCodes.Add("Diagnosis", "Injection of lateral epicondyle", 3, "7H495")
        ReadCodes.Add("Diagnosis", "Injection of carpal tunnel", 3, "85BE.")
        ReadCodes.Add("Diagnosis", "Inject trigger finger/thumb", 3, "85B3.")
        ReadCodes.Add("Diagnosis", "Injection of knee joint", 3, "7K6Z7")
        ReadCodes.Add("Diagnosis", "Inject steroid plantar fascia", 3, "7L19C")
        ReadCodes.Add("Diagnosis", "Injection at other site", 3, "7L191")
        ReadCodes.Add("Diagnosis", "Injection of varicose vein", 3, "7A68.")
        ReadCodes.Add("Diagnosis", "Injection of haemorrhoid", 3, "77352")

        btnPayment.Text = "Payment"  'Prepares buttons
        btnFails.Text = "Fails"
        Tab.AddReportButtons(btnPayment, btnFails)
        radioBtnByProcedure.Text = "Procedure"
        ' Procedure grouping is the default. Its CheckedChanged fires here, but createNodes
        ' returns at once because AuditState is still False.
        radioBtnByProcedure.Checked = True
        radioBtnByPass.Text = "Pass/Fail"
        radioBtnFullList.Text = "Patient"
        Tab.AddGroupButtons(radioBtnByProcedure, radioBtnByPass, radioBtnFullList)
    End Sub
    ''' <summary>
    ''' Linear search of MinSur_Patients by PatientKey, so each key maps to one Patient object.
    ''' Procedures from several trigger rows of the same patient therefore collect on that one
    ''' object. With CreateNew True, an unknown key adds a Patient built from the row. With
    ''' CreateNew False, the call returns Nothing and adds nothing.
    ''' </summary>
    Private Function GetPatient(ByVal PatientRow As DataRow, Optional ByVal CreateNew As Boolean = True) As Patient
        Dim SearchKey As String = PatientRow("PatientKey")
        For Each ExistingPatient As Patient In MinSur_Patients
            If ExistingPatient.PatientKey = SearchKey Then Return ExistingPatient
        Next
        If CreateNew Then
            Dim NewPatient As New Patient(PatientRow)
            MinSur_Patients.Add(NewPatient)
            Return NewPatient
        Else
            Return Nothing
        End If
    End Function
    Public ReadOnly Property getTab() As Windows.Forms.TabPage
        Get
            Return Tab.GetTab
        End Get
    End Property
    ''' <summary>
    ''' Draws whatever doAudit put into output, so it is meant to run after the audit.
    ''' </summary>
    Public Sub renderOutput()
        output.render(Tab)
    End Sub
    ''' <summary>
    ''' Trigger codes registered through AddTrigger, taken from index 0 of the read-code list.
    ''' </summary>
    Public ReadOnly Property GetTriggers() As String()
        Get
            Return ReadCodes.GetTriggers(0)
        End Get
    End Property
    Public ReadOnly Property GetReadCodes() As String()
        Get
            Return ReadCodes.GetReadCodes
        End Get
    End Property

#Region "Audit Variables"

    Public ReadOnly Property AuditCompleted() As Boolean
        Get
            Return AuditState
        End Get
    End Property

    ''' <summary>
    ''' No type is declared, so the count comes back as Object. TotalFails is the same.
    ''' </summary>
    Public ReadOnly Property TotalClaims()
        Get
            Return counts.GetCount("Pass")
        End Get
    End Property
    Public ReadOnly Property TotalFails()
        Get
            Return counts.GetCount("Fail")
        End Get
    End Property
    ''' <summary>
    ''' Per-type counters are incremented once per passed or failed same-day procedure. A patient
    ''' with two trigger entries can therefore add two to the same counter.
    ''' </summary>
    Public ReadOnly Property IncisionPasses() As Integer
        Get
            Return counts.GetCount("IncisionPass")
        End Get
    End Property
    Public ReadOnly Property IncisionFails() As Integer
        Get
            Return counts.GetCount("IncisionFail")
        End Get
    End Property
    Public ReadOnly Property ExcisionPasses() As Integer
        Get
            Return counts.GetCount("ExcisionPass")
        End Get
    End Property
    Public ReadOnly Property ExcisionFails() As Integer
        Get
            Return counts.GetCount("ExcisionFail")
        End Get
    End Property
    Public ReadOnly Property InjectionPasses() As Integer
        Get
            Return counts.GetCount("InjectionPass")
        End Get
    End Property
    Public ReadOnly Property InjectionFails() As Integer
        Get
            Return counts.GetCount("InjectionFail")
        End Get
    End Property
    Public ReadOnly Property RingPasses() As Integer
        Get
            Return counts.GetCount("RingPass")
        End Get
    End Property
    Public ReadOnly Property RingFails() As Integer
        Get
            Return counts.GetCount("RingFail")
        End Get
    End Property

    Public ReadOnly Property ImplanonInsertionPasses() As Integer
        Get
            Return counts.GetCount("ImplanonInsPass")
        End Get
    End Property
    Public ReadOnly Property ImplanonInsertionFails() As Integer
        Get
            Return counts.GetCount("ImplanonInsFail")
        End Get
    End Property
    Public ReadOnly Property ImplanonRemovalPasses() As Integer
        Get
            Return counts.GetCount("ImplanonRemPass")
        End Get
    End Property
    Public ReadOnly Property ImplanonRemovalFails() As Integer
        Get
            Return counts.GetCount("ImplanonRemFail")
        End Get
    End Property
    ''' <summary>
    ''' Reads the "Unspecified" counter: audit rows where no procedure code fell on the trigger
    ''' date.
    ''' </summary>
    Public ReadOnly Property UnknownFails() As Integer
        Get
            Return counts.GetCount("Unspecified")
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Shows or hides the two error roots without rebuilding the tree. As in createNodes, a root is
    ''' touched only if it has child nodes and only after an audit.
    ''' </summary>
    Public Sub ToggleErrors(ByVal state As Boolean)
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
#Region "Audit Code"
    ''' <summary>
    ''' Runs the whole audit on the background worker and reports progress as 0 to 100. Counters,
    ''' MinSur_Patients, MinSurResults and the error nodes only accumulate here, so their totals
    ''' cover every run made on this instance. AuditState is set just before it returns 0.
    ''' </summary>
    Public Overridable Function doAudit(ByVal worker As System.ComponentModel.BackgroundWorker) As Integer

        ' Start time used only for the console timing line at the end.
        Dim AuditStarted As DateTime = Now

#Region "Set progress update increment"
        'Sets the rate at which progress bar climbs and resets progress bar

        SVToolMain.FillPatients( _
                                    AuditTable, _
                                    ReadCodes.GetTriggerWhere, _
                                    MainDataSet, _
                                    worker, _
                                    True, _
                                    TriggerErrors, _
                                    "", _
                                    False)

        ' Prorate scales the annual budget to the audit period. For example, a budget of 1200 over
        ' an AuditDuration of 3 gives 1200 × 3 / 12 = 300.
        Dim Budget As Decimal = SVToolMain.ServiceControls.getBudget("MinorSurgery")
        Dim Prorate As Decimal = Budget * SVToolMain.AuditDuration / 12
        Dim ProgressIncrement As Decimal
        Dim progress As Decimal = 0
        Dim PassValue As Decimal
        Dim FailValue As Decimal
#End Region
        ' The guard keeps the progress increment from dividing by zero and skips all summaries
        ' when FillPatients found nothing.
        If AuditTable.Rows.Count > 0 Then
            ' Share of the bar for each row. With 8 rows, each row adds 12.5.
            ProgressIncrement = (100 / AuditTable.Rows.Count)
            SVToolMain.SetStatusText("Minor Surgery: Beginning Audit")

            ' Cleared only when rows exist, so NoPatients reports True after an audit that found
            ' no entries.
            a_noPatients = False

            ' The empty filter selects every row. Sorting by surname, forename and date groups
            ' each patient's entries together in ascending date, so patients are created in name
            ' order and their procedures are appended oldest entry first.
            For Each AuditRow As DataRow In AuditTable.Select("", "Surname, Forename, StartDate")
                ' Any exception in one row is caught per row. The row is logged to UnhandledErrors
                ' and disabled, and the loop moves on.
                Try
                    ' .Date drops the time part so all comparisons below are by calendar day.
                    Dim EntryDate As Date = CType(AuditRow.Item("StartDate"), Date).Date
                    'Fill patients will have added the patient, now get this ref
                    Dim P As Patient = GetPatient(AuditRow)
                    SVToolMain.SetStatusText("Minor Surgery: Auditing " & P.Surname & ", " & P.Forename)

                    'Create a list of all read codes of the patient
                    Dim patientReadCodes As DataTable = MainDataSet.Tables("ReadCodes").Clone
                    For Each row As DataRow In MainDataSet.Tables("ReadCodes").Select("patientkey = '" & P.PatientKey & "'")
                        Try
                            ' A row that cannot be imported is left out without notice, and the
                            ' checks below run on the rows that did import.
                            patientReadCodes.ImportRow(row)
                        Catch ex As Exception
                        End Try
                    Next

                    ' Selects procedure codes of every date. The loop uses only those equal to
                    ' EntryDate. Both consent lists are sorted newest first, which makes the
                    ' consent loop pick the latest consent in the window.
                    Dim ProcedureRows() As DataRow = patientReadCodes.Select(ReadCodes.GetWhere("Procedure"), "StartDate DESC")
                    Dim PassConsentCut() As DataRow = patientReadCodes.Select(ReadCodes.GetWhere("Consent", 1), "StartDate DESC")
                    Dim PassConsentInject() As DataRow = patientReadCodes.Select(ReadCodes.GetWhere("Consent", 2), "StartDate DESC")
                    ' procedureType stays 0 and FoundProcedure stays False when no non-duplicate
                    ' procedure falls on the trigger date, which sends the row to the unspecified
                    ' branch.
                    Dim procedureType As Integer = 0
                    Dim FoundProcedure As Boolean = False

                    If ProcedureRows.Length > 0 Then
                        ' These flags allow at most one procedure of each type per trigger entry.
                        ' Two incision codes on the same day count once, and the two ring codes on
                        ' one day count once because both carry flag 4. An incision and an
                        ' injection on the same day are different types, so they give two
                        ' procedures, two results and two pass or fail counts.
                        Dim AddedIncision As Boolean = False
                        Dim AddedExcision As Boolean = False
                        Dim AddedInjection As Boolean = False
                        Dim AddedRing As Boolean = False
                        Dim AddedImplanonIns As Boolean = False
                        Dim AddedImplanonRem As Boolean = False
                        For Each ProcedureRecord As DataRow In ProcedureRows
                            Dim ProcedureDate As DateTime = CType(ProcedureRecord.Item("StartDate"), Date).Date
                            ' Only an exact day match counts. A procedure one day before or after
                            ' the trigger is ignored here.
                            If ProcedureDate = EntryDate Then
                                Dim Duplicate As Boolean = False
                                procedureType = ReadCodes.GetFlag(CType(ProcedureRecord.Item("readCode"), String))
                                Select Case procedureType
                                    Case 1 'Incision
                                        If AddedIncision Then Duplicate = True
                                    Case 2 'Excision
                                        If AddedExcision Then Duplicate = True
                                    Case 3 'Injection
                                        If AddedInjection Then Duplicate = True
                                    Case 4 'Ring
                                        If AddedRing Then Duplicate = True
                                    Case 5 'Implanon insertion
                                        If AddedImplanonIns Then Duplicate = True
                                    Case 6 'Implanon Removal
                                        If AddedImplanonRem Then Duplicate = True
                                End Select
                                If Not Duplicate Then
                                    'Confirm that there is a procedure that falls on the date service commenced
                                    FoundProcedure = True
                                    ' The Procedure is appended to the patient before consent is
                                    ' known. It passes the procedure check once ProcedureReadCode
                                    ' is set further down.
                                    Dim PatientsProcedure As Patient.Procedure = P.NewProcedure(ProcedureDate)
                                    ' The Type, Procedure, Consent, Pass and Payment columns are
                                    ' overwritten by each same-day procedure, so a row with
                                    ' several types keeps the values of the last one processed.
                                    AuditRow.Item("Type") = procedureType
                                    'Check for any diagnosis codes prior to addition of procedure as they are not mandatory
                                    If procedureType >= 1 AndAlso procedureType <= 3 Then 'Cut or injection
                                        ' GetWhere("Diagnosis", procedureType) uses the procedure
                                        ' type as the diagnosis flag. Every diagnosis on the
                                        ' procedure date is attached, not just the newest.
                                        Dim DiagCodes() As DataRow = patientReadCodes.Select(ReadCodes.GetWhere("Diagnosis", procedureType), "StartDate DESC")
                                        If DiagCodes.Length > 0 Then
                                            For Each DiagCodeRow As DataRow In DiagCodes
                                                Dim DiagCodeDate As DateTime = CType(DiagCodeRow.Item("StartDate"), Date).Date
                                                If DiagCodeDate = ProcedureDate Then
                                                    PatientsProcedure.AddDiag(ReadCodes.GetDescription(CType(DiagCodeRow.Item("readcode"), String)), DiagCodeRow.Item("Readcode"))
                                                End If
                                            Next
                                        End If
                                    End If

                                    'Adds to time series variables
                                    counts.Incriment("Procedure")

                                    Dim ServiceName As String = ""
                                    Dim ProcedureName As String = ""
                                    Dim ConsentList() As DataRow
                                    Dim ClaimValue As Double = 0
                                    Dim TreeRoot As String = ""

                                    ' Setting the read code makes PassProcedure True. The type
                                    ' drives ProcedureName, NodeText and the heading the procedure
                                    ' lands under in GroupByProcedure.
                                    PatientsProcedure.ProcedureType = procedureType
                                    PatientsProcedure.ProcedureReadCode = ProcedureRecord.Item("ReadCode")
                                    ' Empty by default, so a type outside 1 to 6 has no consent to
                                    ' loop over and fails consent.
                                    ConsentList = New DataRow() {}
                                    ' Each branch sets the row text, type counter, export service
                                    ' name, claim value, consent list and the type's duplicate
                                    ' flag. Types 1 to 4 take the flag 1 consent rows, and types 5
                                    ' and 6 take the flag 2 rows.
                                    Select Case procedureType
                                        Case 1 'Incision
                                            AuditRow.Item("Procedure") = "Incision"
                                            counts.Incriment("Incision")
                                            ServiceName = ServNameInc
                                            ProcedureName = ""
                                            ClaimValue = PaymentCut
                                            ConsentList = PassConsentCut
                                            TreeRoot = ServNameInc
                                            AddedIncision = True
                                        Case 2 'Excision
                                            AuditRow.Item("Procedure") = "Excision"
                                            counts.Incriment("Excision")
                                            ServiceName = ServNameExc
                                            ProcedureName = ""
                                            ClaimValue = PaymentCut
                                            ConsentList = PassConsentCut
                                            TreeRoot = ServNameExc
                                            AddedExcision = True
                                        Case 3 'Injection
                                            AuditRow.Item("Procedure") = "Injection"
                                            counts.Incriment("Injection")
                                            ServiceName = ServNameInj
                                            ProcedureName = ""
                                            ClaimValue = PaymentInj
                                            ConsentList = PassConsentCut
                                            TreeRoot = ServNameInj
                                            AddedInjection = True
                                        Case 4 'Ring
                                            AuditRow.Item("Procedure") = "Ring Pessary"
                                            counts.Incriment("Ring")
                                            ServiceName = ServNameRing
                                            ProcedureName = ""
                                            ClaimValue = paymentRing
                                            ConsentList = PassConsentCut
                                            TreeRoot = ServNameRing
                                            AddedRing = True
                                        Case 5 'Implanon insert
                                            AuditRow.Item("Procedure") = ServNameImpIns
                                            counts.Incriment("ImplanonIns")
                                            ServiceName = ServNameImpIns
                                            ProcedureName = ""
                                            ConsentList = PassConsentInject
                                            ClaimValue = PaymentIUCDfit
                                            TreeRoot = ServNameImpIns 'Used in head of diagnosis tree branch
                                            AddedImplanonIns = True
                                        Case 6 'Implanon remove
                                            AuditRow.Item("Procedure") = ServNameImpRem
                                            counts.Incriment("ImplanonRem")
                                            ServiceName = ServNameImpRem
                                            ProcedureName = ""
                                            ConsentList = PassConsentInject
                                            ClaimValue = PaymentCut
                                            TreeRoot = ServNameImpRem
                                            AddedImplanonRem = True
                                    End Select
                                    'Now if possible add a consent to the patient
                                    Dim AddedConsent As Boolean = False
                                    ' The window is inclusive at both ends. For an entry on day
                                    ' 30, consent on day 2 (exactly 28 days before) through day 30
                                    ' passes, while day 1 or day 31 fails. Exit For keeps the
                                    ' first match, which is the latest one because the list is
                                    ' sorted newest first.
                                    For Each ConsentRecord As DataRow In ConsentList
                                        Dim ConsentDate As DateTime = CType(ConsentRecord.Item("StartDate"), Date).Date
                                        If ConsentDate >= EntryDate.AddDays(-28) AndAlso ConsentDate <= EntryDate Then
                                            PatientsProcedure.ConsentDate = ConsentDate
                                            PatientsProcedure.ConsentReadCode = ConsentRecord.Item("Readcode")
                                            AddedConsent = True
                                            Exit For
                                        End If
                                    Next
                                    ' Only a consent pass increments "Consent". A failure sends
                                    ' the audit row to the fails list with the consent message.
                                    If AddedConsent Then
                                        counts.Incriment("Consent")
                                        AuditRow.Item("Consent") = "Pass"
                                    Else
                                        AuditRow.Item("Consent") = "Fail"
                                        'Add to node structure and HTML 
                                        SVToolMain.addToFails(MainDataSet, "Minor Surgery", "Consent", "No entry for consent, required up to 28 days before enhanced service complete", AuditRow)
                                        HasFails = True
                                    End If

                                    ' With the procedure already matched, the result depends on
                                    ' consent alone. A pass creates an export entry at the type's
                                    ' claim value and adds that value to PassValue.
                                    If AddedConsent Then
                                        SVToolMain.AddToExport(MainDataSet, AuditRow, ServiceName, ProcedureName, EntryDate, ClaimValue, 0, 0)

                                        'All checks passed - adds to payment 
                                        AuditRow.Item("Pass") = True
                                        counts.Incriment("Pass")
                                        PassValue += ClaimValue
                                        Select Case procedureType
                                            Case 1 'Incision
                                                counts.Incriment("IncisionPass")
                                            Case 2 'Excision
                                                counts.Incriment("ExcisionPass")
                                            Case 3 'Injection
                                                counts.Incriment("InjectionPass")
                                            Case 4 'Ring
                                                counts.Incriment("RingPass")
                                            Case 5 'Implanon insertion
                                                counts.Incriment("ImplanonInsPass")
                                            Case 6 'Implanon Removal
                                                counts.Incriment("ImplanonRemPass")
                                        End Select
                                    Else
                                        ' The claim value of a failed procedure goes into
                                        ' FailValue, which the summary shows as possible
                                        ' additional income.
                                        AuditRow.Item("Pass") = False
                                        counts.Incriment("Fail")
                                        Select Case procedureType
                                            Case 1 'Incision
                                                counts.Incriment("IncisionFail")
                                            Case 2 'Excision
                                                counts.Incriment("ExcisionFail")
                                            Case 3 'Injection
                                                counts.Incriment("InjectionFail")
                                            Case 4 'Ring
                                                counts.Incriment("RingFail")
                                            Case 5 'Implanon insertion
                                                counts.Incriment("ImplanonInsFail")
                                            Case 6 'Implanon Removal
                                                counts.Incriment("ImplanonRemFail")
                                        End Select
                                        FailValue += ClaimValue

                                    End If

                                    ' ClaimValue is 0 only for a type outside 1 to 6, and then
                                    ' Payment is left as it was.
                                    If ClaimValue > 0 Then AuditRow.Item("Payment") = ClaimValue
                                    ' PassProcedure is True here, so the result row's Pass equals
                                    ' the consent outcome.
                                    AddResult(P, procedureType, True, AddedConsent, EntryDate)
                                End If
                            End If
                        Next
                    End If
                    ' A trigger entry with no usable procedure counts as "Unspecified" and "Fail",
                    ' but no per-type counter or money changes. The Procedure created below has no
                    ' read code, so it shows as a failed procedure in every grouping. The consent
                    ' search here only decides the displayed consent node and whether a second
                    ' fail entry is logged.
                    If FoundProcedure = False Then
                        counts.Incriment("Unspecified")
                        counts.Incriment("Fail")
                        Dim PatientsProcedure As Patient.Procedure = P.NewProcedure(EntryDate)
                        Dim AddedConsent As Boolean = False
                        For Each ConsentRecord As DataRow In PassConsentCut
                            Dim ConsentDate As DateTime = CType(ConsentRecord.Item("StartDate"), Date).Date
                            If ConsentDate >= EntryDate.AddDays(-28) AndAlso ConsentDate <= EntryDate Then
                                PatientsProcedure.ConsentDate = ConsentDate
                                PatientsProcedure.ConsentReadCode = ConsentRecord.Item("ReadCode")
                                AddedConsent = True
                                Exit For
                            End If
                        Next
                        For Each ConsentRecord As DataRow In PassConsentInject
                            Dim ConsentDate As DateTime = CType(ConsentRecord.Item("StartDate"), Date).Date
                            ' ConsentDate starts as Nothing (Date.MinValue), so with no flag 1
                            ' match any in-window flag 2 consent qualifies. With an entry on day
                            ' 30, a flag 1 consent on day 20 and a flag 2 consent on day 25, the
                            ' flag 2 one replaces it because it is later.
                            If ConsentDate >= EntryDate.AddDays(-28) AndAlso ConsentDate <= EntryDate AndAlso ConsentDate > PatientsProcedure.ConsentDate Then
                                PatientsProcedure.ConsentDate = ConsentDate
                                PatientsProcedure.ConsentReadCode = ConsentRecord.Item("ReadCode")
                                AddedConsent = True
                                Exit For
                            End If
                        Next
                        ' The procedure failure is logged for every unspecified row. The consent
                        ' failure is logged only when neither consent list had a match in the
                        ' window.
                        SVToolMain.addToFails(MainDataSet, "Minor Surgery", "Procedure", "No entry for procedure, must be recorded on same date as enhanced service complete", AuditRow)
                        If Not AddedConsent Then SVToolMain.addToFails(MainDataSet, "Minor Surgery", "Consent", "No entry for consent, must be recorded no more than 28 days prior to enhanced service", AuditRow)
                        ' Type 0 makes AddResult write "Not Found" with a Payment of 0.
                        AddResult(P, 0, False, AddedConsent, EntryDate)
                        HasFails = True
                    End If
                Catch ex As Exception
                    ' Placeholders stand in for any null field, so the error node can be built
                    ' however incomplete the row is.
                    Dim surname = "<invalid surname>"
                    Dim forename = "<invalid forename>"
                    Dim dateOfBirth = "<invalid date of birth>"
                    Dim CHInumber = "<invalid CHInumber>"

                    If Not IsDBNull(AuditRow.Item("Surname")) Then
                        surname = CType(AuditRow.Item("Surname"), String)
                    End If
                    If Not IsDBNull(AuditRow.Item("Forename")) Then
                        forename = CType(AuditRow.Item("Forename"), String)
                    End If
                    If Not IsDBNull(AuditRow.Item("DateOfBirth")) Then
                        ' IsDate is checked before the cast so an unreadable date keeps its
                        ' placeholder instead of throwing inside the Catch.
                        If IsDate(AuditRow.Item("DateOfBirth")) Then
                            dateOfBirth = CType(AuditRow.Item("DateOfBirth"), Date).ToString("dd/MM/yyyy")
                        End If
                    End If
                    If Not IsDBNull(AuditRow.Item("CHINumber")) Then
                        CHInumber = CType(AuditRow.Item("CHINumber"), String)
                    End If

                    ' Counters, procedures and fail entries added before the exception are kept.
                    ' Only the tree display is affected, through the Disable call below.
                    Dim UnknownNode As New TreeNode
                    UnknownNode.Text = surname & "; " & forename & "; DOB: " & dateOfBirth & "; CHI: " & CHInumber
                    UnknownNode.ToolTipText = ex.Message()
                    UnhandledErrors.Nodes.Add(UnknownNode)
                    AuditRow.Item("Enabled") = False
                    ' Any error while disabling the patient is swallowed so one bad row cannot
                    ' stop the audit.
                    Try
                        Dim PatientKey As String = ""

                        If Not IsDBNull(AuditRow.Item("PatientKey")) Then
                            PatientKey = CType(AuditRow.Item("PatientKey"), String)
                        End If
                        If PatientKey <> "" Then
                            ' CreateNew False means a patient who was never created is not created
                            ' here. Disabling hides all of that patient's procedures in every
                            ' grouping, including ones from rows that succeeded.
                            Dim ErrorPatient As Patient = GetPatient(AuditRow, False)
                            If Not ErrorPatient Is Nothing Then
                                ErrorPatient.Disable()
                            End If
                        End If
                    Catch
                    End Try
                End Try

                ' progress accumulates as Decimal and is converted to Integer with VB rounding.
                ' With 3 rows the bar reports 33, 67 and then 100.
                Dim ProgressValue As Integer
                progress += ProgressIncrement
                ProgressValue = progress

                worker.ReportProgress(ProgressValue)

            Next

            Console.WriteLine("Minor Surgery patients audited in " & (Now() - AuditStarted).ToString())
            ' Forces a full bar whatever rounding left behind.
            worker.ReportProgress(100)
            SVToolMain.SetStatusText("Minor Surgery: Audit complete!")
            output.AddSummary("Incidents which meet the payment criteria", counts.GetCount("Pass"))
            output.AddSummary("Incidents which are eligible but do NOT meet the payment criteria", counts.GetCount("Fail"), True)
            output.AddSummary("Incidents for which the procedure is not specified", counts.GetCount("Unspecified"), "No payment can be made for these incidents")

            output.AddSummary("Incisions")
            output.AddSummary("Passed", counts.GetCount("IncisionPass"))
            output.AddSummary("Failed", counts.GetCount("IncisionFail"), True)
            output.AddSummary("Excisions")
            output.AddSummary("Passed", counts.GetCount("ExcisionPass"))
            output.AddSummary("Failed", counts.GetCount("ExcisionFail"), True)
            output.AddSummary("Injections")
            output.AddSummary("Passed", counts.GetCount("InjectionPass"))
            output.AddSummary("Failed", counts.GetCount("InjectionFail"), True)
            output.AddSummary("Ring Pessary")
            output.AddSummary("Passed", counts.GetCount("RingPass"))
            output.AddSummary("Failed", counts.GetCount("RingFail"), True)
            output.AddSummary("Contraceptive Insertions")
            output.AddSummary("Passed", counts.GetCount("ImplanonInsPass"))
            output.AddSummary("Failed", counts.GetCount("ImplanonInsFail"), True)
            output.AddSummary("Contraceptive Removals")
            output.AddSummary("Passed", counts.GetCount("ImplanonRemPass"))
            output.AddSummary("Failed", counts.GetCount("ImplanonRemFail"), True)

            ' Counts every matched procedure plus every unspecified row. For example, 10 matched
            ' procedures with 7 consents plus 2 unspecified rows give Pass 7 and Fail 5, so
            ' Processed is 12. Consent then shows 7 passed and 5 failed, and Procedure shows 10
            ' passed and 2 failed.
            Dim Processed As Integer = counts.GetCount("Pass") + counts.GetCount("Fail")

            output.AddCriteria("Consent", counts.GetCount("Consent"), Processed - counts.GetCount("Consent"))
            output.AddCriteria("Procedure", counts.GetCount("Procedure"), Processed - counts.GetCount("Procedure"))
            output.AddMoney("Current value of patients eligible for this LES", PassValue)
            output.AddMoney("Possible additional unearned income if failing patients pass", FailValue, True)

            ' A period budget line is added only when a budget is set and the audit does not span
            ' 12 months.
            If Budget <> 0 And SVToolMain.AuditDuration <> 12 Then
                'Add period budget
                output.AddPeriodBudget(PassValue, Prorate)
            End If

            If Budget <> 0 Then
                'Adds annual budget
                output.AddAnnualBudget(PassValue, Budget)

            End If

            output.AddIcon(SVToolMain.TreeIcon.TickGreen, "Passed", "")
            output.AddIcon(SVToolMain.TreeIcon.CrossRed, "Failed", "")

        Else
            worker.ReportProgress(0)
            SVToolMain.SetStatusText("Minor Surgery: Audit skipped - no patients found")
        End If

        ' Runs even when no rows were found. A 12-month audit records the annual Budget, and any
        ' other duration records the prorated figure.
        If SVToolMain.AuditDuration = 12 Then
            SVToolMain.AddToFinancial(MainDataSet, "Minor Surgery", counts.GetCount("Pass"), Budget, PassValue)
        Else
            SVToolMain.AddToFinancial(MainDataSet, "Minor Surgery", counts.GetCount("Pass"), Prorate, PassValue)
        End If

        AuditState = True


        Return 0
    End Function

#Region "Audit support code"

    ''' <summary>
    ''' Adds one report row per procedure, or per unspecified entry. Pass needs both flags, but
    ''' Payment is filled by type for fails too. The payment report therefore has to use the Pass
    ''' column to tell earned from possible income.
    ''' </summary>
    Private Sub AddResult(ByVal p As Patient, ByVal ProcedureID As Integer, ByVal PassProcedure As Boolean, ByVal PassConsent As Boolean, ByVal StartDate As Date)
        Dim NewRow As DataRow = MinSurResults.NewRow

        NewRow.Item("PatientKey") = p.PatientKey
        NewRow.Item("Surname") = p.Surname
        NewRow.Item("Forename") = p.Forename
        NewRow.Item("DateOfBirth") = p.DateOfBirth
        NewRow.Item("SeenBy") = p.SeenBy
        NewRow.Item("StartDate") = StartDate

        NewRow.Item("Pass") = PassProcedure And PassConsent

        If PassConsent Then NewRow.Item("Consent") = "Pass" Else NewRow.Item("Consent") = "Fail"

        Select Case ProcedureID
            Case 1 'Incision
                NewRow.Item("Procedure") = "Incision"
                NewRow.Item("Payment") = PaymentCut
            Case 2 'Excision
                NewRow.Item("Procedure") = "Excision"
                NewRow.Item("Payment") = PaymentCut
            Case 3 'Injection
                NewRow.Item("Procedure") = "Injection"
                NewRow.Item("Payment") = PaymentInj
            Case 4 'Ring
                NewRow.Item("Procedure") = "Ring Pessary"
                NewRow.Item("Payment") = paymentRing
            Case 5 'Implanon insert
                NewRow.Item("Procedure") = ServNameImpIns
                NewRow.Item("Payment") = PaymentIUCDfit
            Case 6 'Implanon remove
                NewRow.Item("Procedure") = ServNameImpRem
                NewRow.Item("Payment") = PaymentCut
            ' Covers type 0 from the unspecified branch.
            Case Else
                NewRow.Item("Procedure") = "Not Found"
                NewRow.Item("Payment") = 0
        End Select

        MinSurResults.Rows.Add(NewRow)

    End Sub
#End Region
#End Region
#Region "Debug Code"
    ''' <summary>
    ''' Re-examines one patient's trigger rows in AuditTable and builds debug events explaining each
    ''' procedure and consent code against that entry's date. AuditTable must already be filled by
    ''' doAudit. Results go to the dataset's "Debug" table. Unlike doAudit, an ImportRow failure
    ''' here is not caught.
    ''' </summary>
    Public Sub DebugPatient(ByVal patientkey As String)
        Dim StartDebug As DateTime = Now
        Dim FoundRows() As DataRow = AuditTable.Select("PatientKey = '" & patientkey & "'")

        If FoundRows.Length > 0 Then
            For Each PatientRow As DataRow In FoundRows
                Dim entryDate As DateTime = CType(PatientRow.Item("StartDate"), Date).Date
                ' Reads the trigger code of the entry so the debug record shows which trigger
                ' produced it.
                Dim TriggerReadCode As String = CType(PatientRow.Item("Readcode"), String)
                Dim DebugUpdate As ServiceDebug.DebugPatient = MinorSurgDebug.addPatient(patientkey, entryDate, TriggerReadCode)
                'Create a list of all read codes of the patient
                Dim patientReadCodes As DataTable = MainDataSet.Tables("ReadCodes").Clone
                For Each row As DataRow In MainDataSet.Tables("ReadCodes").Select("patientkey = '" & patientkey & "'")
                    patientReadCodes.ImportRow(row)
                Next
                'AddEvent for each approved read code
                Dim NewCriteriaObject As ServiceDebug.debugCriteria = DebugUpdate.newCriteria("Procedure", ReadCodes.GetWhere("Procedure"))
                ' Sorting by date, then by read code, puts identical codes from the same day next
                ' to each other. The PreviousReadcode check relies on that to mark repeats as
                ' duplicates.
                Dim CriteriaRows() As DataRow = patientReadCodes.Select(ReadCodes.GetWhere("Procedure"), "StartDate DESC, ReadCode ASC")
                Dim ConsentCutCriteria As Boolean = False
                Dim ConsentInjectionCriteria As Boolean = False
                Dim PreviousReadcode As String = ""
                If CriteriaRows.Length > 0 Then
                    'Cycles for every Minor Surgery Readcode
                    For Each CriteriaRow As DataRow In CriteriaRows
                        Dim CriteriaDate As DateTime = CType(CriteriaRow.Item("StartDate"), Date).Date
                        Dim EventText As String = ""
                        ' The three date comparisons are exclusive, so exactly one label applies
                        ' to each event. passed is set once any same-day, non-repeated procedure
                        ' code appears.
                        If CriteriaDate > entryDate Then EventText = "After date enhanced service"
                        If CriteriaDate = entryDate Then
                            If PreviousReadcode = CriteriaRow.Item("readcode") Then
                                EventText = "Duplicate procedure"
                            Else
                                EventText = "Passed: On date service commenced"
                                NewCriteriaObject.passed = True
                            End If
                        End If
                        If CriteriaDate < entryDate Then EventText = "Before date of enhanced service"
                        NewCriteriaObject.addEvent(CType(CriteriaRow.Item("ReadCode"), String), CriteriaDate, "", CType(CriteriaRow.Item("Source"), String), EventText)
                        ' Only same-day codes update PreviousReadcode, so a duplicate is a repeat
                        ' of the same code on the entry date.
                        If CriteriaDate = entryDate Then PreviousReadcode = CriteriaRow.Item("Readcode")
                    Next
                End If
                'Consent
                Dim ConsentReadcodes As String = ""
                If ConsentCutCriteria And Not ConsentInjectionCriteria Then
                    ConsentReadcodes = ReadCodes.GetWhere("Consent", 2)
                ElseIf Not ConsentCutCriteria And ConsentInjectionCriteria Then
                    ConsentReadcodes = ReadCodes.GetWhere("Consent", 1)
                Else
                    ConsentReadcodes = ReadCodes.GetWhere("Consent")
                End If
                ' Consent events are collected as a separate criterion, searched with the filter
                ' chosen above.
                NewCriteriaObject = DebugUpdate.newCriteria("Consent", ConsentReadcodes)
                CriteriaRows = patientReadCodes.Select(ConsentReadcodes, "StartDate DESC")
                If CriteriaRows.Length > 0 Then
                    'Cycles for every consent readcode
                    For Each CriteriaRow As DataRow In CriteriaRows
                        Dim CriteriaDate As DateTime = CType(CriteriaRow.Item("StartDate"), Date).Date
                        Dim EventText As String = ""
                        If CriteriaDate > entryDate Then EventText = "After procedure"
                        ' Uses the same inclusive 28-day window as doAudit. A single in-window
                        ' consent of either flag marks the criterion passed.
                        If CriteriaDate >= entryDate.AddDays(-28) AndAlso CriteriaDate <= entryDate Then
                            NewCriteriaObject.passed = True
                            Dim flag As Integer = ReadCodes.GetFlag(CType(CriteriaRow.Item("Readcode"), String))
                            If flag = 1 Then
                                EventText = "Passed for any Minor surgeries on Enhanced Service date"
                            Else
                                EventText = "Passed for any Contraceptives on Enhanced Service date"
                            End If
                        End If
                        ' Consent older than 28 days before the entry gets this label, overwriting
                        ' nothing because the window test failed.
                        If CriteriaDate < entryDate.AddDays(-28) Then EventText = "More than 28 days before procedure"
                        NewCriteriaObject.addEvent(CType(CriteriaRow.Item("ReadCode"), String), CriteriaDate, "", CType(CriteriaRow.Item("Source"), String), EventText)
                    Next
                End If
            Next
            ' Runs once after all of the patient's rows, so every trigger entry's criteria are
            ' written together.
            MinorSurgDebug.fillTable(patientkey, MainDataSet.Tables("Debug"), False)
            Console.WriteLine("Minor Surgery Patient " & patientkey & " debugged in " & (Now() - StartDebug).ToString)
        End If
    End Sub
#End Region
#Region "Reporting section"
    ''' <summary>
    ''' Shared by the tab button and the menu item. The fails report is filtered to this service's
    ''' entries, and nothing opens unless doAudit logged a failure.
    ''' </summary>
    Private Sub ReportFails(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFails.Click, menuFails.Click
        If HasFails = True Then
            SVToolMain.ShowFailsReport("EScro SV - Minor Surgery Fails report", False, MainDataSet, "{Fails.Service} = 'Minor Surgery'")
        Else : MessageBox.Show("There are no Minor Surgery fails to report on.")
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh payment report on each click from the whole MinSurResults table, passed and
    ''' failed rows alike. The parameter names must exist in the payment report class.
    ''' </summary>
    Private Sub ReportPayment(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayment.Click, menuPayment.Click
        Dim newreport As New Reports()
        Dim minsurreport As New fv_MinorSurgeryPayment
        newreport.Text = "EScro SV - Minor Surgery Payment Report"
        newreport.CrystalReportViewer1.ReportSource = minsurreport
        minsurreport.SetDataSource(MinSurResults)

        minsurreport.ParameterFields("PracticeName").CurrentValues.AddValue(SVToolMain.PracticeName)
        minsurreport.ParameterFields("PracticeCode").CurrentValues.AddValue(SVToolMain.PracticeCode)
        minsurreport.ParameterFields("AuditStart").CurrentValues.AddValue(SVToolMain.AuditStart)
        minsurreport.ParameterFields("AuditEnd").CurrentValues.AddValue(SVToolMain.AuditEnd)
        newreport.Show()
    End Sub
#End Region

#Region "Node Building"

    ''' <summary>
    ''' Each grouping routine clears the tree first. Only one radio button is checked at a time, so
    ''' one grouping is built. Error roots are appended afterwards when the error menu item is
    ''' checked.
    ''' </summary>
    Public Sub createNodes()
        If AuditState Then
            If radioBtnByProcedure.Checked Then GroupByProcedure()
            If radioBtnByPass.Checked Then GroupByPass()
            If radioBtnFullList.Checked Then GroupByPatient()
            If errorMenu.Checked Then
                If TriggerErrors.Nodes.Count > 0 Then Tab.addNode(TriggerErrors)
                If UnhandledErrors.Nodes.Count > 0 Then Tab.addNode(UnhandledErrors)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One node per enabled patient, with a child per procedure built by PatientNode.
    ''' </summary>
    Private Sub GroupByPatient()
        Tab.clearTree()
        Dim AllNode As New TreeNode("All patients")
        For Each nodePatient As Patient In MinSur_Patients
            If nodePatient.Enabled Then AllNode.Nodes.Add(nodePatient.PatientNode)
        Next
        AllNode.Expand()
        Tab.addNode(AllNode)
    End Sub
    ''' <summary>
    ''' Heading counts come from the audit counters, while children come from the procedures of
    ''' enabled patients. Each heading is added only if it received children.
    ''' </summary>
    Private Sub GroupByPass()
        Tab.clearTree()
        Dim PassNode As New TreeNode("Passed (" & counts.GetCount("Pass") & ")")
        PassNode.ImageIndex = SVToolMain.TreeIcon.TickGreen
        PassNode.SelectedImageIndex = SVToolMain.TreeIcon.TickGreen
        Dim FailNode As New TreeNode("Failed (" & counts.GetCount("Fail") & ")")
        FailNode.ImageIndex = SVToolMain.TreeIcon.CrossRed
        FailNode.SelectedImageIndex = SVToolMain.TreeIcon.CrossRed

        For Each NodePatient As Patient In MinSur_Patients
            If NodePatient.Enabled Then NodePatient.AddPassFailNodes(PassNode, FailNode)
        Next
        If PassNode.Nodes.Count > 0 Then Tab.addNode(PassNode)
        If FailNode.Nodes.Count > 0 Then Tab.addNode(FailNode)
    End Sub

    ''' <summary>
    ''' Heading counts come from the type counters. Procedures of type 0 go under Unspecified, and
    ''' headings with no children are left out.
    ''' </summary>
    Private Sub GroupByProcedure()
        Tab.clearTree()
        Dim ExcisionNode As New TreeNode("Excisions (" & counts.GetCount("Excision") & ")")
        Dim IncisionNode As New TreeNode("Incisions (" & counts.GetCount("Incision") & ")")
        Dim InjectionNode As New TreeNode("Injections (" & counts.GetCount("Injection") & ")")
        Dim RingNode As New TreeNode("Ring Pessary (" & counts.GetCount("Ring") & ")")
        Dim ImplanonInsertionNode As New TreeNode("Contraceptive Insertion (" & counts.GetCount("ImplanonIns") & ")")
        Dim ImplanonRemovalNode As New TreeNode("Contraceptive Removal (" & counts.GetCount("ImplanonRem") & ")")
        Dim UnspecifiedNode As New TreeNode("Unspecified (" & counts.GetCount("Unspecified") & ")")
        For Each NodePatient As Patient In MinSur_Patients
            If NodePatient.Enabled Then NodePatient.AddProcedureNodes(IncisionNode, ExcisionNode, InjectionNode, RingNode, ImplanonInsertionNode, ImplanonRemovalNode, UnspecifiedNode)
        Next
        If IncisionNode.Nodes.Count > 0 Then Tab.addNode(IncisionNode)
        If ExcisionNode.Nodes.Count > 0 Then Tab.addNode(ExcisionNode)
        If InjectionNode.Nodes.Count > 0 Then Tab.addNode(InjectionNode)
        If RingNode.Nodes.Count > 0 Then Tab.addNode(RingNode)
        If ImplanonInsertionNode.Nodes.Count > 0 Then Tab.addNode(ImplanonInsertionNode)
        If ImplanonRemovalNode.Nodes.Count > 0 Then Tab.addNode(ImplanonRemovalNode)
        If UnspecifiedNode.Nodes.Count > 0 Then Tab.addNode(UnspecifiedNode)
    End Sub
#End Region

#Region "Patient Object Code"
    ''' <summary>
    ''' One Patient per key, in order of first appearance in the sorted audit rows. GetPatient fills
    ''' it, and the three grouping routines read it.
    ''' </summary>
    Protected MinSur_Patients As New ObjectModel.Collection(Of Patient)
    ''' <summary>
    ''' Columns are defined in the constructor. AddResult adds rows and the payment report reads
    ''' them.
    ''' </summary>
    Protected MinSurResults As New DataTable
    ''' <summary>
    ''' Holds one patient's identity and their Procedure list. Three members build the tree from
    ''' them: PatientNode builds one node per patient, AddProcedureNodes files each procedure under
    ''' a type heading, and AddPassFailNodes files it under pass or fail.
    ''' </summary>
    Protected Class Patient
        Public ReadOnly Property PatientsProcedures() As ObjectModel.Collection(Of Procedure)
            Get
                Return p_Procedures
            End Get
        End Property
        ''' <summary>
        ''' Names are lowered then title-cased, so "MCDONALD" becomes "Mcdonald". A null DateOfBirth
        ''' makes the cast throw, and because GetPatient is called inside doAudit's per-row Try,
        ''' that row is logged as an unhandled error.
        ''' </summary>
        Public Sub New(ByVal PatientRow As DataRow)
            p_Surname = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(PatientRow("Surname").ToString.ToLower)
            p_Forename = Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(PatientRow("Forename").ToString.ToLower)
            p_DateOfBirth = CType(PatientRow.Item("DateOfBirth"), Date)
            If Not IsDBNull(PatientRow("CHINumber")) Then
                p_CHInumber = PatientRow("CHINumber")
            End If
            p_PatientKey = PatientRow("PatientKey")

            ' A blank name leaves just the code. Otherwise it reads "Name (Code)".
            Dim SBCode As String = PatientRow("SeenByClinicianCode")
            Dim SBName As String = PatientRow("SeenByName")
            If SBName = "" Then
                p_SeenBy = SBCode
            Else
                p_SeenBy = SBName & " (" & SBCode & ")"
            End If
        End Sub

        Private p_PatientKey As String
        ReadOnly Property PatientKey() As String
            Get
                Return p_PatientKey
            End Get
        End Property


        Private p_Surname As String
        ReadOnly Property Surname() As String
            Get
                Return p_Surname
            End Get
        End Property

        Private p_Forename As String
        ReadOnly Property Forename() As String
            Get
                Return p_Forename
            End Get
        End Property

        Private p_DateOfBirth As DateTime
        ReadOnly Property DateOfBirth() As DateTime
            Get
                Return p_DateOfBirth
            End Get
        End Property

        ''' <summary>
        ''' Defaults to empty, so node text ends with "CHI: " when the row has no CHI number.
        ''' </summary>
        Private p_CHInumber As String = ""
        Private p_SeenBy As String
        ReadOnly Property SeenBy() As String
            Get
                Return p_SeenBy
            End Get
        End Property


        ''' <summary>
        ''' Cleared only by Disable, which doAudit calls when a row throws. All three grouping
        ''' routines skip disabled patients.
        ''' </summary>
        Private p_enabled As Boolean = True
        Public Sub Disable()
            p_enabled = False
        End Sub
        Public ReadOnly Property Enabled() As Boolean
            Get
                Return p_enabled
            End Get
        End Property

        Private p_Procedures As New ObjectModel.Collection(Of Procedure)
        ''' <summary>
        ''' The function name holds the new Procedure, which is appended before it is returned.
        ''' Procedure order is therefore creation order.
        ''' </summary>
        Public Function NewProcedure(ByVal ProcedureDate As DateTime) As Procedure
            NewProcedure = New Procedure(ProcedureDate)
            p_Procedures.Add(NewProcedure)
        End Function
        ''' <summary>
        ''' Builds a new node on every read. Each procedure child gets a tick only when both
        ''' procedure and consent passed. Under it sit the procedure leaf, with its diagnoses when
        ''' the procedure passed, and the consent leaf.
        ''' </summary>
        Public ReadOnly Property PatientNode() As TreeNode
            Get
                Dim PatientTreeNode As New TreeNode
                PatientTreeNode.Text = p_Surname & ", " & p_Forename & " ; DOB: " & p_DateOfBirth.ToString("dd/MM/yyyy") & " ; CHI: " & p_CHInumber
                PatientTreeNode.ForeColor = Color.BlueViolet
                Dim PatientDetail As New TreeInfo(p_Surname, p_Forename, p_DateOfBirth, p_CHInumber, p_PatientKey, "Minor Surgery")
                PatientTreeNode.Tag = PatientDetail
                PatientDetail.IsMainNode = True
                PatientDetail.AllowDebug = True
                PatientDetail.ToolTipTitle = p_Surname & ", " & p_Forename
                For Each MinSurProcedure As Procedure In p_Procedures
                    Dim ProcedureNode As TreeNode
                    If MinSurProcedure.PassConsent And MinSurProcedure.PassProcedure Then
                        ProcedureNode = SVToolMain.addNode(PatientTreeNode, SVToolMain.TreeIcon.TickGreen, MinSurProcedure.ProcedureDate.ToString("dd/MM/yyyy") & " - " & MinSurProcedure.ProcedureName, "", "", Color.DarkGreen, Nothing)
                    Else
                        ProcedureNode = SVToolMain.addNode(PatientTreeNode, SVToolMain.TreeIcon.CrossRed, MinSurProcedure.ProcedureDate.ToString("dd/MM/yyyy") & " - " & MinSurProcedure.ProcedureName, "", "", Color.Red, Nothing)
                    End If

                    If MinSurProcedure.PassProcedure Then
                        MinSurProcedure.AddDiagNodes(SVToolMain.addNode(ProcedureNode, SVToolMain.TreeIcon.TickGreen, MinSurProcedure.ProcedureDate.ToString("dd/MM/yyyy") & " - " & MinSurProcedure.NodeText, "Read code: " & MinSurProcedure.ProcedureReadCode, "Procedure", Color.DarkGreen, Nothing))
                    Else
                        SVToolMain.addNode(ProcedureNode, SVToolMain.TreeIcon.CrossRed, MinSurProcedure.NodeText, "Must be recorded on same date as enhanced service", "Procedure", Color.Red, Nothing)
                    End If

                    If MinSurProcedure.PassConsent Then
                        SVToolMain.addNode(ProcedureNode, SVToolMain.TreeIcon.TickGreen, MinSurProcedure.ConsentDate.ToString("dd/MM/yyyy") & " - Consent", "Read code: " & MinSurProcedure.ConsentReadCode, "Consent", Color.DarkGreen, Nothing)
                    Else
                        SVToolMain.addNode(ProcedureNode, SVToolMain.TreeIcon.CrossRed, "Consent not recorded", "Consent is required no more than 28 days prior", "Consent", Color.Red, Nothing)
                    End If
                Next
                Return PatientTreeNode
            End Get
        End Property

        ''' <summary>
        ''' Creates a separate node per procedure, so a patient with three entries appears three
        ''' times, each under the heading for its type.
        ''' </summary>
        Public Sub AddProcedureNodes(ByVal IncisionNode As TreeNode, ByVal ExcisionNode As TreeNode, ByVal InjectionNode As TreeNode, ByVal RingNode As TreeNode, ByVal ImplanonInsertionNode As TreeNode, ByVal ImplanonRemovalNode As TreeNode, ByVal UnspecifiedNode As TreeNode)
            For Each MinSurProcedure As Procedure In p_Procedures
                Dim PatientNode As New TreeNode
                PatientNode.Text = MinSurProcedure.ProcedureDate.ToString("dd/MM/yyyy") & " - " & p_Surname & ", " & p_Forename & " ; DOB: " & p_DateOfBirth.ToString("dd/MM/yyyy") & " ; CHI: " & p_CHInumber

                PatientNode.ForeColor = Color.BlueViolet
                Dim PatientDetail As New TreeInfo(p_Surname, p_Forename, p_DateOfBirth, p_CHInumber, p_PatientKey, "Minor Surgery")
                PatientNode.Tag = PatientDetail
                PatientDetail.IsMainNode = True
                PatientDetail.AllowDebug = True
                PatientDetail.ToolTipTitle = p_Surname & ", " & p_Forename

                If MinSurProcedure.PassProcedure And MinSurProcedure.PassConsent Then
                    PatientNode.ImageIndex = SVToolMain.TreeIcon.TickGreen
                    PatientNode.SelectedImageIndex = SVToolMain.TreeIcon.TickGreen
                Else
                    PatientNode.ImageIndex = SVToolMain.TreeIcon.CrossRed
                    PatientNode.SelectedImageIndex = SVToolMain.TreeIcon.CrossRed
                End If

                If MinSurProcedure.PassProcedure Then
                    MinSurProcedure.AddDiagNodes(SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.TickGreen, MinSurProcedure.ProcedureDate.ToString("dd/MM/yyyy") & " - " & MinSurProcedure.NodeText, "Read code: " & MinSurProcedure.ProcedureReadCode, "Procedure", Color.DarkGreen, Nothing))
                Else

                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.CrossRed, MinSurProcedure.NodeText, "Must be recorded on same date as enhanced service", "Procedure", Color.Red, Nothing)

                End If

                If MinSurProcedure.PassConsent Then
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.TickGreen, MinSurProcedure.ConsentDate.ToString("dd/MM/yyyy") & " - Consent", "Read code: " & MinSurProcedure.ConsentReadCode, "Consent", Color.DarkGreen, Nothing)
                Else
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.CrossRed, "Consent not recorded", "Consent is required no more than 28 days prior", "Consent", Color.Red, Nothing)

                End If

                Select Case MinSurProcedure.ProcedureType
                    Case 1 'Incision
                        IncisionNode.Nodes.Add(PatientNode)
                    Case 2 'Excision
                        ExcisionNode.Nodes.Add(PatientNode)
                    Case 3 'Injection
                        InjectionNode.Nodes.Add(PatientNode)
                    Case 4 'Ring
                        RingNode.Nodes.Add(PatientNode)
                    Case 5 'Implanon insert
                        ImplanonInsertionNode.Nodes.Add(PatientNode)
                    Case 6 'Implanon remove
                        ImplanonRemovalNode.Nodes.Add(PatientNode)
                    Case Else
                        UnspecifiedNode.Nodes.Add(PatientNode)
                End Select
            Next

        End Sub

        ''' <summary>
        ''' A procedure goes under PassNode only when both its procedure and consent passed.
        ''' Otherwise it goes under FailNode.
        ''' </summary>
        Public Sub AddPassFailNodes(ByVal PassNode As TreeNode, ByVal FailNode As TreeNode)
            For Each MinSurProcedure As Procedure In p_Procedures
                Dim PatientNode As New TreeNode
                PatientNode.Text = MinSurProcedure.ProcedureDate.ToString("dd/MM/yyyy") & " - " & p_Surname & ", " & p_Forename & " ; DOB: " & p_DateOfBirth.ToString("dd/MM/yyyy") & " ; CHI: " & p_CHInumber

                PatientNode.ForeColor = Color.BlueViolet
                Dim PatientDetail As New TreeInfo(p_Surname, p_Forename, p_DateOfBirth, p_CHInumber, p_PatientKey, "Minor Surgery")
                PatientNode.Tag = PatientDetail
                PatientDetail.IsMainNode = True
                PatientDetail.AllowDebug = True
                PatientDetail.ToolTipTitle = p_Surname & ", " & p_Forename

                If MinSurProcedure.PassProcedure And MinSurProcedure.PassConsent Then
                    PatientNode.ImageIndex = SVToolMain.TreeIcon.TickGreen
                    PatientNode.SelectedImageIndex = SVToolMain.TreeIcon.TickGreen
                    PassNode.Nodes.Add(PatientNode)
                Else
                    PatientNode.ImageIndex = SVToolMain.TreeIcon.CrossRed
                    PatientNode.SelectedImageIndex = SVToolMain.TreeIcon.CrossRed
                    FailNode.Nodes.Add(PatientNode)
                End If

                If MinSurProcedure.PassProcedure Then
                    MinSurProcedure.AddDiagNodes(SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.TickGreen, MinSurProcedure.ProcedureDate.ToString("dd/MM/yyyy") & " - " & MinSurProcedure.NodeText, "Read code: " & MinSurProcedure.ProcedureReadCode, "Procedure", Color.DarkGreen, Nothing))
                Else
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.CrossRed, MinSurProcedure.NodeText, "Must be recorded on same date as enhanced service", "Procedure", Color.Red, Nothing)

                End If

                If MinSurProcedure.PassConsent Then
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.TickGreen, MinSurProcedure.ConsentDate.ToString("dd/MM/yyyy") & " - Consent", "Read code: " & MinSurProcedure.ConsentReadCode, "Consent", Color.DarkGreen, Nothing)
                Else
                    SVToolMain.addNode(PatientNode, SVToolMain.TreeIcon.CrossRed, "Consent not recorded", "Consent is required no more than 28 days prior", "Consent", Color.Red, Nothing)

                End If

            Next
        End Sub

        ''' <summary>
        ''' Dates, read codes and type for one claimed procedure. Pass status is not stored but
        ''' derived from whether the read codes were set.
        ''' </summary>
        Public Class Procedure
            Public Sub New(ByVal ESdate As Date)
                p_StartDate = ESdate
            End Sub

            ''' <summary>
            ''' Starts as Nothing (Date.MinValue) but the constructor always replaces it with the
            ''' entry or procedure date.
            ''' </summary>
            Private p_StartDate As Date = Nothing
            Private p_ReadCode As String = ""
            Property ProcedureReadCode() As String
                Get
                    Return p_ReadCode
                End Get
                Set(ByVal value As String)
                    p_ReadCode = value
                End Set
            End Property

            Private p_Type As Integer = 0
            Property ProcedureType() As Integer
                Get
                    Return p_Type
                End Get
                Set(ByVal value As Integer)
                    p_Type = value
                End Set
            End Property

            ''' <summary>
            ''' Short label used in PatientNode headings. NodeText below is the longer leaf text.
            ''' Type 0 gives "Unspecified" here and "Procedure not recorded" there.
            ''' </summary>
            ReadOnly Property ProcedureName() As String
                Get
                    Select Case p_Type
                        Case 1 'Incision
                            Return "Incision"
                        Case 2 'Excision
                            Return "Excision"
                        Case 3 'Injection
                            Return "Injection"
                        Case 4 'Ring
                            Return "Ring Pessary"
                        Case 5 'Implanon insert
                            Return ServNameImpIns
                        Case 6 'Implanon remove
                            Return ServNameImpRem
                        Case Else
                            Return "Unspecified"
                    End Select
                End Get
            End Property
            ReadOnly Property NodeText() As String
                Get
                    Select Case p_Type
                        Case 1 'Incision
                            Return "Minor surgery done - Incision"
                        Case 2 'Excision
                            Return "Minor surgery done - Excision"
                        Case 3 'Injection
                            Return "Minor surgery done - Injection"
                        Case 4 'Ring
                            Return "Ring Pessary"
                        Case 5 'Implanon insert
                            Return ServNameImpIns
                        Case 6 'Implanon remove
                            Return ServNameImpRem
                        Case Else
                            Return "Procedure not recorded"
                    End Select
                End Get
            End Property

            Private c_ReadCode As String = ""
            Property ConsentReadCode() As String
                Get
                    Return c_ReadCode
                End Get
                Set(ByVal value As String)
                    c_ReadCode = value
                End Set
            End Property
            ''' <summary>
            ''' Stays Date.MinValue until a consent matches. The unspecified branch in doAudit
            ''' compares against that default.
            ''' </summary>
            Private c_StartDate As Date = Nothing
            Property ConsentDate() As Date
                Get
                    Return c_StartDate
                End Get
                Set(ByVal value As Date)
                    c_StartDate = value
                End Set
            End Property
            ''' <summary>
            ''' True once doAudit sets a procedure read code, which happens only for a matched
            ''' same-day procedure.
            ''' </summary>
            ReadOnly Property PassProcedure() As Boolean
                Get
                    If p_ReadCode <> "" Then Return True Else Return False
                End Get
            End Property
            ''' <summary>
            ''' True once a consent read code has been stored.
            ''' </summary>
            ReadOnly Property PassConsent() As Boolean
                Get
                    If c_ReadCode <> "" Then Return True Else Return False
                End Get
            End Property
            ReadOnly Property ProcedureDate() As Date
                Get
                    Return p_StartDate
                End Get
            End Property
            ''' <summary>
            ''' Adds one grey leaf with a blank icon per attached diagnosis. It is called only under
            ''' passed procedure leaves.
            ''' </summary>
            Public Sub AddDiagNodes(ByVal ParentNode As TreeNode)
                For Each DiagSurgery As Procedure.Diagnosis In p_Diags
                    SVToolMain.addNode(ParentNode, SVToolMain.TreeIcon.Blank, DiagSurgery.Description, "Read code: " & DiagSurgery.ReadCode, "", Color.DarkGray, Nothing)
                Next
            End Sub
            Private p_Diags As New ObjectModel.Collection(Of Diagnosis)
            Public Sub AddDiag(ByVal Description As String, ByVal Readcode As String)
                p_Diags.Add(New Procedure.Diagnosis(Description, Readcode))
            End Sub
            ''' <summary>
            ''' Fixed pair of description and read code, set once in the constructor.
            ''' </summary>
            Private Class Diagnosis
                Public Sub New(ByVal Description As String, ByVal ReadCode As String)
                    d_Description = Description
                    d_ReadCode = ReadCode
                End Sub
                Private d_Description As String
                ReadOnly Property Description() As String
                    Get
                        Return d_Description
                    End Get
                End Property
                Private d_ReadCode As String
                ReadOnly Property ReadCode() As String
                    Get
                        Return d_ReadCode
                    End Get
                End Property
            End Class
        End Class
    End Class


    ''' <summary>
    ''' Stays True until doAudit finds at least one audit row.
    ''' </summary>
    Private a_noPatients As Boolean = True
    Public ReadOnly Property NoPatients() As Boolean
        Get
            Return a_noPatients
        End Get
    End Property
#End Region

#Region "Radio Box"
    ''' <summary>
    ''' The button being unchecked also raises CheckedChanged. The Checked test makes only the newly
    ''' checked button rebuild the tree.
    ''' </summary>
    Private Sub radioBtnByPass_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnByPass.CheckedChanged
        If radioBtnByPass.Checked Then createNodes()
    End Sub

    Private Sub radioBtnFullList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnFullList.CheckedChanged
        If radioBtnFullList.Checked Then createNodes()
    End Sub

    Private Sub radioBtnByProcedure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnByProcedure.CheckedChanged
        If radioBtnByProcedure.Checked Then createNodes()
    End Sub
#End Region
End Class
