' Audits a near-patient testing enhanced service. It takes the patients that FillPatients returns
' for the trigger read code and turns each patient's high-risk treatment start and stop codes into
' HighRiskTreatment records held on an NPpatient. It then checks each treatment for a recent
' script in its drug group and for recent monitoring, and counts the passed and failed audit
' months. DoAudit must run first, on a BackgroundWorker. It fills the shared patients collection,
' the counts, NPResults, the Fails and export tables and the exclusion and error trees, and only
' then sets AuditState. createNodes, ToggleErrors and the report handlers read that state
' afterwards, and DebugPatient replays the matching for one patient key.
Imports EScroSVNew
Imports System.Collections.ObjectModel

Public Class fv_NearPatientTesting

    ''' <summary>
    ''' Filter text for DataTable.Select over the Scripts table. LIKE with a trailing % matches any
    ''' BNFCode that begins with the quoted prefix. DrugChapters returns this string for every type
    ''' 1 drug, so any script under these prefixes counts for any antipsychotic treatment, not only
    ''' for the drug named on the start code.
    ''' </summary>
    Protected Const Antipsychotics As String = "BNFCode LIKE '040201%' OR BNFCode LIKE '040202%'"
    ''' <summary>
    ''' Same kind of prefix filter, returned by DrugChapters for every type 2 drug. All ten prefixes
    ''' are joined with OR, so a script under any of them satisfies the script check for any
    ''' immunosuppressant treatment, whichever drug the start code named.
    ''' </summary>
    Protected Const Immunosuppressant As String = _
        "BNFCode LIKE '080201%' OR BNFCode LIKE '080202%' OR BNFCode LIKE '080101%' OR BNFCode LIKE '080103%' OR " & _
        "BNFCode LIKE '100103%' OR BNFCode LIKE '0105%' OR " & _
        "BNFCode LIKE '130503%' OR BNFCode LIKE '080105%' OR BNFCode LIKE '050110%' OR BNFCode LIKE '130502%'"
    ''' <summary>
    ''' Public filter made of the two prefixes of Antipsychotics followed by the ten of
    ''' Immunosuppressant, in the same order and joined with OR. It therefore matches exactly the
    ''' scripts that either of the two filters above matches.
    ''' </summary>
    Public Const Scripts As String = _
        "BNFCode LIKE '040201%' OR BNFCode LIKE '040202%' OR " & _
        "BNFCode LIKE '080201%' OR BNFCode LIKE '080202%' OR BNFCode LIKE '080101%' OR BNFCode LIKE '080103%' OR " & _
        "BNFCode LIKE '100103%' OR BNFCode LIKE '0105%' OR " & _
        "BNFCode LIKE '130503%' OR BNFCode LIKE '080105%' OR BNFCode LIKE '050110%' OR BNFCode LIKE '130502%'"
    ''' <summary>
    ''' Prefix for export descriptions. With " AA - " appended it gives, for example, "Near Patient:
    ''' AA - Olanzapine", with two spaces because the constant already ends in one.
    ''' </summary>
    Const ServiceName As String = "Near Patient: "
    Const ServiceCode As String = ""
    ''' <summary>
    ''' Set by DoAudit whenever a fail row is written for an active treatment. ReportFails shows a
    ''' message instead of the report while this is False.
    ''' </summary>
    Private HasFails As Boolean = False

#Region "Patient class"
    ''' <summary>
    ''' Holds one entry per patient key, created by getPatient during DoAudit and read afterwards by
    ''' the tree builders and the summary counts. Entries are appended, so their order is the order
    ''' in which patients were first audited.
    ''' </summary>
    Protected patients As New Collection(Of NPpatient)

    ''' <summary>
    ''' Hold patients whose enhanced service completed before the audit start. DoAudit files each
    ''' one under the year or the month node by comparing its dates with startOfYear, and sets both
    ''' labels at the end of the run.
    ''' </summary>
    Private TreeExcludeYear As New TreeNode
    Private TreeExcludeMonth As New TreeNode
    ''' <summary>
    ''' Trigger errors are filled by FillPatients, and unhandled errors by DoAudit's Catch block.
    ''' Both trees are shown only when errorMenu is checked at rebuild time, or when ToggleErrors is
    ''' called after the audit.
    ''' </summary>
    Private TriggerErrors As New TreeNode("Trigger Errors")
    Private UnhandledErrors As New TreeNode("Unhandled Errors")

    ''' <summary>
    ''' Groups of read codes registered in the constructor. GetWhere builds a Select filter for a
    ''' group, optionally limited to one flag. GetFlag returns the number given when a code was
    ''' added, and DoAudit uses it to tell stop reasons and glucose tests apart.
    ''' </summary>
    Protected ReadCodes As New readCodeList
    Private output As New outputDisplay
    ''' <summary>
    ''' Named counters. Every name later passed to Incriment or GetCount must match one of these
    ''' strings exactly, so renaming an entry here means renaming it at each call as well.
    ''' </summary>
    Protected counts As New CountObject("Current Pass", _
                                        "Passed", _
                                        "Failed", _
                                        "PassScript", _
                                        "PassMonitoring", _
                                        "Drugs for Arrhythmias", _
                                        "Pass Arrhythmias", _
                                        "Atypical Antipsychotics", _
                                        "Pass Atypical Antipsychotics", _
                                        "Fail Atypical Antipsychotics", _
                                        "Immunosuppressant Drugs", _
                                        "Pass Immunosuppressant", _
                                        "Fail Immunosuppressant", _
                                        "Unspecified", _
                                        "Months Passed", _
                                        "Months Failed", _
                                        "Inactive", _
                                        "No treatment", _
                                        "Vaccinations", "Pass Vaccinations")
    ''' <summary>
    ''' Monthly rates. DoAudit writes one export row per passed month at the rate for the drug type.
    ''' It also multiplies the rates by the current pass and fail counts for the money summary.
    ''' Example: 3 passed antipsychotic months give three export rows of 6.25 each.
    ''' </summary>
    Const ImmPayment As Decimal = 7.99
    Const AAPayment As Decimal = 6.25
    ''' <summary>
    ''' Set only at the end of DoAudit, from the pass counters, and exposed through AAClaims and
    ''' ImmClaims. They stay 0 when no trigger patients were found.
    ''' </summary>
    Private ImmClaimCount As Integer = 0
    Private AAClaimCount As Integer = 0
    ''' <summary>
    ''' False until DoAudit has finished. createNodes and ToggleErrors do nothing before then, so
    ''' calling them early changes nothing on the tab.
    ''' </summary>
    Private AuditState As Boolean
    ''' <summary>
    ''' Collects the per-patient traces built by DebugPatient before they are written to the Debug
    ''' table.
    ''' </summary>
    Private NPDebug As New ServiceDebug("Near-Patient Testing")
    Private Tab As ServiceTab

    ''' <summary>
    ''' Starts True and is cleared as soon as one trigger patient is audited rather than only
    ''' reported. NoPatients exposes it.
    ''' </summary>
    Private a_noPatients As Boolean = True

    ''' <summary>
    ''' State for one patient: the identity shown on every tree node, the treatments built by
    ''' DoAudit, the last-year glucose flag, and a set of antipsychotic initiation and ECG dates
    ''' whose checks are measured against the audit period. The node methods read the results that
    ''' DoAudit wrote into each HighRiskTreatment.
    ''' </summary>
    Protected Class NPpatient
        Private p_enabled As Boolean = True
        Private p_patientKey As String
        Public ReadOnly Property patientKey() As String
            Get
                Return p_patientKey
            End Get
        End Property
        Private p_surname As String
        Private p_forename As String
        Private p_CHINumber As String
        Private p_dateofbirth As Date
        Private p_FBG As Boolean = False
        ''' <summary>
        ''' Filled by addTreatment while DoAudit walks the start codes newest first, so a patient's
        ''' treatments sit roughly newest first. The tree builders keep that order.
        ''' </summary>
        Public treatments As New Collection(Of HighRiskTreatment)

        ' Stuff for antipsychotic treatment initiation

        Private _CurrentInitDate As Date = Nothing
        ''' <summary>
        ''' The default Date (Nothing) and empty strings in these fields mean not recorded. The ECG
        ''' and initiation properties test for that default before doing any date arithmetic.
        ''' </summary>
        Private _CurrentInitDrug As String = ""
        ''' <summary>
        ''' Any entry here makes ConflictingInitiations True and therefore PassInit False, whatever
        ''' the ECG dates are.
        ''' </summary>
        Private ConflictingTreatments As New Collection(Of HighRiskTreatment)
        Private _ECGDate As Date = Nothing
        Private _ECGReadCode As String = ""
        Private _LastECGDate As Date = Nothing
        Private _LastECGReadCode As String = ""

        ''' <summary>
        ''' Stores the identity values from which every TreeInfo built by this patient's node
        ''' methods is constructed.
        ''' </summary>
        Public Sub New(ByVal patientkey As String, _
                       ByVal surname As String, _
                       ByVal forename As String, _
                       ByVal dateOfBirth As Date, _
                       ByVal chinumber As String _
                       )

            p_patientKey = patientkey
            p_surname = surname
            p_forename = forename
            p_dateofbirth = dateOfBirth
            p_CHINumber = chinumber
        End Sub
        ''' <summary>
        ''' Wraps one start code as a treatment. Pass Nothing as enddate for an open treatment,
        ''' which IsOpen and the tree text test for. Extension keeps the start code's free text, so
        ''' the tooltips can show it when the drug was not recognised.
        ''' </summary>
        Public Sub addTreatment(ByVal DrugName As String, ByVal ReadCode As String, ByVal startdate As Date, ByVal enddate As Date, ByVal Extension As String)
            Dim newTreatment As New HighRiskTreatment
            newTreatment.DrugName = DrugName
            newTreatment.ReadCode = ReadCode
            newTreatment.StartDate = startdate
            newTreatment.EndDate = enddate
            newTreatment.extension = Extension
            treatments.Add(newTreatment)
        End Sub
        ''' <summary>
        ''' Builds the patient node for either the active or the inactive treatments of type 1 and
        ''' above. These are grouped under an antipsychotic parent and a parent for every other
        ''' type. Each treatment node gets children for the years-of-activity warning, the paid
        ''' months, the start date, the script, monitoring and vaccination results, and the stop
        ''' date. The caller adds the node only when it has children.
        ''' </summary>
        Public Function GetPatientNode(Optional ByVal Active As Boolean = True) As TreeNode
            Dim PatientNode As New TreeNode
            PatientNode.ForeColor = Color.BlueViolet
            Dim info As New TreeInfo(p_surname, p_forename, p_dateofbirth, p_CHINumber, patientKey, "Near-Patient Testing")
            PatientNode.Text = info.NodeText(Nothing, "")
            PatientNode.Tag = info
            info.AllowDebug = True
            info.ToolTipTitle = p_surname & ", " & p_forename
            ' Counts cycles that did not produce a current claim. If there are any, the patient's
            ' tooltip asks the user to force a claim on the relevant cycle.
            Dim FailedCycles As Integer = 0
            If treatments.Count > 0 Then
                Dim AAparentNode As New TreeNode("Atypical Antipsychotics")
                AAparentNode.Tag = info.Clone
                AAparentNode.ForeColor = Color.Blue
                Dim IMMparentNode As New TreeNode("Immunosuppressant Drugs")
                IMMparentNode.Tag = info.Clone
                IMMparentNode.ForeColor = Color.Blue
                For Each t As HighRiskTreatment In treatments
                    ' Unspecified (type 0) treatments count as failed even though they are not
                    ' drawn here. A patient whose only treatment is an unrecognised drug still
                    ' gets the force-claim tooltip.
                    If t.DrugType = 0 Then FailedCycles += 1
                    ' Only treatments whose Active matches the parameter are drawn. Calling this
                    ' once with True and once with False therefore splits a patient's treatments
                    ' between the active and inactive trees without overlap.
                    If t.Active = Active And t.DrugType > 0 Then
                        Dim parentNode As TreeNode
                        Select Case t.DrugType
                            Case 1
                                parentNode = AAparentNode
                            ' Every type above 1 lands here, so a type 3 treatment would be shown
                            ' under "Immunosuppressant Drugs".
                            Case Else
                                parentNode = IMMparentNode
                        End Select
                        Dim treatmentNode As New TreeNode
                        Dim treatmentInfo As TreeInfo = info.Clone
                        treatmentInfo.IsMainNode = True
                        treatmentNode.Tag = treatmentInfo
                        ' Active is False only for Sulfasalazine after its first year, and
                        ' MaxYearsOfActivity returns 1 for that drug, so in practice the warning
                        ' reads "1 year".
                        If Not t.Active Then
                            treatmentNode.ForeColor = Color.DarkGray
                            treatmentNode.ImageIndex = 0
                            treatmentNode.SelectedImageIndex = 0
                            treatmentInfo.AllowForceClaim = True
                            Dim YearsActive As String
                            Dim ActivitySubNode As New TreeNode
                            If t.MaxYearsOfActivity = 1 Then
                                YearsActive = "1 year"
                            Else
                                YearsActive = t.MaxYearsOfActivity & " years"
                            End If
                            ActivitySubNode.Text = "This patient has been on this treatment for over " & YearsActive
                            treatmentInfo.ToolTipText = "This patient has been on this treatment for over " & YearsActive & "." & vbNewLine & "If this patient is not stable you are required to force this claim."
                            ActivitySubNode.ForeColor = Color.Red
                            ActivitySubNode.ImageIndex = SVToolMain.TreeIcon.Fail
                            ActivitySubNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                            ActivitySubNode.Tag = treatmentInfo.Clone
                            treatmentNode.Nodes.Add(ActivitySubNode)
                        End If
                        ' currentPass is set only for active treatments with both current checks
                        ' passing. An inactive node is therefore restyled red with the fail icon
                        ' here, after the grey inactive styling above.
                        If t.currentPass Then
                            treatmentNode.ForeColor = Color.DarkGreen
                            treatmentNode.ImageIndex = SVToolMain.TreeIcon.Pass
                            treatmentNode.SelectedImageIndex = SVToolMain.TreeIcon.Pass
                        Else
                            treatmentNode.ForeColor = Color.Red
                            FailedCycles += 1
                            treatmentNode.ImageIndex = SVToolMain.TreeIcon.Fail
                            treatmentNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                            treatmentInfo.AllowForceClaim = True
                        End If
                        ' Shows how many audit months passed for this treatment. DoAudit wrote the
                        ' same number of export rows for it.
                        If t.monthsPassed > 0 Then
                            Dim paymentnode As New TreeNode
                            If t.monthsPassed = 1 Then
                                paymentnode.Text = "This claim is valid for 1 month of payment"
                            Else
                                paymentnode.Text = "This claim is valid for " & t.monthsPassed & " months of payment"
                            End If
                            paymentnode.Tag = info.Clone
                            paymentnode.ForeColor = Color.DarkGray
                            treatmentNode.Nodes.Add(paymentnode)
                        End If

                        ' Nodes.Add with a string returns the new node, so its colour, icon and
                        ' tag are set after it is already attached.
                        Dim initNode As TreeNode = treatmentNode.Nodes.Add(t.StartDate.ToShortDateString & " - High risk treatment started")
                        initNode.ForeColor = Color.DarkGreen
                        initNode.ImageIndex = SVToolMain.TreeIcon.Pass
                        initNode.SelectedImageIndex = SVToolMain.TreeIcon.Pass
                        initNode.Tag = treatmentInfo.Clone
                        ' These result nodes belong to the treatment and are filled by DoAudit.
                        ' One whose text is still empty was never examined, for example for a drug
                        ' without a script filter, so it is left out.
                        If t.scriptNode.Text <> "" Then treatmentNode.Nodes.Add(t.scriptNode)
                        If t.monitoringNode.Text <> "" Then treatmentNode.Nodes.Add(t.monitoringNode)
                        If t.vaccinationNode.Text <> "" Then treatmentNode.Nodes.Add(t.vaccinationNode)
                        ' EndDate equal to Nothing is Date's default value and marks an open
                        ' treatment, shown as "start - drug". A closed treatment shows both dates
                        ' and gets an extra grey stopped child.
                        If t.EndDate = Nothing Then
                            treatmentNode.Text = t.StartDate.ToShortDateString & " - " & t.DrugName
                        Else
                            treatmentNode.Text = t.StartDate.ToShortDateString & " to " & t.EndDate.ToShortDateString & " - " & t.DrugName
                            Dim EndNode As TreeNode = treatmentNode.Nodes.Add(t.EndDate.ToShortDateString & " - High risk treatment stopped")
                            EndNode.ForeColor = Color.DarkGray
                        End If
                        If Not t.Active Then treatmentNode.Text += " - Inactive"
                        parentNode.Nodes.Add(treatmentNode)
                    End If
                Next
                ' Empty group parents are dropped. A patient with no drawn treatments therefore
                ' gets a node with no children, which the caller skips.
                If AAparentNode.Nodes.Count > 0 Then PatientNode.Nodes.Add(AAparentNode)
                If IMMparentNode.Nodes.Count > 0 Then PatientNode.Nodes.Add(IMMparentNode)
            End If
            ' Set after the loop, so the message replaces the tooltip on the patient's own
            ' TreeInfo, from which the treatment infos were cloned earlier.
            If FailedCycles > 0 Then info.ToolTipText = "One or more cycles of treatment have failed to generate a claim." & vbNewLine & "To force a claim please select the relevant cycle of treatment."
            Return PatientNode
        End Function

        ''' <summary>
        ''' Returns a patient node whose children are the type 0 treatments, active or not. These
        ''' are treatments whose start code free text matched no known drug. Every child is marked
        ''' failed and force-claimable, and its tooltip shows the free text or notes that there was
        ''' none.
        ''' </summary>
        Public Function GetUnspecifiedNodes() As TreeNode
            Dim UnspecifiedNode As New TreeNode
            Dim info As New TreeInfo(p_surname, p_forename, p_dateofbirth, p_CHINumber, patientKey, "Near-Patient Testing")
            UnspecifiedNode.Text = info.NodeText(Nothing, "")
            UnspecifiedNode.Tag = info
            info.AllowDebug = True
            info.AllowForceClaim = True
            info.IsMainNode = True
            info.ToolTipTitle = p_surname & ", " & p_forename
            UnspecifiedNode.ForeColor = Color.BlueViolet
            For Each t As HighRiskTreatment In treatments
                If t.DrugType = 0 Then
                    Dim unspecifiedTreatmentNode As New TreeNode
                    Dim unspecTreatmentInfo As TreeInfo = info.Clone
                    unspecifiedTreatmentNode.Tag = unspecTreatmentInfo
                    ' Uses a fixed day/month/year format, unlike the short date format used by the
                    ' other node builders.
                    unspecifiedTreatmentNode.Text = t.StartDate.ToString("dd/MM/yyyy") & " - Other drug"
                    unspecifiedTreatmentNode.ImageIndex = SVToolMain.TreeIcon.Fail
                    unspecifiedTreatmentNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                    unspecifiedTreatmentNode.ForeColor = Color.Red
                    unspecTreatmentInfo.AllowForceClaim = True
                    unspecTreatmentInfo.ToolTipTitle = "High risk treatment started"

                    ' "No entry" and an empty string both count as no free text. Any other value
                    ' is shown verbatim in the tooltip.
                    If t.extension = "No entry" Or t.extension = "" Then
                        unspecTreatmentInfo.ToolTipText = "The near patient drug being used for this treatment could not be identified. Claims for other drugs must be forced." & vbNewLine & _
                            "There was no data recorded in the read code free text." & vbNewLine & _
                            "Read code: " & t.ReadCode
                    Else
                        unspecTreatmentInfo.ToolTipText = "The near patient drug being used for this treatment could not be identified. Claims for other drugs must be forced." & vbNewLine & _
                            "Read code free text: " & t.extension & vbNewLine & _
                            "Read code: " & t.ReadCode
                    End If

                    ' The patient node itself is always returned. groupByPatient adds it only when
                    ' at least one child was added here.
                    UnspecifiedNode.Nodes.Add(unspecifiedTreatmentNode)
                End If
            Next
            Return UnspecifiedNode
        End Function
        ''' <summary>
        ''' Returns a patient node that gets a single failed "No current high risk treatment" child,
        ''' but only when the patient has no treatments at all. Otherwise the node has no children,
        ''' and the callers leave it out.
        ''' </summary>
        Public Function GetNoTreatmentNode() As TreeNode
            Dim patientNode As New TreeNode
            Dim info As New TreeInfo(p_surname, p_forename, p_dateofbirth, p_CHINumber, patientKey, "Near-Patient Testing")
            patientNode.Text = info.NodeText(Nothing, "")
            patientNode.Tag = info
            info.AllowDebug = True
            info.AllowForceClaim = True
            info.IsMainNode = True
            info.ToolTipTitle = p_surname & ", " & p_forename
            patientNode.ForeColor = Color.BlueViolet
            If treatments.Count = 0 Then
                Dim noTreatmentNode As TreeNode = patientNode.Nodes.Add("No current high risk treatment")
                Dim treatmentInfo As TreeInfo = info.Clone
                noTreatmentNode.Tag = treatmentInfo
                treatmentInfo.AllowForceClaim = True
                treatmentInfo.ToolTipTitle = "High risk treatment started"
                treatmentInfo.ToolTipText = "No current entry for high risk treatment started." & vbNewLine & vbNewLine & _
                                            "For patients being treated with Amiodarone - this drug is no longer included in the enhanced service, " & vbNewLine & _
                                            "if the patient is not being treated with any other included high risk treatments, enhanced service" & vbNewLine & _
                                            "completed should be recorded prior to 1st April 2013." & vbNewLine & vbNewLine & _
                                            "High risk treatment started must be recorded at least once on or before the" & vbNewLine & _
                                            "enhanced service was commenced." & vbNewLine & vbNewLine & _
                                            "If the patient has completed the high risk treatment, enhanced service" & vbNewLine & _
                                            "complete should be recorded on the date high risk treatment stopped."
                noTreatmentNode.ForeColor = Color.Red
                noTreatmentNode.ImageIndex = SVToolMain.TreeIcon.Fail
                noTreatmentNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
            End If
            Return patientNode
        End Function

        Public ReadOnly Property HasTreatments() As Boolean
            Get
                ' True as soon as DoAudit has added any treatment, including an unspecified one.
                ' An unrecognised drug therefore keeps a patient out of the no-treatment path.
                Return treatments.Count <> 0
            End Get
        End Property

        Public ReadOnly Property HasAntipsychotic() As Boolean
            Get
                ' Reads DrugType, which is recomputed from DrugName on each access, and returns at
                ' the first antipsychotic.
                For Each t As HighRiskTreatment In treatments
                    If t.DrugType = 1 Then Return True
                Next
                Return False
            End Get
        End Property

        Public ReadOnly Property HasImmunosuppressant() As Boolean
            Get
                ' Same scan for the first type 2 treatment. The summary uses it to count each
                ' immunosuppressant patient once, however many treatments the patient has.
                For Each t As HighRiskTreatment In treatments
                    If t.DrugType = 2 Then Return True
                Next
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds a patient node that holds only the treatments of one drug type whose Active
        ''' matches ActivePatients. groupByDrugType calls it for types 1 and 2 in both states, and
        ''' for type 0 as active. Type 0 nodes get the unidentified-drug tooltip; other types get
        ''' the same children that GetPatientNode gives them.
        ''' </summary>
        Public Function getTypeNodes(ByVal Type As Integer, Optional ByVal ActivePatients As Boolean = True) As TreeNode
            Dim PatientNode As New TreeNode
            PatientNode.ForeColor = Color.BlueViolet
            Dim info As New TreeInfo(p_surname, p_forename, p_dateofbirth, p_CHINumber, patientKey, "Near-Patient Testing")
            PatientNode.Text = info.NodeText(Nothing, "")
            PatientNode.Tag = info
            info.AllowDebug = True
            info.ToolTipTitle = p_surname & ", " & p_forename
            Dim FailedCycles As Integer = 0

            ' With no treatments at all, the Else branch adds a failed "No current active high
            ' risk treatment" child instead.
            If treatments.Count > 0 Then
                For Each t As HighRiskTreatment In treatments
                    If t.Active = ActivePatients Then
                        If t.DrugType = Type Then
                            Dim treatmentNode As New TreeNode
                            ' The name joins key, surname and forename, so all treatment nodes of
                            ' one patient share the same Name.
                            treatmentNode.Name = p_patientKey & "_" & p_surname & "_" & p_forename
                            Dim treatmentInfo As TreeInfo = info.Clone
                            treatmentInfo.IsMainNode = True
                            treatmentNode.Tag = treatmentInfo
                            ' A type 0 treatment is drawn only when Type is 0. It always fails and
                            ' always adds to FailedCycles.
                            If t.DrugType = 0 Then
                                treatmentNode.Text = t.StartDate.ToShortDateString & " - Other drug"
                                treatmentInfo.ToolTipTitle = "High risk treatment started"
                                treatmentInfo.AllowForceClaim = True
                                If t.extension = "No entry" Or t.extension = "" Then
                                    treatmentInfo.ToolTipText = "The near patient drug being used for this treatment could not be identified. Claims for other drugs must be forced." & vbNewLine & _
                                        "There was no data recorded in the read code's free text." & vbNewLine & _
                                        "Read code: " & t.ReadCode
                                Else
                                    treatmentInfo.ToolTipText = "The near patient drug being used for this treatment could not be identified. Claims for other drugs must be forced." & vbNewLine & _
                                        "Read code free text: " & t.extension & vbNewLine & _
                                        "Read code: " & t.ReadCode
                                End If
                                ' Sets force-claim on the patient's own info as well as the
                                ' treatment's, so the patient node also allows a forced claim.
                                info.AllowForceClaim = True
                                treatmentNode.ImageIndex = SVToolMain.TreeIcon.Fail
                                treatmentNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                                treatmentNode.ForeColor = Color.Red
                                FailedCycles += 1
                            Else
                                ' For active treatments the icon follows currentPass. Inactive
                                ' ones get the grey style and the years-of-activity warning
                                ' instead.
                                If t.Active Then
                                    If t.currentPass Then
                                        treatmentNode.ImageIndex = SVToolMain.TreeIcon.Pass
                                        treatmentNode.SelectedImageIndex = SVToolMain.TreeIcon.Pass
                                        treatmentNode.ForeColor = Color.DarkGreen
                                    Else
                                        treatmentNode.ImageIndex = SVToolMain.TreeIcon.Fail
                                        treatmentNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                                        treatmentNode.ForeColor = Color.Red
                                    End If
                                Else
                                    treatmentNode.ForeColor = Color.DarkGray
                                    treatmentNode.ImageIndex = 0
                                    treatmentNode.SelectedImageIndex = 0
                                    treatmentInfo.AllowForceClaim = True
                                    Dim YearsActive As String
                                    Dim ActivitySubNode As New TreeNode
                                    If t.MaxYearsOfActivity = 1 Then
                                        YearsActive = "1 year"
                                    Else
                                        YearsActive = t.MaxYearsOfActivity & " years"
                                    End If
                                    ActivitySubNode.Text = "This patient has been on this treatment for over " & YearsActive
                                    treatmentInfo.ToolTipText = "This patient has been on this treatment for over " & YearsActive & "." & vbNewLine & "If this patient is not stable you are required to force this claim."
                                    ActivitySubNode.ForeColor = Color.Red
                                    ActivitySubNode.ImageIndex = SVToolMain.TreeIcon.Fail
                                    ActivitySubNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                                    ActivitySubNode.Tag = treatmentInfo.Clone
                                    treatmentNode.Nodes.Add(ActivitySubNode)
                                End If
                                If t.monthsPassed > 0 Then
                                    Dim paymentnode As New TreeNode
                                    If t.monthsPassed = 1 Then
                                        paymentnode.Text = "This claim is valid for 1 month of payment"
                                    Else
                                        paymentnode.Text = "This claim is valid for " & t.monthsPassed & " months of payment"
                                    End If
                                    paymentnode.Tag = info.Clone
                                    paymentnode.ForeColor = Color.DarkGray
                                    treatmentNode.Nodes.Add(paymentnode)
                                End If

                                Dim initNode As TreeNode = treatmentNode.Nodes.Add(t.StartDate.ToShortDateString & " - High risk treatment started")
                                initNode.ForeColor = Color.DarkGreen
                                initNode.ImageIndex = SVToolMain.TreeIcon.Pass
                                initNode.SelectedImageIndex = SVToolMain.TreeIcon.Pass
                                initNode.Tag = treatmentInfo.Clone
                                If t.scriptNode.Text <> "" Then treatmentNode.Nodes.Add(t.scriptNode)
                                If t.monitoringNode.Text <> "" Then treatmentNode.Nodes.Add(t.monitoringNode)
                                If t.vaccinationNode.Text <> "" Then treatmentNode.Nodes.Add(t.vaccinationNode)
                                ' Only an open treatment that is not currently passing adds to
                                ' FailedCycles here. A closed failing treatment is drawn red, but
                                ' it does not change the patient's tooltip in this method.
                                If t.EndDate = Nothing Then
                                    treatmentNode.Text = t.StartDate.ToShortDateString & " - " & t.DrugName
                                    ' Check that they are actually passing this treatment
                                    If Not t.currentPass Then
                                        FailedCycles += 1
                                        treatmentInfo.AllowForceClaim = True
                                    End If
                                Else
                                    treatmentNode.Text = t.StartDate.ToShortDateString & " to " & t.EndDate.ToShortDateString & " - " & t.DrugName
                                    Dim EndNode As TreeNode = treatmentNode.Nodes.Add(t.EndDate.ToShortDateString & " - High risk treatment stopped")
                                    EndNode.ForeColor = Color.DarkGray
                                End If
                            End If
                            PatientNode.Nodes.Add(treatmentNode)
                        End If
                    End If
                Next
            Else
                ' Reached only when the patient has no treatments. groupByDrugType calls this
                ' method only for patients that have treatments, and uses GetNoTreatmentNode for
                ' the others.
                Dim noActiveTreatmentNode As TreeNode = PatientNode.Nodes.Add("No current active high risk treatment")
                Dim treatmentInfo As TreeInfo = info.Clone
                noActiveTreatmentNode.Tag = treatmentInfo
                treatmentInfo.AllowForceClaim = True
                treatmentInfo.ToolTipTitle = "High Risk Treatment Started"
                treatmentInfo.ToolTipText = "No currently active entry for high risk treatment started." & vbNewLine & vbNewLine & _
                   "High risk treatment started must be recorded at least once on or before the enhanced service was commenced" & _
                   vbNewLine & "but not ended prior to the audit period." & vbNewLine & vbNewLine & _
                   "If the patient has completed high risk treatment they should be recorded as Enhanced service complete when" & _
                   vbNewLine & "they last had high risk treatment stopped."
                noActiveTreatmentNode.ForeColor = Color.Red
                noActiveTreatmentNode.ImageIndex = SVToolMain.TreeIcon.Fail
                noActiveTreatmentNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail

            End If
            ' Same tooltip rule as GetPatientNode, applied to the patient's info after the loop.
            If FailedCycles > 0 Then info.ToolTipText = "One or more cycles of treatment have failed to generate a claim." & vbNewLine & "To force a claim please select the relevant cycle of treatment."
            Return PatientNode
        End Function

        ' Stuff for the near-patient tests
        ' Antipsychotic treatment initiation
        ' only concerned with init for passing either existing treatment or new treatments during audit period
        ' minimum period of services should be passed even if iniated outside audit
        ' need to keep track of conflicting ECG
        ' ECG valid from current init date for
        ' 31 days before current init to a period of 31 days after 
        Public Property FBGinLastYear() As Boolean
            Get
                ' DoAudit sets this to True when an antipsychotic patient has a qualifying glucose
                ' monitoring code in the year up to AuditEnd. The summary turns it into a
                ' percentage of antipsychotic patients.
                Return p_FBG
            End Get
            Set(ByVal value As Boolean)
                p_FBG = value
            End Set
        End Property

        ''' <summary>
        ''' Called from DoAudit's Catch block. Both tree builders skip disabled patients, so a
        ''' patient whose audit threw is not shown.
        ''' </summary>
        Public Sub Disable()
            p_enabled = False
        End Sub
        Public ReadOnly Property Enabled() As Boolean
            Get
                Return p_enabled
            End Get
        End Property
        ''' <summary>
        ''' The antipsychotic initiation date that the ECG checks are measured from. Its default
        ''' value means none, which AAInitAvailable and the search-date properties test for.
        ''' </summary>
        Property CurrentInitDate() As Date
            Get
                Return _CurrentInitDate
            End Get
            Set(ByVal theDate As Date)
                _CurrentInitDate = theDate
            End Set
        End Property
        Property CurrentInitDrug() As String
            Get
                Return _CurrentInitDrug
            End Get
            Set(ByVal value As String)
                _CurrentInitDrug = value
            End Set
        End Property
        ReadOnly Property ECGMinSearchDate() As Date
            Get
                'Returns the earliest date that a valid ECG can be recorded
                If _CurrentInitDate = Nothing Then Return Nothing
                ' Example: a CurrentInitDate of 15/03/2014 gives 12/02/2014 here and 15/04/2014
                ' from ECGMaxSearchDate.
                Return _CurrentInitDate.AddDays(-31)
            End Get
        End Property
        ReadOnly Property ECGMaxSearchDate() As Date
            Get
                'Returns the last date that a valid ECG can be recorded
                If _CurrentInitDate = Nothing Then Return Nothing
                ' Together with ECGMinSearchDate this makes a 63-day inclusive window: 31 days
                ' either side of the initiation date, plus the day itself.
                Return _CurrentInitDate.AddDays(31)
            End Get
        End Property
        ''' <summary>
        ''' True once CurrentInitDate holds a date. IncludeInitiation returns False without it.
        ''' </summary>
        ReadOnly Property AAInitAvailable() As Boolean
            Get
                Return _CurrentInitDate <> Nothing
            End Get
        End Property
        ''' <summary>
        ''' The ECG matched to the current initiation. The default value means none, and it makes
        ''' PassECG False.
        ''' </summary>
        Property ECGDate() As Date
            Get
                Return _ECGDate
            End Get
            Set(ByVal theDate As Date)
                _ECGDate = theDate
            End Set
        End Property
        Property LastECGDate() As Date
            Get
                Return _LastECGDate
            End Get
            Set(ByVal theDate As Date)
                _LastECGDate = theDate
            End Set
        End Property
        Property LastECGReadCode() As String
            Get
                Return _LastECGReadCode
            End Get
            Set(ByVal value As String)
                _LastECGReadCode = value
            End Set
        End Property
        Property ECGReadCode() As String
            Get
                Return _ECGReadCode
            End Get
            Set(ByVal value As String)
                _ECGReadCode = value
            End Set
        End Property

        Public ReadOnly Property PassECG() As Boolean
            Get
                ' Logic:
                ' See if the ECG is within 31 days of the current mapped event
                If ECGDate = Nothing Or _CurrentInitDate = Nothing Then Return False
                ' Both bounds are inclusive. Example: for an initiation on 15/03/2014, an ECG on
                ' 12/02/2014 passes and one on 11/02/2014 does not.
                Return ECGDate >= ECGMinSearchDate And ECGDate <= ECGMaxSearchDate
            End Get
        End Property
        'If we pass on init date or ECG date it will be this date
        ' Selects the longest period possible
        Public ReadOnly Property InitClaimDate() As Date
            Get
                ' Takes the later of the two dates. Example: an initiation on 01/03/2014 with an
                ' ECG on 10/03/2014 gives 10/03/2014, while an ECG on 20/02/2014 gives 01/03/2014.
                If ECGDate = Nothing Then
                    Return _CurrentInitDate
                ElseIf ECGDate > _CurrentInitDate Then
                    Return ECGDate
                Else
                    Return _CurrentInitDate
                End If
            End Get
        End Property

        Public ReadOnly Property IncludeInitiation() As Boolean
            Get
                ' True when the initiation falls within the audit period, when no ECG date is set,
                ' or when the ECG falls within the audit period; both audit bounds are inclusive.
                ' Example: an initiation before AuditStart with an ECG inside the period still
                ' counts. Without an initiation date the result is always False.
                If AAInitAvailable Then
                    ' includes both AA and ECG init.
                    If CurrentInitDate >= SVToolMain.AuditStart And _
                        CurrentInitDate <= SVToolMain.AuditEnd Then
                        Return True
                    End If
                    If ECGDate = Nothing Then
                        Return True
                    End If
                    If ECGDate >= SVToolMain.AuditStart And _
                        ECGDate <= SVToolMain.AuditEnd Then
                        Return True
                    End If
                End If
                Return False
            End Get
        End Property

        Public ReadOnly Property ConflictingInitiations() As Boolean
            Get
                ' Any conflicting treatment added through AddConflictingTreatment makes this True.
                Return ConflictingTreatments.Count > 0
            End Get
        End Property

        Public ReadOnly Property PassInit() As Boolean
            Get
                ' Needs both a matched ECG inside the 31-day window and no recorded conflicting
                ' treatment.
                Return PassECG And Not ConflictingInitiations
            End Get
        End Property

        Sub AddConflictingTreatment(ByVal t As HighRiskTreatment)
            ' Appends without checking for duplicates. A single call is enough to make PassInit
            ' False.
            ConflictingTreatments.Add(t)
        End Sub
        ''' <summary>
        ''' One cycle of a high-risk drug: its name, start code, dates and free text, plus the
        ''' results DoAudit writes into it (the result nodes, the months passed and failed, and the
        ''' current pass). Every drug-dependent rule is a Select Case on DrugName, so the names must
        ''' match exactly what CleanDrugName returns.
        ''' </summary>
        Public Class HighRiskTreatment
            Implements IComparable(Of HighRiskTreatment)
            Public DrugName As String = ""
            Public ReadCode As String = ""
            Public StartDate As Date = Nothing
            Public EndDate As Date = Nothing
            Public ReadOnly Property DrugType() As Integer
                Get
                    ' Recomputed from DrugName on each read. Changing DrugName therefore changes
                    ' the type, the script filter and the windows together.
                    Return GetDrugType(DrugName)
                End Get
            End Property
            Public Shared Function GetDrugType(ByVal DrugName As String) As Integer

                ' Returns 1 for antipsychotics, 2 for immunosuppressants, 3 for Amiodarone, and 0
                ' for any other name, including an empty string from unrecognised free text.
                Select Case DrugName
                    Case "Amisulpride", "Aripiprazole", "Olanzapine", _
                         "Quetiapine", "Risperidone", "Paliperidone"
                        Return 1
                    Case "Azathioprine", "Auranofin", "Cyclophosphamide", _
                            "Leflunomide", "Methotrexate", "Penicillamine", _
                            "Sodium aurothiomalate", "Sulfasalazine", "Tacrolimus", _
                            "Ciclosporin", "Mycophenolate", "Mercaptopurine", _
                            "Hydroxycarbamide", "Dapsone", "Acitretin"
                        Return 2
                    Case "Amiodarone"
                        Return 3
                    Case Else
                        Return 0
                End Select
            End Function
            Public ReadOnly Property ScriptDays() As Integer
                Get
                    ' A negative day count, added to a reference date to find the start of the
                    ' script window: 366 days back for these four drugs and 92 days back for every
                    ' other name, including unrecognised ones.
                    If DrugName = "Methotrexate" Or _
                       DrugName = "Sodium aurothiomalate" Or _
                       DrugName = "Cyclophosphamide" Or _
                       DrugName = "Auranofin" Then
                        Return -366
                    Else
                        Return -92
                    End If
                End Get
            End Property
            Public ReadOnly Property MonitoringDays() As Integer
                Get
                    ' Monitoring look-back, also negative: 366 days for the antipsychotics and 184
                    ' days for every other name.
                    Select Case DrugName
                        Case "Amisulpride", "Aripiprazole", "Olanzapine", _
                               "Quetiapine", "Risperidone", "Paliperidone"
                            Return -366
                        Case Else
                            Return -184
                    End Select
                End Get
            End Property
            Public ReadOnly Property DrugChapters() As String
                Get
                    ' Returns the Select filter for the drug's group, or an empty string for types
                    ' 0 and 3. DoAudit skips every script, vaccination, monitoring, month and pass
                    ' check when the string is empty.
                    Select Case GetDrugType(DrugName)
                        Case 1
                            Return Antipsychotics
                        Case 2
                            Return Immunosuppressant
                        Case Else
                            Return ""
                    End Select
                End Get
            End Property
            Public ReadOnly Property Active() As Boolean
                Get
                    ' Example: for Sulfasalazine started 10/02/2013 with AuditEnd 20/03/2014, this
                    ' gives 01/03/2014. The date 10/02/2014 is earlier, so the treatment is
                    ' inactive. Every other drug is always active.
                    Dim auditEndMonth As New Date(SVToolMain.AuditEnd.Year, SVToolMain.AuditEnd.Month, 1)
                    Select Case DrugName
                        Case "Sulfasalazine"
                            If StartDate.AddYears(1) < auditEndMonth Then Return False
                            Return True
                        Case Else
                            Return True
                    End Select
                End Get
            End Property

            ''' <summary>
            ''' Same rule as Active, applied to any month by way of its first day. Example:
            ''' Sulfasalazine started 10/02/2013 is active for February 2014, because 10/02/2014 is
            ''' not before 01/02/2014, and inactive from March 2014.
            ''' </summary>
            Public Function ActiveOn(ByVal month As Date) As Boolean
                Dim thismonth As New Date(month.Year, month.Month, 1)
                Select Case DrugName
                    Case "Sulfasalazine"
                        If StartDate.AddYears(1) < thismonth Then Return False
                        Return True
                    Case Else
                        Return True
                End Select
            End Function

            Public ReadOnly Property MaxYearsOfActivity() As Integer
                Get
                    ' The number shown in the inactive warning text. The tree builders show it
                    ' only for inactive treatments, and only Sulfasalazine can be inactive.
                    Select Case DrugName
                        Case "Sulfasalazine"
                            ' These drugs usually stop working after one year
                            Return 1
                        Case Else
                            Return 0
                    End Select
                End Get
            End Property
            Public Sub New()

            End Sub
            Public ReadOnly Property IsOpen() As Boolean
                Get
                    ' True while EndDate still holds Date's default value.
                    Return (EndDate = Nothing)
                End Get
            End Property
            Private ReadOnly Property CompareString() As String
                Get
                    ' Sort key made of the start date as yyyyMMdd, then the type digit, then the
                    ' drug name, so string order follows date order first. Example: "20140101" &
                    ' "2" & "Methotrexate" sorts before "20140102" & "1" & "Olanzapine".
                    Return String.Format("{0:yyyyMMdd}{1}{2}", StartDate, DrugType, DrugName)
                End Get
            End Property

            Public Function CompareTo(ByVal other As HighRiskTreatment) As Integer Implements System.IComparable(Of HighRiskTreatment).CompareTo
                ' Compares the two sort keys as strings, so other must not be Nothing.
                Return CompareString.CompareTo(other.CompareString)
            End Function

            ''' <summary>
            ''' Created empty along with the treatment. DoAudit sets their text, colour and tag, and
            ''' the tree builders attach them to treatment nodes only when the text is not empty.
            ''' </summary>
            Public scriptNode As New TreeNode
            Public monitoringNode As New TreeNode
            Public vaccinationNode As New TreeNode
            ''' <summary>
            ''' The audit months in which both a script and monitoring fell inside that month's
            ''' windows, and the months in which one was missing. DoAudit sets both after its month
            ''' loop.
            ''' </summary>
            Public monthsPassed As Integer = 0
            Public monthsFailed As Integer = 0
            ''' <summary>
            ''' True only when DoAudit found the treatment active with both of its current checks
            ''' passing.
            ''' </summary>
            Public currentPass As Boolean = False
            ''' <summary>
            ''' Raw free text of the start code. The tooltips for unrecognised drugs show it.
            ''' </summary>
            Public extension As String = ""

        End Class
    End Class

    ''' <summary>
    ''' Flags for drugs that already have an open treatment for the current patient. DoAudit and
    ''' DebugPatient each create a fresh instance per patient, and they walk start codes newest
    ''' first, so only the newest open start of each drug is kept. Every unrecognised name shares
    ''' Unspecified, so only one open unspecified treatment is kept per patient.
    ''' </summary>
    Protected Class DrugResult
        Public Amiodarone As Boolean = False
        Public Amisulpride As Boolean = False
        Public Aripiprazole As Boolean = False
        Public Olanzapine As Boolean = False
        Public Quetiapine As Boolean = False
        Public Risperidone As Boolean = False
        Public Paliperidone As Boolean = False
        Public Azathioprine As Boolean = False
        Public Auranofin As Boolean = False
        Public Cyclophosphamide As Boolean = False
        Public Leflunomide As Boolean = False
        Public Methotrexate As Boolean = False
        Public Penicillamine As Boolean = False
        Public SodiumAurothiomalate As Boolean = False
        Public Sulfasalazine As Boolean = False
        Public Mesalazine As Boolean = False
        Public Tacrolimus As Boolean = False
        Public Ciclosporin As Boolean = False
        Public Mycophenolate As Boolean = False
        Public Mercaptopurine As Boolean = False
        Public Denosumab As Boolean = False
        Public Hydroxycarbamide As Boolean = False
        Public Dapsone As Boolean = False
        Public Acitretin As Boolean = False
        Public Balsalazide As Boolean = False
        Public Unspecified As Boolean = False

    End Class

    Protected Function getPatient(ByVal patientkey As String, ByVal surname As String, ByVal forename As String, _
                                  ByVal dateOfBirth As Date, ByVal chinumber As String, _
                                  Optional ByVal NewIfNoMatch As Boolean = True) As NPpatient
        ' Linear search by patient key. The name and birth date arguments are used only when a new
        ' patient is created, so an existing entry keeps the values it was first created with.
        For Each p As NPpatient In patients
            If p.patientKey = patientkey Then Return p
        Next
        ' With NewIfNoMatch a new NPpatient is created, appended and returned; otherwise the
        ' caller gets Nothing and must check for it.
        If NewIfNoMatch Then
            Dim newPatient As New NPpatient(patientkey, surname, forename, dateOfBirth, chinumber)
            patients.Add(newPatient)
            Return newPatient
        Else
            Return Nothing
        End If
    End Function

    Public ReadOnly Property NoPatients() As Boolean
        Get
            ' True until DoAudit audits at least one patient. Patients only reported as completed
            ' before the audit do not count.
            Return a_noPatients
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Report buttons placed on the tab. Each button's Click event is handled together with the
    ''' matching menu item by the report handlers below.
    ''' </summary>
    Private WithEvents btnPayment As New Button
    Private WithEvents btnFails As New Button
    Private WithEvents btnRegister As New Button
    Private nodes As New ServiceNodes

    ''' <summary>
    ''' MainDataSet is the shared source. AuditTable and NPResults are empty copies of the structure
    ''' of the caller's tables, made in the constructor.
    ''' </summary>
    Protected MainDataSet As DataSet
    Protected AuditTable As DataTable
    Protected NPResults As DataTable
    ''' <summary>
    ''' The caller's error-menu item. Its Checked state decides whether createNodes adds the error
    ''' trees.
    ''' </summary>
    Private errorMenu As ToolStripMenuItem
    Private WithEvents menuFails As New ToolStripMenuItem("Fails")
    Private WithEvents menuPayment As New ToolStripMenuItem("Payment")
    Private WithEvents menuRegister As New ToolStripMenuItem("Register")
    ''' <summary>
    ''' Submenu holding the three report items. AddReportMenu attaches it to the caller's reports
    ''' menu.
    ''' </summary>
    Private menuReports As New ToolStripMenuItem("Near-Patient Testing", Nothing, menuPayment, menuFails, menuRegister)
    Public Sub AddReportMenu(ByVal reportsMenu As ToolStripMenuItem)
        ' The Contains check keeps the submenu from being added twice when this is called again.
        If Not reportsMenu.DropDownItems.Contains(menuReports) Then reportsMenu.DropDownItems.Add(menuReports)
    End Sub
    ''' <summary>
    ''' Sets up the tables, the tab and the read-code groups. Field initialisers run before this
    ''' body wherever they appear in the class, so the radio buttons declared further down already
    ''' exist here.
    ''' </summary>
    Public Sub New(ByRef source As DataSet, ByRef destTable As DataTable, ByRef resultTable As DataTable, _
                   ByVal treeImages As ImageList, ByVal errors As ToolStripMenuItem)

        MainDataSet = source
        ' DataTable.Clone copies the columns and constraints but no rows. AuditTable therefore
        ' starts empty, and DoAudit fills it through FillPatients; NPResults starts empty the same
        ' way.
        AuditTable = destTable.Clone

        NPResults = resultTable.Clone
        Tab = New ServiceTab("Near-Patient Testing", treeImages)
        errorMenu = errors
        ' FillPatients later selects patients by this trigger, and GetTriggers hands it to the
        ' caller.
        ReadCodes.AddTrigger("9kD..")
        ' In the "Stopped" group the flag decides the stop date. Flag 1 stops on the code's own
        ' date; flag 2, which uses the trigger code, stops on the day before.
        ReadCodes.Add("Stopped", "Enhanced Service Completed", 1, "9kD0.")
        ReadCodes.Add("Stopped", "Re-Commenced Enhanced Service", 2, "9kD..")
        ReadCodes.Add("HighRisk", "", 0, "66P5.") ' Treatment initiated
        ReadCodes.Add("HighRiskStop", "", 0, "66P6.") ' Treatment stopped
        ' A group can take several patterns, and a pattern ending in % is a prefix match.
        ReadCodes.Add("Monitoring", "", 0, "42%", "44%")
        ' Flags 1 and 2 of the monitoring group are the ones the glucose check selects through
        ' GetWhere("Monitoring", flag).
        ReadCodes.Add("Monitoring", "FBG", 1, "44TK.")
        ReadCodes.Add("Monitoring", "Sample Sent to Lab", 2, "414..")
        ReadCodes.Add("Vacc", "", 0, "6572%")
        ReadCodes.Add("ECG", "", 0, "32%")
        ' DoAudit treats codes in this group as a prescription issued elsewhere, which counts as a
        ' script pass.
        ReadCodes.Add("Exclude", "", 0, "9bG5.")
        btnPayment.Text = "Payment"
        btnFails.Text = "Fails"
        btnRegister.Text = "Register"
        Tab.AddReportButtons(btnPayment, btnFails, btnRegister)
        ' "Patient" starts checked, so createNodes groups by patient until the other radio button
        ' is chosen.
        radioBtnByPatient.Text = "Patient"
        radioBtnByPatient.Checked = True
        radioBtnByDrugType.Text = "Drug Type"
        Tab.AddGroupButtons(radioBtnByPatient, radioBtnByDrugType)
    End Sub
    Public Function getTab() As TabPage
        ' The tab page that ServiceTab built in the constructor.
        Return Tab.GetTab
    End Function
    Public Sub renderOutput()
        ' Draws the summary, money, budget and icon lines that DoAudit added to output.
        output.render(Tab)
    End Sub
    Public Function GetTriggers() As String()
        ' Returns only the trigger codes, those of group 0.
        Return ReadCodes.GetTriggers(0)
    End Function
    Public Function GetReadCodes() As String()
        ' Returns every registered code, so the caller can fetch the matching records before the
        ' audit.
        Return ReadCodes.GetReadCodes
    End Function

    Public Function AuditCompleted() As Boolean
        Return AuditState
    End Function

    ''' <summary>
    ''' Adds or removes the error trees on the tab. It does nothing before the audit, and it never
    ''' touches an empty tree.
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

    ''' <summary>
    ''' Audits every trigger patient. It works out when each patient left the service, builds
    ''' treatments from the start and stop codes, checks scripts, monitoring and vaccinations,
    ''' counts passed and failed months, and writes export rows, fail rows and NPResults rows. It
    ''' then builds the summary and the financial entry. Progress is reported through worker. The
    ''' return value is the number of active antipsychotic treatments that are currently passing.
    ''' </summary>
    Public Overridable Function DoAudit(ByVal worker As System.ComponentModel.BackgroundWorker) As Integer
        Dim i As Integer = 0
        Dim taskComplete As Integer = 0
        Dim startTime As Date = Now
        Dim periodbudget As Decimal
        Dim AuditBudget As Decimal = SVToolMain.ServiceControls.getBudget("NPTesting")
        ' Scales the annual budget by the audit length in months. Example: a budget of 1200 with
        ' AuditDuration 3 gives 300.
        periodbudget = AuditBudget * SVToolMain.AuditDuration / 12
        Dim unpaid As Decimal
        Dim totalAudit As Decimal = 0
        ' Collects the first day of every month from AuditStart's month up to AuditEnd. Example:
        ' AuditStart 15/01/2014 and AuditEnd 15/03/2014 give 01/01, 01/02 and 01/03/2014. The
        ' month loop later walks this list.
        Dim months As New Collection(Of Date)
        Dim Month As New Date(SVToolMain.AuditStart.Year, SVToolMain.AuditStart.Month, 1)
        While Month <= SVToolMain.AuditEnd
            months.Add(New Date(Month.Year, Month.Month, 1))
            Month = Month.AddMonths(1)
        End While
        'Find the end of the audit month
        Dim auditMonthEnd As New Date(SVToolMain.AuditEnd.Year, SVToolMain.AuditEnd.Month, _
                                   Date.DaysInMonth(SVToolMain.AuditEnd.Year, SVToolMain.AuditEnd.Month))
        'The loop begins at start of quarter to find current actives
        Dim auditEndMonth As Date
        ' auditMonthEnd is the last day of AuditEnd's month, and this is the first day of that same
        ' month. Example: AuditEnd 15/03/2014 gives 31/03/2014 and 01/03/2014.
        auditEndMonth = New Date(auditMonthEnd.Year, SVToolMain.AuditEnd.Month, 1)
        Dim sixMonthsStart As Date = auditEndMonth.AddDays(-31)

        SVToolMain.SetStatusText("Populating Near Patient Testing Table")
        'Fill table of patients having the readcodes as specified by ControlledDrugs
        'Populate audit table with data for given Trigger codes
        SVToolMain.FillPatients(AuditTable, ReadCodes.GetTriggerWhere, MainDataSet, worker, False, TriggerErrors, "", False)

        If AuditTable.Rows.Count > 0 Then
            ' Each patient row adds 100 divided by the row count to progress. Example: 8 rows add
            ' 12.5 each. ReportProgress receives the running total as an Integer.
            Dim percentage As Decimal = 100 / AuditTable.Rows.Count
            Dim progress As Decimal = 0
            worker.ReportProgress(0)


            ' Each row is handled inside its own Try, so one bad record is logged and skipped
            ' without stopping the rest.
            For Each patientRow As DataRow In AuditTable.Rows
                Try
                    ' Per-patient state. StopTreatmentDate keeps Date's default value when no stop
                    ' code follows the commencement.
                    Dim StopTreatmentDate As Date = Nothing
                    Dim reportOnly As Boolean = False
                    Dim excluded As Boolean = False
                    Dim excludeDate As Date = Nothing
                    Dim OnRegister As Boolean = True
                    Dim AAPatient As Boolean = False
                    Dim scriptsFound As Integer = 0
                    Dim drugtype As Integer = 0
                    ' Proper case for display, so "SMITH" becomes "Smith".
                    Dim d_surname As String = StrConv(patientRow.Item("Surname"), VbStrConv.ProperCase)
                    Dim d_forename As String = StrConv(patientRow.Item("Forename"), VbStrConv.ProperCase)
                    Dim dateofbirth As Date = patientRow.Item("DateOfBirth")
                    Dim chinumber As String = ""
                    ' CHINumber can be null in the table. In that case the empty string is kept,
                    ' and the exclusion tree text leaves the number out.
                    If Not IsDBNull(patientRow.Item("CHINumber")) Then chinumber = patientRow.Item("CHINumber")
                    ' Time parts are dropped from every date before comparison, so codes recorded
                    ' on the same day compare as equal.
                    Dim startEnhancedService As Date = CDate(patientRow.Item("StartDate")).Date
                    Dim ReadCode As String = patientRow.Item("Readcode")
                    Dim patientKey As String = patientRow.Item("PatientKey")
                    Dim patientInfo As New TreeInfo(d_surname, d_forename, dateofbirth, chinumber, patientKey, "Near-Patient Testing")
                    patientInfo.AllowDebug = True
                    Dim CompleteDate As Date = Nothing
                    ' lastScript and lastMonitoring belong to the patient, not to the
                    ' treatment. Each treatment's result row takes whatever value they hold at
                    ' that point, or Date's default value if they were never assigned.
                    Dim lastScript As Date
                    Dim lastMonitoring As Date

                    SVToolMain.SetStatusText("Near-Patient Testing: Auditing " & d_surname & ", " & d_forename)

                    ' A private copy of this patient's read-code rows, so the many Select calls
                    ' below search only this patient.
                    Dim patientCodes As DataTable = MainDataSet.Tables("ReadCodes").Clone

                    For Each R As DataRow In MainDataSet.Tables("ReadCodes").Select("patientkey = '" & patientKey & "'")
                        patientCodes.ImportRow(R)
                    Next
                    ' This gets the STOP dates
                    For Each thisStop As DataRow In patientCodes.Select(ReadCodes.GetWhere("Stopped"), "startDate")
                        ' Stop codes come oldest first. The first one dated after the commencement
                        ' is the one used, and it takes the patient off the register.
                        Dim thisDate As Date = CDate(thisStop.Item("StartDate")).Date
                        If thisDate > startEnhancedService Then
                            'Check to see if stop date is set
                            Dim flag As Integer = ReadCodes.GetFlag(thisStop.Item("ReadCode"))
                            'Only the first found
                            OnRegister = False
                            patientRow.Item("OnRegister") = False
                            ' A stop before AuditStart makes the patient report-only: the row is
                            ' excluded, and the patient is listed in an exclusion tree instead of
                            ' being audited.
                            If thisDate < SVToolMain.AuditStart Then
                                patientRow.Item("Included") = False
                                reportOnly = True
                            End If
                            ' Example: a completion code on 10/02/2014 stops treatment on
                            ' 10/02/2014, while a re-commencement code on 10/02/2014 stops it on
                            ' 09/02/2014.
                            If flag = 1 Then
                                StopTreatmentDate = thisDate
                                patientRow.Item("DateRemoved") = StopTreatmentDate

                            Else
                                ' Treatment stops on the day before reenrolled
                                StopTreatmentDate = thisDate.AddDays(-1)
                                patientRow.Item("DateRemoved") = StopTreatmentDate

                            End If
                            Exit For
                        ElseIf thisDate > SVToolMain.AuditEnd Then
                            ' A code that is not after the commencement but is after AuditEnd also
                            ' ends the search.
                            Exit For
                        End If
                    Next
                    ' CompleteDate caps which stop codes can close a treatment below. Without a
                    ' stop it is AuditEnd.
                    If StopTreatmentDate = Nothing Then
                        CompleteDate = SVToolMain.AuditEnd
                    Else
                        CompleteDate = StopTreatmentDate
                    End If
                    ' Report-only patients skip the whole audit and only get a node in the
                    ' exclusion trees.
                    If Not reportOnly Then
                        ' Found or created here, so only audited patients reach the patients
                        ' collection.
                        Dim patient As NPpatient = getPatient(patientKey, d_surname, d_forename, dateofbirth, chinumber, True)
                        a_noPatients = False

                        ' Created fresh for each patient, so duplicate detection never spans
                        ' patients.
                        Dim latestDrug As New DrugResult

                        ' Start codes come newest first. This order is what makes the DrugResult
                        ' check keep the newest open start of each drug.
                        Dim highriskInit As DataRow() = patientCodes.Select(ReadCodes.GetWhere("HighRisk"), "StartDate DESC")
                        ' Stop codes come oldest first, so the first match found is the earliest
                        ' stop after a start.
                        Dim highriskStop As DataRow() = patientCodes.Select(ReadCodes.GetWhere("HighRiskStop"), "StartDate")
                        Dim highriskList As New List(Of NPpatient.HighRiskTreatment)
                        If highriskInit.Length > 0 Then
                            Dim validInitFound As Boolean = False
                            Dim nextRow As String = ""
                            Dim invalidInit As String = ""
                            ' This code produces a list of HighRiskTreatments sorted by init start date
                            For Each initRow As RCData.ReadcodesRow In highriskInit
                                Dim initDate As Date = initRow.StartDate.Date
                                Dim initDrug As String
                                ' Takes the drug name from the start code's free text.
                                ' Unrecognised text gives an empty string, which GetDrugType maps
                                ' to type 0.
                                initDrug = CleanDrugName(initRow.Item("Value"))
                                Dim foundStop As Boolean = False
                                drugtype = NPpatient.HighRiskTreatment.GetDrugType(initDrug)
                                ' Amiodarone starts are treated as already stopped, so they never
                                ' become treatments.
                                If drugtype = 3 Then
                                    foundStop = True
                                Else
                                    ' This bit checks for the period from the start date of treatment to the end date
                                    For Each stopRCrow As DataRow In highriskStop
                                        ' A stop closes a start when it is later than the start,
                                        ' not after CompleteDate, and names the same drug. Stop
                                        ' rows are not used up, so two starts of the same drug
                                        ' before a single stop both close at that stop.
                                        Dim stopDate As Date = CDate(stopRCrow.Item("StartDate")).Date
                                        Dim stopDrug As String = CleanDrugName(stopRCrow.Item("Value"))
                                        ' If we reach a stop read code which is later than the initDate then exit.
                                        If stopDate > initDate And stopDate <= CompleteDate And initDrug = stopDrug Then
                                            ' A closed treatment is kept only if it stopped after
                                            ' AuditStart. Example: with AuditStart 01/01/2014, a
                                            ' treatment started 01/05/2013 and stopped 01/02/2014
                                            ' is kept, while one stopped 15/12/2013 is dropped.
                                            If stopDate > SVToolMain.AuditStart Then
                                                patient.addTreatment(initDrug, initRow.Readcode, initDate, stopDate, initRow.Value)
                                            End If
                                            If drugtype = 1 And initDate < patient.CurrentInitDate Then
                                                Dim candidateInit As New NPpatient.HighRiskTreatment
                                                candidateInit.DrugName = initDrug
                                                candidateInit.ReadCode = initRow.Readcode
                                                candidateInit.StartDate = initRow.StartDate.Date
                                                candidateInit.EndDate = stopDate
                                                candidateInit.extension = initRow.Value
                                                highriskList.Add(candidateInit)
                                            End If
                                            ' Marks the start as closed, so the open-treatment
                                            ' path below is skipped for it.
                                            foundStop = True
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' Open starts: only the first (newest) open start of each drug is
                                ' added, and older ones are flagged as duplicates. Example: open
                                ' Methotrexate starts on 01/02/2014 and 01/06/2013 keep only the
                                ' 01/02/2014 one.
                                If Not foundStop Then
                                    Dim isDuplicate As Boolean = False
                                    Select Case initDrug
                                        Case "Amisulpride"
                                            If latestDrug.Amisulpride Then isDuplicate = True Else latestDrug.Amisulpride = True
                                        Case "Aripiprazole"
                                            If latestDrug.Aripiprazole Then isDuplicate = True Else latestDrug.Aripiprazole = True
                                        Case "Olanzapine"
                                            If latestDrug.Olanzapine Then isDuplicate = True Else latestDrug.Olanzapine = True
                                        Case "Quetiapine"
                                            If latestDrug.Quetiapine Then isDuplicate = True Else latestDrug.Quetiapine = True
                                        Case "Risperidone"
                                            If latestDrug.Risperidone Then isDuplicate = True Else latestDrug.Risperidone = True
                                        Case "Paliperidone"
                                            If latestDrug.Paliperidone Then isDuplicate = True Else latestDrug.Paliperidone = True
                                        Case "Azathioprine"
                                            If latestDrug.Azathioprine Then isDuplicate = True Else latestDrug.Azathioprine = True
                                        Case "Auranofin"
                                            If latestDrug.Auranofin Then isDuplicate = True Else latestDrug.Auranofin = True
                                        Case "Cyclophosphamide"
                                            If latestDrug.Cyclophosphamide Then isDuplicate = True Else latestDrug.Cyclophosphamide = True
                                        Case "Leflunomide"
                                            If latestDrug.Leflunomide Then isDuplicate = True Else latestDrug.Leflunomide = True
                                        Case "Methotrexate"
                                            If latestDrug.Methotrexate Then isDuplicate = True Else latestDrug.Methotrexate = True
                                        Case "Penicillamine"
                                            If latestDrug.Penicillamine Then isDuplicate = True Else latestDrug.Penicillamine = True
                                        Case "Sodium aurothiomalate"
                                            If latestDrug.SodiumAurothiomalate Then isDuplicate = True Else latestDrug.SodiumAurothiomalate = True
                                        Case "Sulfasalazine"
                                            If latestDrug.Sulfasalazine Then isDuplicate = True Else latestDrug.Sulfasalazine = True
                                        Case "Tacrolimus"
                                            If latestDrug.Tacrolimus Then isDuplicate = True Else latestDrug.Tacrolimus = True
                                        Case "Ciclosporin"
                                            If latestDrug.Ciclosporin Then isDuplicate = True Else latestDrug.Ciclosporin = True
                                        Case "Mycophenolate"
                                            If latestDrug.Mycophenolate Then isDuplicate = True Else latestDrug.Mycophenolate = True
                                        Case "Mercaptopurine"
                                            If latestDrug.Mercaptopurine Then isDuplicate = True Else latestDrug.Mercaptopurine = True
                                        Case "Hydroxycarbamide"
                                            If latestDrug.Hydroxycarbamide Then isDuplicate = True Else latestDrug.Hydroxycarbamide = True
                                        Case "Dapsone"
                                            If latestDrug.Dapsone Then isDuplicate = True Else latestDrug.Dapsone = True
                                        Case "Acitretin"
                                            If latestDrug.Acitretin Then isDuplicate = True Else latestDrug.Acitretin = True
                                        Case Else
                                            If latestDrug.Unspecified Then isDuplicate = True Else latestDrug.Unspecified = True
                                    End Select
                                    ' The treatment is open, so it is added with Nothing as its
                                    ' end date.
                                    If Not isDuplicate Then patient.addTreatment(initDrug, initRow.Readcode, initDate, Nothing, initRow.Item("Value"))
                                    If drugtype = 1 Then
                                        Dim candidateInit As New NPpatient.HighRiskTreatment
                                        candidateInit.DrugName = initDrug
                                        candidateInit.ReadCode = initRow.Readcode
                                        candidateInit.StartDate = initRow.StartDate.Date
                                        candidateInit.extension = initRow.Value
                                        highriskList.Add(candidateInit)
                                    End If
                                End If
                            Next
                        End If

                        ' A copy of this patient's scripts, searched once per treatment with the
                        ' drug group filter.
                        Dim patientScripts As DataTable = MainDataSet.Tables("Scripts").Clone
                        For Each R As DataRow In MainDataSet.Tables("Scripts").Select("PatientKey = '" & patientKey & "'")
                            patientScripts.ImportRow(R)
                        Next
                        ' Running total of months claimed for this patient across its treatments.
                        Dim claimedMonths As Integer = 0
                        ' A patient with no treatments gets a single "No current high risk
                        ' treatment" result row in the Else branch below.
                        If patient.HasTreatments Then
                            For Each treatment As NPpatient.HighRiskTreatment In patient.treatments
                                Dim passScript As Boolean = False
                                Dim passMonitoring As Boolean = False
                                Dim treatmentStart As Date = treatment.StartDate
                                Dim treatmentStop As Date
                                ' Open treatments are checked up to AuditEnd, and closed ones up
                                ' to their stop date.
                                If treatment.EndDate = Nothing Then treatmentStop = SVToolMain.AuditEnd Else treatmentStop = treatment.EndDate
                                ' ScriptDays is negative, so adding it gives the start of the
                                ' current script window. Example: auditMonthEnd 31/03/2014 with -92
                                ' gives 29/12/2013; Methotrexate's -366 gives 30/03/2013.
                                Dim scriptExpiry As Date = auditMonthEnd.AddDays(treatment.ScriptDays)

                                ' Prescriptions issued elsewhere
                                Dim dr As DataRow() = patientCodes.Select(ReadCodes.GetWhere("Exclude"), "StartDate ASC")
                                ' The exclude rows are sorted oldest first, so excludeDate becomes
                                ' the earliest exclusion on or after this treatment's script
                                ' window start. excluded and excludeDate are declared per patient,
                                ' so they are cleared for each treatment.
                                excluded = False
                                excludeDate = Nothing
                                For Each excludeRow As RCData.ReadcodesRow In dr
                                    ' Example: with a script window starting 29/12/2013 and
                                    ' exclusion codes on 01/06/2013 and 15/01/2014, excludeDate
                                    ' becomes 15/01/2014.
                                    If excludeRow.StartDate.Date >= scriptExpiry.Date Then
                                        excluded = True
                                        excludeDate = excludeRow.StartDate.Date
                                        Exit For
                                    End If
                                Next
                                ' Each result node gets its own clone of the patient info for its
                                ' tooltip.
                                Dim scriptInfo As TreeInfo = patientInfo.Clone
                                treatment.scriptNode.Tag = scriptInfo
                                Dim monitoringInfo As TreeInfo = patientInfo.Clone
                                monitoringInfo.ToolTipTitle = "Monitoring"
                                treatment.monitoringNode.Tag = monitoringInfo
                                Dim vaccinationInfo As TreeInfo = patientInfo.Clone
                                vaccinationInfo.ToolTipTitle = "Vaccinations"
                                treatment.vaccinationNode.Tag = vaccinationInfo
                                Dim drugName As String = treatment.DrugName
                                ' NPResults shows "Other" for a treatment whose drug name is
                                ' empty.
                                If drugName = "" Then drugName = "Other"
                                Dim drugChapters As String = treatment.DrugChapters
                                ' The group text is written to the shared patient row, so for a
                                ' patient with several treatments the last one handled decides it.
                                ' The counters count treatments, not patients.
                                Select Case treatment.DrugType
                                    Case 1
                                        patientRow.Item("Group") = "Atypical Antipsychotics"
                                        counts.Incriment("Atypical Antipsychotics")
                                    Case 2
                                        patientRow.Item("Group") = "Immunosuppressant drugs"
                                        counts.Incriment("Immunosuppressant Drugs")
                                    Case 3
                                    ' The empty Case 3 leaves both the group and the counters
                                    ' untouched for Amiodarone.
                                    Case Else
                                        patientRow.Item("Group") = "Other Drug or Drug not specified"
                                        counts.Incriment("Unspecified")
                                End Select
                                ' MonitoringDays is negative as well. Example: auditMonthEnd
                                ' 31/03/2014 with -184 gives 28/09/2013.
                                Dim monitoringExpiry As Date = auditMonthEnd.AddDays(treatment.MonitoringDays)
                                ' Stays Nothing when the drug has no script filter. The month loop
                                ' that reads it sits inside the same If, so it never walks
                                ' Nothing.
                                Dim scriptRows As DataRow() = Nothing
                                Dim monthsPassed As Integer = 0
                                Dim monthsFailed As Integer = 0
                                scriptInfo.ToolTipTitle = "Script"
                                ' Types 0 and 3 have no script filter. None of the script,
                                ' vaccination, monitoring, month or pass checks below run for
                                ' them, and they only get a result row.
                                If drugChapters <> "" Then
                                    scriptRows = patientScripts.Select(drugChapters, "DateIssued DESC")
                                    If scriptRows.Length > 0 Then
                                        ' An exclusion found for this window counts as a script
                                        ' pass, whatever scripts exist.
                                        If excluded Then
                                            treatment.scriptNode.Text = "Prescription issued elsewhere"
                                            treatment.scriptNode.ForeColor = Color.DarkGreen
                                            treatment.scriptNode.ImageIndex = SVToolMain.TreeIcon.Pass
                                            treatment.scriptNode.SelectedImageIndex = SVToolMain.TreeIcon.Pass
                                            scriptInfo.ToolTipText = "Prescription issued elsewhere"
                                            passScript = True
                                            lastScript = excludeDate
                                            scriptsFound += 1
                                        Else
                                            ' Scripts come newest first. The first one inside the
                                            ' window passes, one issued after treatmentStop is
                                            ' passed over, and the first one older than the window
                                            ' start fails and ends the scan.
                                            For Each R As DataRow In scriptRows
                                                Dim dateIssued As Date = CDate(R.Item("DateIssued")).Date
                                                ' Example: with a window from 29/12/2013 to
                                                ' 31/03/2014, a script on 15/04/2014 is passed over
                                                ' and one on 10/02/2014 passes. For a closed
                                                ' treatment that stopped before the window start, no
                                                ' date meets both bounds, so it can never pass here.
                                                If dateIssued >= scriptExpiry And dateIssued <= treatmentStop Then
                                                    treatment.scriptNode.Text = dateIssued.ToString("dd/MM/yyyy") & " - Active script found"
                                                    treatment.scriptNode.ForeColor = Color.DarkGreen
                                                    treatment.scriptNode.ImageIndex = SVToolMain.TreeIcon.Pass
                                                    treatment.scriptNode.SelectedImageIndex = SVToolMain.TreeIcon.Pass
                                                    Dim bnfCode As String = R.Item("BNFcode")
                                                    Dim bnfText As String
                                                    ' BNFcode text containing "practice drug" means no
                                                    ' real code was recorded, so the tooltip says so
                                                    ' instead of showing the text.
                                                    If bnfCode.Contains("practice drug") Then
                                                        bnfText = "This drug did not have a BNF code recorded."
                                                    Else
                                                        bnfText = "BNFcode: " & R.Item("BNFcode")
                                                    End If
                                                    scriptInfo.ToolTipText = "Drug name: " & R.Item("DrugName") & vbNewLine & bnfText
                                                    passScript = True
                                                    lastScript = dateIssued
                                                    scriptsFound += 1
                                                    Exit For
                                                End If
                                                ' If every script is after treatmentStop, neither
                                                ' branch runs. The node then keeps empty text and is
                                                ' left out of the tree.
                                                If dateIssued < scriptExpiry Then
                                                    treatment.scriptNode.Text = "No active script found since " & scriptExpiry.ToLongDateString
                                                    treatment.scriptNode.ImageIndex = SVToolMain.TreeIcon.Fail
                                                    treatment.scriptNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                                                    scriptInfo.ToolTipText = "Last active script on " & dateIssued.ToString("dd/MM/yyyy")
                                                    treatment.scriptNode.ForeColor = Color.Red
                                                    ' Fail rows are written only for active treatments.
                                                    ' Inactive ones are styled as failed but not
                                                    ' reported.
                                                    If treatment.Active Then
                                                        NPaddToFails(MainDataSet, "Near-Patient Testing", "Script", "No active script found since " & scriptExpiry.ToLongDateString, treatmentStart, patientRow)
                                                        HasFails = True
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Else
                                        ' There are no scripts at all in the group, so only an
                                        ' exclusion can make this treatment pass.
                                        If excluded Then
                                            treatment.scriptNode.Text = "Prescription issued elsewhere"
                                            treatment.scriptNode.ForeColor = Color.DarkGreen
                                            treatment.scriptNode.ImageIndex = SVToolMain.TreeIcon.Pass
                                            treatment.scriptNode.SelectedImageIndex = SVToolMain.TreeIcon.Pass
                                            scriptInfo.ToolTipText = "Prescription issued elsewhere"
                                            passScript = True
                                            lastScript = excludeDate
                                            scriptsFound += 1
                                        Else
                                            treatment.scriptNode.Text = "No active script found since " & scriptExpiry.ToLongDateString
                                            treatment.scriptNode.ImageIndex = SVToolMain.TreeIcon.Fail
                                            treatment.scriptNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                                            scriptInfo.ToolTipText = "No scripts found"
                                            treatment.scriptNode.ForeColor = Color.Red
                                            If treatment.Active Then
                                                NPaddToFails(MainDataSet, "Near-Patient Testing", "Script", "No active script found since " & scriptExpiry.ToLongDateString, treatmentStart, patientRow)
                                                HasFails = True
                                            End If
                                        End If
                                    End If

                                    ' Vaccinations
                                    dr = patientCodes.Select(ReadCodes.GetWhere("Vacc"), "StartDate DESC")
                                    ' Vaccination does not affect passing or payment. It only sets
                                    ' the node and the two vaccination counters.
                                    If dr.Length > 0 Then
                                        For Each R As DataRow In dr
                                            Dim vaccDate As Date = CDate(R.Item("StartDate")).Date
                                            ' Example: with startOfYear 01/04/2013, a vaccination
                                            ' on 20/10/2013 is recorded, and it also counts as
                                            ' during the audit only if it is on or after
                                            ' AuditStart.
                                            If vaccDate >= SVToolMain.startOfYear Then
                                                treatment.vaccinationNode.Text = vaccDate.ToString("dd/MM/yyyy") & " - Vaccination recorded"
                                                treatment.vaccinationNode.ImageIndex = 0
                                                treatment.vaccinationNode.SelectedImageIndex = 0
                                                treatment.vaccinationNode.ForeColor = Color.DarkGreen
                                                vaccinationInfo.ToolTipText = "Read code: " & R.Item("Readcode")
                                                ' Counted per treatment, so a patient with two
                                                ' checked treatments adds two.
                                                counts.Incriment("Vaccinations")
                                                If vaccDate >= SVToolMain.AuditStart Then counts.Incriment("Pass Vaccinations")
                                                Exit For
                                            End If
                                            ' Reached for a row before startOfYear. Rows come
                                            ' newest first, so every later row is older as well,
                                            ' and the node ends as not recorded.
                                            treatment.vaccinationNode.Text = "Vaccination has not been recorded during this financial year"
                                            treatment.vaccinationNode.ImageIndex = 0
                                            treatment.vaccinationNode.SelectedImageIndex = 0
                                            vaccinationInfo.ToolTipText = "Not recorded during this financial year"
                                            treatment.vaccinationNode.ForeColor = Color.Red
                                        Next
                                    Else
                                        treatment.vaccinationNode.Text = "Vaccination has never been recorded"
                                        treatment.vaccinationNode.ImageIndex = 0
                                        treatment.vaccinationNode.SelectedImageIndex = 0
                                        vaccinationInfo.ToolTipText = "Not recorded ever"
                                        treatment.vaccinationNode.ForeColor = Color.Red
                                    End If

                                    ' Monitoring
                                    dr = patientCodes.Select(ReadCodes.GetWhere("Monitoring"), "StartDate DESC")
                                    ' dr now holds the monitoring rows, and the month loop below
                                    ' reads it. This Select must therefore stay before that loop,
                                    ' or the loop would read the vaccination rows.
                                    If dr.Length > 0 Then
                                        For Each R As DataRow In dr
                                            Dim monitorDate As Date = CDate(R.Item("StartDate")).Date
                                            ' Same scan rule as for scripts: newest first, the
                                            ' first row in the window passes, rows after
                                            ' treatmentStop are passed over, and the first row
                                            ' before the window fails. Example: with a window from
                                            ' 28/09/2013, a code on 01/11/2013 passes.
                                            If monitorDate >= monitoringExpiry And monitorDate <= treatmentStop Then
                                                treatment.monitoringNode.Text = monitorDate.ToString("dd/MM/yyyy") & " - Monitoring recorded"
                                                treatment.monitoringNode.ImageIndex = SVToolMain.TreeIcon.Pass
                                                treatment.monitoringNode.SelectedImageIndex = SVToolMain.TreeIcon.Pass
                                                treatment.monitoringNode.ForeColor = Color.DarkGreen
                                                monitoringInfo.ToolTipText = "Read code: " & R.Item("Readcode")
                                                passMonitoring = True
                                                lastMonitoring = monitorDate
                                                Exit For
                                            End If
                                            If monitorDate < monitoringExpiry Then
                                                treatment.monitoringNode.Text = "Monitoring not recorded since " & monitoringExpiry.ToLongDateString
                                                treatment.monitoringNode.ImageIndex = SVToolMain.TreeIcon.Fail
                                                treatment.monitoringNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                                                monitoringInfo.ToolTipText = "Last recorded on " & monitorDate.ToString("dd/MM/yyyy")
                                                treatment.monitoringNode.ForeColor = Color.Red
                                                ' lastMonitoring records the date of the failing row
                                                ' as well, so the result row shows the last
                                                ' monitoring seen.
                                                lastMonitoring = monitorDate
                                                If treatment.Active Then
                                                    NPaddToFails(MainDataSet, "Near-Patient Testing", "Monitoring", "Monitoring not recorded since " & monitoringExpiry.ToLongDateString, treatmentStart, patientRow)
                                                    HasFails = True
                                                End If
                                                Exit For
                                            End If
                                        Next
                                        ' Fasting blood glucose for antipsychotics
                                        If treatment.DrugType = 1 Then
                                            ' The glucose rows are flags 1 and 2 of the monitoring
                                            ' group, newest first.
                                            Dim fbgRows As DataRow() = patientCodes.Select(ReadCodes.GetWhere("Monitoring", 1) & " OR " & ReadCodes.GetWhere("Monitoring", 2), "StartDate DESC")
                                            If fbgRows.Length > 0 Then
                                                For Each R As DataRow In fbgRows
                                                    Dim fbgDate As Date = CDate(R.Item("StartDate")).Date
                                                    Dim fbgFlag As Integer = ReadCodes.GetFlag(R.Item("ReadCode"))
                                                    Dim readValue As String = R.Item("Value").ToString.ToLower
                                                    ' And binds tighter than Or. A flag 1 row qualifies
                                                    ' on its own, while a flag 2 row qualifies only when
                                                    ' its lower-cased free text contains "glucose".
                                                    If fbgFlag = 1 Or fbgFlag = 2 And readValue.Contains("glucose") Then
                                                        ' Example: AuditEnd 31/03/2014 accepts dates from
                                                        ' 31/03/2013 through 31/03/2014. Once set, the
                                                        ' patient flag is never cleared by later rows or
                                                        ' treatments.
                                                        If fbgDate >= SVToolMain.AuditEnd.AddYears(-1) And fbgDate <= SVToolMain.AuditEnd Then
                                                            patient.FBGinLastYear = True
                                                            Exit For
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Else
                                        ' Reached when the patient has no monitoring codes at all,
                                        ' so the check fails.
                                        treatment.monitoringNode.Text = "Monitoring not recorded since " & monitoringExpiry.ToLongDateString
                                        treatment.monitoringNode.ImageIndex = SVToolMain.TreeIcon.Fail
                                        treatment.monitoringNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
                                        monitoringInfo.ToolTipText = "Not recorded ever"
                                        treatment.monitoringNode.ForeColor = Color.Red
                                        If treatment.Active Then
                                            NPaddToFails(MainDataSet, "Near-Patient Testing", "Monitoring", "Monitoring not recorded since " & monitoringExpiry.ToLongDateString, treatmentStart, patientRow)
                                            HasFails = True
                                        End If
                                    End If

                                    ' Check each month of the audit period
                                    Dim firstMonth As New Date(treatmentStart.Year, treatmentStart.Month, 1)
                                    ' firstMonth is the first day of the start month, so a
                                    ' treatment started on 20/01/2014 counts January.
                                    Dim lastMonth As Date
                                    ' treatmentStop was already set to AuditEnd or the end date,
                                    ' so lastMonth takes that date. A month counts when its first
                                    ' day is on or before it. Example: a stop on 10/02/2014
                                    ' includes February.
                                    If treatmentStop = Nothing Then lastMonth = auditMonthEnd Else lastMonth = treatmentStop
                                    ' Only months in the audit list are examined, so treatment
                                    ' months before the audit are never counted.
                                    For Each thisMonth As Date In months
                                        Dim monthEnd As New Date(thisMonth.Year, thisMonth.Month, Date.DaysInMonth(thisMonth.Year, thisMonth.Month))
                                        If thisMonth >= firstMonth And thisMonth <= lastMonth Then
                                            ' Months after Sulfasalazine's first year are skipped
                                            ' entirely and count as neither passed nor failed.
                                            If treatment.ActiveOn(thisMonth) Then
                                                Dim monthScript As Boolean = False
                                                Dim monthMonitoring As Boolean = False
                                                ' Each month has its own windows, ending on its last
                                                ' day. Example: February 2014 ends 28/02/2014, which
                                                ' gives a script window from 28/11/2013 with 92 days
                                                ' and a monitoring window from 28/08/2013 with 184
                                                ' days.
                                                Dim monthScriptExpiry As Date = monthEnd.AddDays(treatment.ScriptDays)
                                                ' Any script in the drug group inside this month's
                                                ' window is enough, whatever the order of the rows.
                                                For Each R As DataRow In scriptRows
                                                    Dim issued As Date = CDate(R.Item("DateIssued")).Date
                                                    If issued >= monthScriptExpiry And issued <= monthEnd Then
                                                        monthScript = True
                                                        Exit For
                                                    End If
                                                Next
                                                ' The exclusion date found for the current window
                                                ' also passes a month if it falls inside that
                                                ' month's script window.
                                                If excluded Then
                                                    If excludeDate >= monthScriptExpiry And excludeDate <= monthEnd Then monthScript = True
                                                End If
                                                Dim monthMonitoringExpiry As Date = monthEnd.AddDays(treatment.MonitoringDays)
                                                ' dr holds the monitoring rows selected above.
                                                For Each R As DataRow In dr
                                                    Dim monitored As Date = CDate(R.Item("StartDate")).Date
                                                    If monitored >= monthMonitoringExpiry And monitored <= monthEnd Then
                                                        monthMonitoring = True
                                                        Exit For
                                                    End If
                                                Next
                                                ' Both must fall inside the same month's windows,
                                                ' and a missing one makes the month a failed month.
                                                If monthScript And monthMonitoring Then
                                                    monthsPassed += 1
                                                    counts.Incriment("Months Passed")
                                                Else
                                                    monthsFailed += 1
                                                    counts.Incriment("Months Failed")
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' Stored on the treatment so the tree can show the paid
                                    ' months.
                                    treatment.monthsPassed = monthsPassed
                                    treatment.monthsFailed = monthsFailed
                                    If monthsPassed > 0 Then
                                        Dim exportCode As String = ""
                                        ' Excluded treatments are exported with the code "9999",
                                        ' and the others with an empty code.
                                        If excluded Then exportCode = "9999"
                                        ' Writes one export row per passed month: type 1 at
                                        ' AAPayment and type 2 at ImmPayment, with
                                        ' startEnhancedService as the date argument. Example: 4
                                        ' immunosuppressant months write four rows of 7.99.
                                        For claim As Integer = 1 To monthsPassed
                                            Select Case treatment.DrugType
                                                Case 1
                                                    SVToolMain.AddToExport(MainDataSet, patientRow, ServiceName & " AA - " & treatment.DrugName, exportCode, startEnhancedService, AAPayment, 0, 0)
                                                Case 2
                                                    SVToolMain.AddToExport(MainDataSet, patientRow, ServiceName & " Imm - " & treatment.DrugName, exportCode, startEnhancedService, ImmPayment, 0, 0)
                                            End Select
                                        Next
                                        claimedMonths += monthsPassed
                                    End If
                                    ' currentPass uses the windows measured back from auditMonthEnd.
                                    ' It is separate from the per-month results, so a treatment
                                    ' can have paid months without a current pass, and the
                                    ' reverse.
                                    If treatment.Active Then
                                        ' These pass and fail counters feed the money totals,
                                        ' where each current pass is valued at one month's rate.
                                        If passScript And passMonitoring Then
                                            treatment.currentPass = True
                                            counts.Incriment("Current Pass")
                                            Select Case treatment.DrugType
                                                Case 1
                                                    counts.Incriment("Pass Atypical Antipsychotics")
                                                Case 2
                                                    counts.Incriment("Pass Immunosuppressant")
                                            End Select
                                        Else
                                            Select Case treatment.DrugType
                                                Case 1
                                                    counts.Incriment("Fail Atypical Antipsychotics")
                                                Case 2
                                                    counts.Incriment("Fail Immunosuppressant")
                                            End Select
                                        End If
                                    Else
                                        ' Inactive treatments are counted here and shown in the
                                        ' inactive tree.
                                        counts.Incriment("Inactive")
                                    End If
                                End If

                                ' A row is written when the treatment has any counted month or the
                                ' patient is still on the register. A treatment of an off-register
                                ' patient with no counted months leaves no row.
                                If treatment.monthsPassed > 0 Or treatment.monthsFailed > 0 Or OnRegister Then
                                    Dim resultRow As DataRow = NPResults.NewRow
                                    resultRow("PatientKey") = patientKey
                                    resultRow("Surname") = d_surname
                                    resultRow("Forename") = d_forename
                                    resultRow("DateOfBirth") = dateofbirth
                                    resultRow("CommenceDate") = startEnhancedService
                                    ' CompleteDate is set only for patients who have left the
                                    ' register.
                                    If Not OnRegister Then resultRow("CompleteDate") = StopTreatmentDate
                                    resultRow("OnRegister") = OnRegister
                                    resultRow("DrugType") = treatment.DrugType
                                    resultRow("DrugName") = drugName
                                    resultRow("TreatmentStarted") = treatment.StartDate
                                    ' For an open treatment this stores Date's default value.
                                    resultRow("TreatmentStopped") = treatment.EndDate
                                    resultRow("MonthsPassed") = monthsPassed
                                    resultRow("MonthsFailed") = monthsFailed
                                    resultRow("LastScript") = lastScript
                                    resultRow("PassScript") = passScript
                                    resultRow("LastMonitoring") = lastMonitoring
                                    resultRow("PassMonitoring") = passMonitoring
                                    resultRow("Active") = treatment.Active
                                    ' SeenBy takes the clinician's name when it is present, and
                                    ' otherwise the clinician code.
                                    Dim clinicianCode As String = patientRow("SeenByClinicianCode")
                                    Dim clinicianName As String = patientRow("SeenByName")
                                    If clinicianName = "" Then
                                        resultRow("SeenBy") = clinicianCode
                                    Else
                                        resultRow("SeenBy") = clinicianName
                                    End If
                                    NPResults.Rows.Add(resultRow)
                                End If
                            Next
                        Else
                            ' Result row for a trigger patient with no start codes at all. It is
                            ' counted as "No treatment".
                            Dim resultRow As DataRow = NPResults.NewRow
                            counts.Incriment("No treatment")
                            resultRow("PatientKey") = patientKey
                            resultRow("Surname") = d_surname
                            resultRow("Forename") = d_forename
                            resultRow("DateOfBirth") = dateofbirth
                            resultRow("CommenceDate") = startEnhancedService
                            If Not OnRegister Then resultRow("CompleteDate") = StopTreatmentDate
                            resultRow("OnRegister") = OnRegister
                            resultRow("DrugType") = 0
                            resultRow("DrugName") = "No current high risk treatment"
                            resultRow("MonthsPassed") = 0
                            resultRow("MonthsFailed") = 0
                            resultRow("PassScript") = False
                            resultRow("PassMonitoring") = False
                            resultRow("Active") = True
                            Dim clinicianCode As String = patientRow("SeenByClinicianCode")
                            Dim clinicianName As String = patientRow("SeenByName")
                            If clinicianName = "" Then
                                resultRow("SeenBy") = clinicianCode
                            Else
                                resultRow("SeenBy") = clinicianName
                            End If
                            NPResults.Rows.Add(resultRow)
                        End If

                    Else
                        ' Report-only patient: a grey node with commencement and completion
                        ' children, and no audit.
                        Dim newParent As New TreeNode
                        newParent.Text = d_surname & ", " & d_forename & " ; DOB: " & dateofbirth.ToShortDateString
                        If chinumber <> "" Then newParent.Text += " ; CHI: " & chinumber

                        newParent.ForeColor = Color.DarkGray
                        SVToolMain.addNode(newParent, SVToolMain.TreeIcon.[Nothing], startEnhancedService.ToString("dd/MM/yyyy") & " - Enhanced service commenced", "", "", Color.DarkGray, Nothing)
                        SVToolMain.addNode(newParent, SVToolMain.TreeIcon.[Nothing], StopTreatmentDate.ToString("dd/MM/yyyy") & " - Enhanced service complete", "", "", Color.DarkGray, Nothing)
                        'Unregistered Enhanced service completed this year

                        If SVToolMain.AuditStart <= SVToolMain.startOfYear Then
                            ' If the audit starts on or before startOfYear, every such patient
                            ' goes under the year node. Otherwise completions after startOfYear go
                            ' under the month node and earlier ones under the year node. Example:
                            ' with startOfYear 01/04/2013 and AuditStart 01/01/2014, a completion
                            ' on 15/10/2013 goes to the month node.
                            TreeExcludeYear.Nodes.Add(newParent)
                        ElseIf StopTreatmentDate > SVToolMain.startOfYear Then
                            TreeExcludeMonth.Nodes.Add(newParent)
                        Else
                            TreeExcludeYear.Nodes.Add(newParent)
                        End If
                    End If

                Catch ex As Exception
                    ' Placeholder text for fields that are null or not a date. The raw surname and
                    ' forename are shown without proper case.
                    Dim d_surname As String = "<invalid surname>"
                    Dim d_forename As String = "<invalid forename>"
                    Dim dateOfBirth As String = "<invalid date of birth>"
                    Dim chinumber As String = "<invalid CHInumber>"
                    If Not IsDBNull(patientRow.Item("Surname")) Then
                        d_surname = patientRow.Item("Surname")
                    End If
                    If Not IsDBNull(patientRow.Item("Forename")) Then
                        d_forename = patientRow.Item("Forename")
                    End If
                    If Not IsDBNull(patientRow.Item("DateOfBirth")) Then
                        If IsDate(patientRow.Item("DateOfBirth")) Then
                            dateOfBirth = CDate(patientRow.Item("DateOfBirth")).ToString("dd/MM/yyyy")
                        End If
                    End If
                    If Not IsDBNull(patientRow.Item("CHINumber")) Then
                        chinumber = patientRow.Item("CHINumber")
                    End If
                    Dim errorDetails As New TreeNode

                    errorDetails.Text = d_surname & "; " & d_forename & "; DOB: " & dateOfBirth & "; CHI: " & chinumber
                    errorDetails.Tag = TreeInfo.ToolTipOnly(ex.Message, "")
                    UnhandledErrors.Nodes.Add(errorDetails)
                    ' Disables the row and, if the patient had already been created, the NPpatient
                    ' as well. Rows written to the export, fails or NPResults before the exception
                    ' remain in place.
                    patientRow.Item("Enabled") = False
                    Dim patient As NPpatient
                    Try
                        ' NewIfNoMatch is False, so a failing patient is not created here. The
                        ' inner Try ignores any further error.
                        patient = getPatient(patientRow.Item("PatientKey"), d_surname, d_forename, patientRow.Item("DateOfBirth"), chinumber, False)
                        If Not (patient Is Nothing) Then patient.Disable()
                    Catch
                    End Try
                End Try
                ' Progress advances after the Try, so every row moves it forward whether it failed
                ' or not.
                progress += percentage
                worker.ReportProgress(progress)
            Next
            ' The timing goes to the console only.
            Console.WriteLine("Near-Patient Testing patients audited in " & (Now - startTime).ToString)
            worker.ReportProgress(100)
            SVToolMain.SetStatusText("Near-Patient Testing: Audit complete!")
            ' Both values take the count of currently passing active treatments of each type.
            AAClaimCount = counts.GetCount("Pass Atypical Antipsychotics")
            ImmClaimCount = counts.GetCount("Pass Immunosuppressant")
            ' Multi-month audits show current claims and totals, while single-month audits show
            ' the claim and fail counts.
            If SVToolMain.AuditDuration > 1 Then
                output.AddSummary("Current claims", counts.GetCount("Current Pass"))
                output.AddSummary("Total payment months", counts.GetCount("Pass Atypical Antipsychotics") + counts.GetCount("Pass Immunosuppressant"))
                output.AddSummary("Total non-payment months", counts.GetCount("Months failed"), True)
            Else
                output.AddSummary("Number of claims", counts.GetCount("Pass Atypical Antipsychotics") + counts.GetCount("Pass Immunosuppressant"))
                output.AddSummary("Number of fails", counts.GetCount("Months Failed"), True)
            End If

            ' Each optional line appears only when its counter is not zero.
            If counts.GetCount("Unspecified") > 0 Then
                output.AddSummary("Possible claims but drug was not specified", counts.GetCount("Unspecified"), "These are periods of high risk treatment where the drug name was not correctly recorded in the comments box", True)
            End If
            If counts.GetCount("No treatment") > 0 Then
                output.AddSummary("Patients with no current high risk treatment", counts.GetCount("no treatment"), True)
            End If
            If counts.GetCount("Inactive") > 0 Then
                output.AddSummary("Inactive treatments", counts.GetCount("Inactive"), "Patients on these treatments have been on them long enough that they should be stable." & vbNewLine & _
                                  "If they are not then a forced claim is required")
            End If
            output.AddSummary("Atypical Antipsychotics")
            output.AddSummary("Total treatments this period", counts.GetCount("Atypical Antipsychotics"))
            output.AddSummary("Number of claims", counts.GetCount("Pass Atypical Antipsychotics"))
            ' These count patients, not treatments: each patient counts once per group, however
            ' many treatments it has.
            Dim numAAPatients As Integer = 0
            Dim numECGs As Integer = 0
            Dim numFBGs As Integer = 0
            Dim numIMMs As Integer = 0
            For Each p As NPpatient In patients
                If p.HasAntipsychotic Then
                    numAAPatients += 1
                    If p.FBGinLastYear Then numFBGs += 1
                End If
                If p.HasImmunosuppressant Then
                    numIMMs += 1
                End If
            Next
            If numAAPatients > 0 Then
                ' A fraction. Example: 3 of 4 antipsychotic patients gives 0.75. It is skipped
                ' when there are none, which avoids dividing 0 by 0.
                output.AddSummary("Percentage of patients who had a FBG in the last year", numFBGs / numAAPatients, 0D)
            End If
            output.AddSummary("Immunosuppressant Drugs")
            output.AddSummary("Total treatments this period", counts.GetCount("Immunosuppressant Drugs"))
            output.AddSummary("Number of claims", counts.GetCount("Pass Immunosuppressant"))
            output.AddSummary("Pneumococcal vaccinations")
            output.AddSummary("Total number of vaccinations", counts.GetCount("Vaccinations"))
            output.AddSummary("Number of vaccinations during audit period", counts.GetCount("Pass Vaccinations"))
            ' As annual audits have the same payout as a full audit this will still work
            totalAudit = ImmPayment * counts.GetCount("Pass Immunosuppressant") + AAPayment * counts.GetCount("Pass Atypical Antipsychotics")
            ' Example: 10 passing immunosuppressant and 4 passing antipsychotic treatments give
            ' 79.90 + 25.00 = 104.90. unpaid uses the fail counters in the same way.
            unpaid = ImmPayment * counts.GetCount("Fail Immunosuppressant") + AAPayment * counts.GetCount("Fail Atypical Antipsychotics")
            output.AddMoney("Near-Patient Testing Claims", True)
            output.AddMoney("Total payment currently available for the audit period", totalAudit)
            output.AddMoney("Possible additional unearned income", unpaid, True)
            ' The period budget line appears only for audits other than 12 months long with a
            ' non-zero period budget.
            If SVToolMain.AuditDuration <> 12 And periodbudget <> 0 Then
                output.AddPeriodBudget(totalAudit, periodbudget)
            End If
            If AuditBudget <> 0 Then output.AddAnnualBudget(totalAudit, AuditBudget)
            output.AddIcon(SVToolMain.TreeIcon.Pass, "Pass", "")
            output.AddIcon(SVToolMain.TreeIcon.Fail, "Fail", "")
            ' The month node's label runs from startOfYear to the day before AuditStart.
            TreeExcludeMonth.Text = "Enhanced Service Completed between " & SVToolMain.startOfYear.ToString("dd/MM/yyyy") & " and " & SVToolMain.AuditStart.AddDays(-1).ToString("dd/MM/yyyy")
            TreeExcludeYear.Text = "Enhanced Service Completed before " & SVToolMain.startOfYear.ToString("dd/MM/yyyy")

        Else
            ' With no trigger patients the summary stays empty, but the financial entry and
            ' AuditState are still set below.
            worker.ReportProgress(0)
            SVToolMain.SetStatusText("Near-Patient Testing: skipped - no patients found")

        End If
        ' One-month audits compare against the period budget and all others against the annual
        ' budget; both pass the months-passed count.
        If SVToolMain.AuditDuration = 1 Then
            SVToolMain.AddToFinancial(MainDataSet, "Near-Patient testing", counts.GetCount("Months Passed"), periodbudget, totalAudit)
        Else
            SVToolMain.AddToFinancial(MainDataSet, "Near-Patient testing", counts.GetCount("Months Passed"), AuditBudget, totalAudit)
        End If
        ' Set last, so the tree and the error toggles run only after a complete audit, including
        ' one that found no patients.
        AuditState = True

        ' Only the antipsychotic count is returned. ImmClaims gives the immunosuppressant count.
        Return AAClaimCount
    End Function


    Public ReadOnly Property AAClaims() As Integer
        Get
            Return AAClaimCount
        End Get
    End Property

    Public ReadOnly Property ImmClaims() As Integer
        Get
            Return ImmClaimCount
        End Get
    End Property

    ''' <summary>
    ''' Writes an NPResults row with the patient identity taken from patientRow through lower-case
    ''' column names, plus the given treatment figures. DateCommenced and DateComplete are accepted
    ''' but not stored, and the commence, complete, register, active and clinician columns are left
    ''' unset.
    ''' </summary>
    Private Sub AddResult(ByVal patientRow As DataRow, ByVal DateCommenced As Date, ByVal DateComplete As Date, _
                          ByVal drugType As Integer, ByVal DrugName As String, _
                          ByVal startTreatment As Date, ByVal stopTreatment As Date, _
                          ByVal monthspassed As Integer, ByVal monthsfailed As Integer, _
                          ByVal lastScript As Date, ByVal passScript As Boolean, _
                          ByVal lastMonitoring As Date, ByVal passMonitoring As Boolean)
        Dim thisRow As DataRow = NPResults.NewRow
        thisRow("PatientKey") = patientRow("patientKey")
        thisRow("Surname") = patientRow("surname")
        thisRow("Forename") = patientRow("forename")
        thisRow("DateOfBirth") = patientRow("dateofbirth")
        thisRow("DrugType") = drugType
        thisRow("DrugName") = DrugName
        thisRow("TreatmentStarted") = startTreatment
        thisRow("TreatmentStopped") = stopTreatment
        thisRow("MonthsPassed") = monthspassed
        thisRow("MonthsFailed") = monthsfailed
        thisRow("LastScript") = lastScript
        thisRow("PassScript") = passScript
        thisRow("LastMonitoring") = lastMonitoring
        thisRow("PassMonitoring") = passMonitoring
        NPResults.Rows.Add(thisRow)
    End Sub


    ''' <summary>
    ''' Replays the audit steps for one patient key as debug criteria, with an explanation for every
    ''' event, then writes them to the Debug table. It reads AuditTable, so DoAudit must have filled
    ''' it first.
    ''' </summary>
    Public Sub DebugPatient(ByVal PatientKey As String)

        ' A patient can have several trigger rows, and each one is traced.
        Dim PatientRows As DataRow() = AuditTable.Select("Patientkey = '" & PatientKey & "'")
        If PatientRows.Length > 0 Then
            Dim CompleteDate As Date
            Dim auditEndMonth As New Date(SVToolMain.AuditEnd.Year, SVToolMain.AuditEnd.Month, 1)
            Dim sixMonthsStart As Date = auditEndMonth.AddDays(-31)
            For Each row As DataRow In PatientRows
                Dim StopTreatmentDate As Date = Nothing
                Dim result As String = ""
                Dim active As Boolean = False
                Dim startEnhancedService As Date = CDate(row("StartDate")).Date
                Dim ReadCode As String = row("Readcode")
                ' A null DateRemoved means the patient is still on the register.
                If IsDBNull(row("DateRemoved")) Then
                    CompleteDate = Nothing
                Else
                    CompleteDate = CDate(row("DateRemoved")).Date
                End If
                ' Rows removed before AuditStart are skipped.
                If CompleteDate = Nothing Or CompleteDate >= SVToolMain.AuditStart Then

                    ' Get readcodes and scripts for this patient
                    Dim patientCodes As DataTable = MainDataSet.Tables("ReadCodes").Clone


                    For Each R As DataRow In MainDataSet.Tables("ReadCodes").Select("patientkey = '" & PatientKey & "'")
                        patientCodes.ImportRow(R)
                    Next
                    Dim patientScripts As DataTable = MainDataSet.Tables("Scripts").Clone
                    For Each R As DataRow In MainDataSet.Tables("Scripts").Select("patientkey = '" & PatientKey & "'")
                        patientScripts.ImportRow(R)
                    Next

                    ' now see if we can create the patient for debugging
                    Dim patientDebug As ServiceDebug.DebugPatient = NPDebug.addPatient(PatientKey, startEnhancedService, ReadCode, StopTreatmentDate, result)
                    If StopTreatmentDate = Nothing Then CompleteDate = SVToolMain.AuditEnd Else CompleteDate = StopTreatmentDate

                    Dim highriskInit As DataRow() = patientCodes.Select(ReadCodes.GetWhere("HighRisk"), "StartDate DESC")
                    Dim highriskStop As DataRow() = patientCodes.Select(ReadCodes.GetWhere("HighRiskStop"), "StartDate")

                    ' highriskList holds the treatments audited below. NPActiveList also receives
                    ' starts whose stop came before the audit.
                    Dim highriskList As New Collection(Of NPpatient.HighRiskTreatment)
                    Dim NPActiveList As New List(Of NPpatient.HighRiskTreatment)

                    ' The criterion passes once any start code yields a kept treatment.
                    Dim thisCriteria As ServiceDebug.debugCriteria = patientDebug.newCriteria("High risk treatment started", ReadCodes.GetWhere("HighRisk"))
                    If highriskInit.Length > 0 Then
                        Dim latestDrug As New DrugResult
                        Dim AAInitFound As Boolean = False

                        For Each initRow As RCData.ReadcodesRow In highriskInit
                            Dim validInit As String = ""
                            Dim invalidInit As String = ""
                            Dim initDate As Date = initRow.StartDate.Date
                            Dim initDrug As String = CleanDrugName(initRow.Item("Value"))
                            Dim highriskDrugType As Integer = NPpatient.HighRiskTreatment.GetDrugType(initDrug)
                            Dim FoundStop As Boolean = False
                            If highriskDrugType = 3 Then
                                FoundStop = True
                            Else
                                ' With no stop codes at all, the explanation only names the drug
                                ' or says it is unknown, and the start then goes through the open
                                ' path.
                                If highriskStop.Length > 0 Then
                                    For Each stopRCrow As DataRow In highriskStop
                                        Dim stopDate As Date = CDate(stopRCrow.Item("StartDate")).Date

                                        Dim stopDrug As String = CleanDrugName(stopRCrow.Item("Value"))


                                        ' If we reach a stop read code which is later than the initDate then exit.
                                        If stopDate > initDate And stopDate <= CompleteDate And initDrug = stopDrug Then
                                            ' Unlike DoAudit, this loop does not stop at the first
                                            ' match, so each matching stop adds its own candidate
                                            ' and its own explanation.
                                            If stopDate > SVToolMain.AuditStart Then
                                                thisCriteria.passed = True
                                                Dim candidateInit As New NPpatient.HighRiskTreatment
                                                candidateInit.DrugName = initDrug
                                                candidateInit.StartDate = initDate
                                                candidateInit.EndDate = stopDate
                                                highriskList.Add(candidateInit)
                                                validInit = "Valid near-patient drug: " & initDrug & ", " & "Stopped on " & stopDate.ToShortDateString
                                            Else
                                                validInit = "Treatment stopped before Audit start. Drug: " & initDrug & ", " & "Stopped on " & stopDate.ToShortDateString

                                            End If
                                            ' Every matched start goes to NPActiveList, even when
                                            ' its stop was before AuditStart.
                                            Dim activeInit As New NPpatient.HighRiskTreatment
                                            activeInit.DrugName = initDrug
                                            activeInit.ReadCode = initRow.Readcode
                                            activeInit.StartDate = initRow.StartDate.Date
                                            activeInit.EndDate = stopDate
                                            activeInit.extension = initRow.Value
                                            NPActiveList.Add(activeInit)
                                            FoundStop = True
                                        End If
                                    Next
                                Else
                                    If initDrug = "" Then
                                        invalidInit += "Unknown near-patient drug"
                                    Else
                                        validInit += "Valid near-patient drug: " & initDrug
                                    End If

                                End If
                            End If
                            ' Same newest-first duplicate rule as DoAudit. A duplicate is
                            ' explained but not audited.
                            If Not FoundStop Then
                                thisCriteria.passed = True
                                Dim isDuplicate As Boolean = False
                                Select Case initDrug
                                    Case "Amisulpride"
                                        If latestDrug.Amisulpride Then isDuplicate = True Else latestDrug.Amisulpride = True
                                    Case "Aripiprazole"
                                        If latestDrug.Aripiprazole Then isDuplicate = True Else latestDrug.Aripiprazole = True
                                    Case "Olanzapine"
                                        If latestDrug.Olanzapine Then isDuplicate = True Else latestDrug.Olanzapine = True
                                    Case "Quetiapine"
                                        If latestDrug.Quetiapine Then isDuplicate = True Else latestDrug.Quetiapine = True
                                    Case "Risperidone"
                                        If latestDrug.Risperidone Then isDuplicate = True Else latestDrug.Risperidone = True
                                    Case "Paliperidone"
                                        If latestDrug.Paliperidone Then isDuplicate = True Else latestDrug.Paliperidone = True
                                    Case "Azathioprine"
                                        If latestDrug.Azathioprine Then isDuplicate = True Else latestDrug.Azathioprine = True
                                    Case "Auranofin"
                                        If latestDrug.Auranofin Then isDuplicate = True Else latestDrug.Auranofin = True
                                    Case "Cyclophosphamide"
                                        If latestDrug.Cyclophosphamide Then isDuplicate = True Else latestDrug.Cyclophosphamide = True
                                    Case "Leflunomide"
                                        If latestDrug.Leflunomide Then isDuplicate = True Else latestDrug.Leflunomide = True
                                    Case "Methotrexate"
                                        If latestDrug.Methotrexate Then isDuplicate = True Else latestDrug.Methotrexate = True
                                    Case "Penicillamine"
                                        If latestDrug.Penicillamine Then isDuplicate = True Else latestDrug.Penicillamine = True
                                    Case "Sodium aurothiomalate"
                                        If latestDrug.SodiumAurothiomalate Then isDuplicate = True Else latestDrug.SodiumAurothiomalate = True
                                    Case "Sulfasalazine"
                                        If latestDrug.Sulfasalazine Then isDuplicate = True Else latestDrug.Sulfasalazine = True
                                    Case "Tacrolimus"
                                        If latestDrug.Tacrolimus Then isDuplicate = True Else latestDrug.Tacrolimus = True
                                    Case "Ciclosporin"
                                        If latestDrug.Ciclosporin Then isDuplicate = True Else latestDrug.Ciclosporin = True
                                    Case "Mycophenolate"
                                        If latestDrug.Mycophenolate Then isDuplicate = True Else latestDrug.Mycophenolate = True
                                    Case "Mercaptopurine"
                                        If latestDrug.Mercaptopurine Then isDuplicate = True Else latestDrug.Mercaptopurine = True
                                    Case "Hydroxycarbamide"
                                        If latestDrug.Hydroxycarbamide Then isDuplicate = True Else latestDrug.Hydroxycarbamide = True
                                    Case "Dapsone"
                                        If latestDrug.Dapsone Then isDuplicate = True Else latestDrug.Dapsone = True
                                    Case "Acitretin"
                                        If latestDrug.Acitretin Then isDuplicate = True Else latestDrug.Acitretin = True
                                    Case Else
                                        If latestDrug.Unspecified Then isDuplicate = True Else latestDrug.Unspecified = True
                                End Select
                                If isDuplicate Then
                                    validInit = "Duplicate entry of drug: " & initDrug

                                Else
                                    Dim candidateInit As New NPpatient.HighRiskTreatment
                                    candidateInit.DrugName = initDrug
                                    candidateInit.StartDate = initDate

                                    highriskList.Add(candidateInit)
                                End If
                                ' Duplicates are still added to NPActiveList.
                                Dim activeInit As New NPpatient.HighRiskTreatment
                                activeInit.DrugName = initDrug
                                activeInit.ReadCode = initRow.Readcode
                                activeInit.StartDate = initRow.StartDate.Date
                                activeInit.extension = initRow.Value

                                NPActiveList.Add(activeInit)
                            End If
                            ' One event per start code, carrying the kept or rejected explanation
                            ' built above.
                            thisCriteria.addEvent(initRow.Item("ReadCode"), initDate, initRow.Item("Value"), initRow.Item("Source"), validInit & invalidInit)
                        Next
                    End If
                    ' Only the treatments collected above are audited. initNo tells several
                    ' treatments of one patient apart in the criteria names.
                    If highriskList.Count > 0 Then

                        ' This bit uses the contents of the highriskList to audit the treatments
                        Dim initNo As Integer = 1
                        For Each treatment As NPpatient.HighRiskTreatment In highriskList
                            Dim passScript As Boolean = False
                            Dim passMonitor As Boolean = False
                            Dim treatmentDate As Date = treatment.StartDate
                            Dim treatmentStop As Date
                            ' Open treatments end at AuditEnd here, as they do in DoAudit.
                            If treatment.EndDate = Nothing Then treatmentStop = SVToolMain.AuditEnd Else treatmentStop = treatment.EndDate

                            ' The windows here are measured back from treatmentStop, while DoAudit
                            ' measures the overall pass back from auditMonthEnd, so the two can
                            ' differ for the same treatment.
                            Dim scriptExpiry As Date = treatmentStop.AddDays(treatment.ScriptDays)
                            Dim drugChapters As String = treatment.DrugChapters
                            Dim drugName As String = treatment.DrugName
                            If drugName = "" Then drugName = "Drug Not specified"

                            Dim dr As DataRow() = Nothing
                            Dim monthsFailed As Integer = 0
                            Dim monthsPassed As Integer = 0
                            Dim monitoringExpiry As Date = treatmentStop.AddDays(treatment.MonitoringDays)
                            ' Types 0 and 3 have no script filter, so they get no script or
                            ' monitoring criteria.
                            If drugChapters <> "" Then

                                dr = patientScripts.Select(drugChapters, "DateIssued DESC")

                                Dim debugScript As ServiceDebug.debugCriteria = patientDebug.newCriteria("Treatment " & drugName & " " & initNo & ": Script", drugChapters)
                                ' Every script is listed, newest first, labelled as after the end,
                                ' currently passing, or passing in an earlier window.
                                For Each R As DataRow In dr
                                    Dim dateIssued As Date = CDate(R.Item("DateIssued")).Date
                                    Dim explanation As String = ""
                                    If dateIssued > treatmentStop Then
                                        explanation = "After treatment or audit end"
                                    End If
                                    If dateIssued >= scriptExpiry And dateIssued <= treatmentStop Then
                                        debugScript.passed = True
                                        passScript = True
                                        ' Example: a script on 10/01/2014 with 92 days reads
                                        ' "passing from 10/01/2014 to 12/04/2014".
                                        explanation = "Currently passing: passing from " & dateIssued.ToShortDateString & " to " & dateIssued.AddDays(treatment.ScriptDays * -1).ToShortDateString
                                    End If
                                    If dateIssued < scriptExpiry Then
                                        ' Once any script has passed, older ones are labelled as
                                        ' was passing; before that they are labelled as currently
                                        ' failing.
                                        If debugScript.passed Then
                                            explanation = "Was passing from " & dateIssued.ToShortDateString & " to " & dateIssued.AddDays(treatment.ScriptDays * -1).ToShortDateString
                                        Else
                                            explanation = "Currently failing: was passing from " & dateIssued.ToShortDateString & " to " & dateIssued.AddDays(treatment.ScriptDays * -1).ToShortDateString
                                        End If
                                    End If
                                    debugScript.addEvent(R.Item("BNFcode"), dateIssued, "", "Script", explanation)
                                Next

                                ' As in DoAudit, monitoring is examined only when the drug has a
                                ' script filter.
                                Dim debugMonitor As ServiceDebug.debugCriteria = patientDebug.newCriteria("Treatment " & drugName & " " & initNo & ": Monitoring", ReadCodes.GetWhere("Monitoring"))
                                dr = patientCodes.Select(ReadCodes.GetWhere("Monitoring"), "StartDate DESC")
                                If dr.Length > 0 Then
                                    For Each R As DataRow In dr
                                        Dim monitorDate As Date = CDate(R.Item("StartDate")).Date
                                        Dim explain As String = ""
                                        If monitorDate > treatmentStop Then
                                            explain = "After treatment or audit end"
                                        End If
                                        ' Same labels as for scripts, using MonitoringDays for the
                                        ' span.
                                        If monitorDate >= monitoringExpiry And monitorDate <= treatmentStop Then
                                            passMonitor = True
                                            debugMonitor.passed = True
                                            explain = "Currently passing: passing from " & monitorDate.ToShortDateString & " to " & monitorDate.AddDays(treatment.MonitoringDays * -1).ToShortDateString
                                        End If
                                        If monitorDate < monitoringExpiry Then
                                            If debugMonitor.passed Then
                                                explain = "Was passing from " & monitorDate.ToShortDateString & " to " & monitorDate.AddDays(treatment.MonitoringDays * -1).ToShortDateString
                                            Else
                                                explain = "Currently failing: passing from " & monitorDate.ToShortDateString & " to " & monitorDate.AddDays(treatment.MonitoringDays * -1).ToShortDateString
                                            End If
                                        End If
                                        debugMonitor.addEvent(R.Item("ReadCode"), monitorDate, "", R.Item("Source"), explain)
                                    Next
                                End If

                            End If

                            ' This allows us to debug multiple antipsychotic treatments
                            initNo += 1
                        Next
                    End If

                End If
            Next
            ' Writes every criterion collected for this patient into the Debug table.
            NPDebug.fillTable(PatientKey, MainDataSet.Tables("Debug"), True)
        End If
    End Sub

    ''' <summary>
    ''' Maps free text to a canonical drug name by substring search on the lower-cased text. The
    ''' first name tested that is found wins, and an empty string is returned when none is found.
    ''' Example: "Methotrexate 10mg weekly" gives "Methotrexate".
    ''' </summary>
    Private Function CleanDrugName(ByVal inputStr As String) As String
        inputStr = inputStr.ToLower
        ' Order matters. Text naming two drugs returns the one tested first, so "stopped
        ' amiodarone, started olanzapine" gives "Amiodarone".
        If inputStr.Contains("amiodarone") Then
            Return "Amiodarone"
        ElseIf inputStr.Contains("amisulpride") Then
            Return "Amisulpride"
        ElseIf inputStr.Contains("aripiprazole") Then
            Return "Aripiprazole"
        ElseIf inputStr.Contains("olanzapine") Then
            Return "Olanzapine"
        ElseIf inputStr.Contains("quetiapine") Then
            Return "Quetiapine"
        ElseIf inputStr.Contains("risperidone") Then
            Return "Risperidone"
        ElseIf inputStr.Contains("paliperidone") Then
            Return "Paliperidone"
        ElseIf inputStr.Contains("azathioprine") Then
            Return "Azathioprine"
        Else
            If inputStr.Contains("auranofin") Then
                Return "Auranofin"
            ElseIf inputStr.Contains("cyclophosphamide") Then
                Return "Cyclophosphamide"
            ElseIf inputStr.Contains("leflunomide") Then
                Return "Leflunomide"
            ElseIf inputStr.Contains("methotrexate") Then
                Return "Methotrexate"
            ElseIf inputStr.Contains("penicillamine") Then
                Return "Penicillamine"
            ElseIf inputStr.Contains("aurothiomalate") Then
                ' Only "aurothiomalate" is searched for, so the text does not need to contain
                ' "sodium".
                Return "Sodium aurothiomalate"
            ElseIf inputStr.Contains("sulfasalazine") Then
                Return "Sulfasalazine"
            ElseIf inputStr.Contains("tacrolimus") Then
                Return "Tacrolimus"
            ElseIf inputStr.Contains("ciclosporin") Then
                Return "Ciclosporin"
            ElseIf inputStr.Contains("mycophenolate") Then
                Return "Mycophenolate"
            ElseIf inputStr.Contains("mercaptopurine") Then
                Return "Mercaptopurine"
            ElseIf inputStr.Contains("hydroxycarbamide") Then
                Return "Hydroxycarbamide"
            ElseIf inputStr.Contains("dapsone") Then
                Return "Dapsone"
            ElseIf inputStr.Contains("acitretin") Then
                Return "Acitretin"
            Else
                ' An empty name maps to type 0, and the treatment is listed as an unspecified
                ' drug.
                Return ""
            End If
        End If
    End Function
    ''' <summary>
    ''' The Fails button and the Fails menu item share this handler.
    ''' </summary>
    Private Sub ReportFails(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFails.Click, menuFails.Click
        If HasFails Then
            ' The report's selection formula limits the shared Fails table to this service's rows.
            SVToolMain.ShowFailsReport("EScro SV - Near-Patient Testing Fails Report", True, MainDataSet, "{Fails.Service} = 'Near-Patient Testing'")
        Else
            MessageBox.Show("There are no Near-Patient Testing fails to report on.")
        End If
    End Sub

    ''' <summary>
    ''' Payment report built from NPResults, with the practice, the audit dates and both rates
    ''' passed as parameters.
    ''' </summary>
    Private Sub ReportPayment(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayment.Click, menuPayment.Click
        Dim clReport As New Reports
        Dim doc As New fv_np_payment
        clReport.Text = "EScro SV - Near-Patient Testing Payment report"
        clReport.CrystalReportViewer1.ReportSource = doc
        ' NPResults holds whatever DoAudit wrote. Before an audit it is the empty structure copy
        ' made in the constructor.
        doc.SetDataSource(NPResults)
        doc.ParameterFields("PracticeName").CurrentValues.AddValue(SVToolMain.PracticeName)
        doc.ParameterFields("PracticeCode").CurrentValues.AddValue(SVToolMain.PracticeCode)
        doc.ParameterFields("AuditStart").CurrentValues.AddValue(SVToolMain.AuditStart)
        doc.ParameterFields("AuditEnd").CurrentValues.AddValue(SVToolMain.AuditEnd)
        doc.ParameterFields("AAPayment").CurrentValues.AddValue(AAPayment)
        doc.ParameterFields("ImmPayment").CurrentValues.AddValue(ImmPayment)

        clReport.Show()
    End Sub
    ''' <summary>
    ''' Register report built from the same NPResults rows, without the rates.
    ''' </summary>
    Private Sub ReportRegister(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click, menuRegister.Click
        Dim clReport As New Reports
        Dim doc As New fv_np_register2
        clReport.Text = "EScro SV - Near-Patient Testing Enhanced Service Register"

        clReport.CrystalReportViewer1.ReportSource = doc
        doc.SetDataSource(NPResults)
        doc.ParameterFields("PracticeName").CurrentValues.AddValue(SVToolMain.PracticeName)
        doc.ParameterFields("PracticeCode").CurrentValues.AddValue(SVToolMain.PracticeCode)
        doc.ParameterFields("AuditStart").CurrentValues.AddValue(SVToolMain.AuditStart)
        doc.ParameterFields("AuditEnd").CurrentValues.AddValue(SVToolMain.AuditEnd)
        clReport.Show()
    End Sub

    ''' <summary>
    ''' Grouping switch for the tree. Their CheckedChanged handlers rebuild it.
    ''' </summary>
    Private WithEvents radioBtnByPatient As New RadioButton
    Private WithEvents radioBtnByDrugType As New RadioButton

    ''' <summary>
    ''' Rebuilds the whole tab tree from the audited patients. It does nothing before DoAudit
    ''' completes.
    ''' </summary>
    Public Sub createNodes()
        If AuditState Then
            Tab.clearTree()

            If radioBtnByPatient.Checked Then
                groupByPatient()

            End If
            If radioBtnByDrugType.Checked Then
                groupByDrugType()
            End If
            If TreeExcludeMonth.Nodes.Count > 0 Then Tab.addNode(TreeExcludeMonth)
            If TreeExcludeYear.Nodes.Count > 0 Then Tab.addNode(TreeExcludeYear)


            ' Here the error trees follow the menu's current state. ToggleErrors changes them
            ' later without a full rebuild.
            If errorMenu.Checked Then
                If TriggerErrors.Nodes.Count > 0 Then Tab.addNode(TriggerErrors)
                If UnhandledErrors.Nodes.Count > 0 Then Tab.addNode(UnhandledErrors)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Groups by patient under three parents: active treatments, unspecified (unrecognised drugs
    ''' and patients with no treatment), and inactive treatments. A patient appears under each
    ''' parent that has something to show for it.
    ''' </summary>
    Private Sub groupByPatient()
        Dim activeParent As New TreeNode("Active Treatments")
        Dim PaymentOneStarted As New TreeNode("Atypical Antipsychotic Initiations")

        Dim UnspecifiedParent As New TreeNode("Unspecified Treatments")
        UnspecifiedParent.Tag = TreeInfo.ToolTipOnly("These patients do not currently have an active high risk treatment or have an unrecognised drug name in the comments.", "Unspecified Treatments")
        Dim inactiveParent As New TreeNode("Inactive Treatments")
        inactiveParent.Tag = TreeInfo.ToolTipOnly("These patients have been receiving treatment long enough that they should be stable and no longer require regular monitoring." & vbNewLine & _
                                                     "If you feel these patients should still be due a claim then the claim will need to be forced.", "Inactive Patients")
        For Each p As NPpatient In patients
            If p.Enabled Then
                ' GetPatientNode with its default True returns the active treatments of type 1 and
                ' above.
                Dim activePatient As TreeNode = p.GetPatientNode
                If activePatient.Nodes.Count > 0 Then activeParent.Nodes.Add(activePatient)
                Dim unspecifiedTreatments As TreeNode = p.GetUnspecifiedNodes
                If unspecifiedTreatments.Nodes.Count > 0 Then UnspecifiedParent.Nodes.Add(unspecifiedTreatments)
                ' The same method with False returns the inactive ones, so no treatment is drawn
                ' twice.
                Dim inactivePatient As TreeNode = p.GetPatientNode(False)

                If inactivePatient.Nodes.Count > 0 Then inactiveParent.Nodes.Add(inactivePatient)
                ' This node has children only for patients with no treatments, so it never repeats
                ' a patient already listed from GetUnspecifiedNodes.
                Dim patientnotreatment As TreeNode = p.GetNoTreatmentNode
                If patientnotreatment.Nodes.Count > 0 Then UnspecifiedParent.Nodes.Add(patientnotreatment)
            End If
        Next

        If activeParent.Nodes.Count > 0 Then
            Tab.addNode(activeParent)
        End If
        If PaymentOneStarted.Nodes.Count > 0 Then
            Tab.addNode(PaymentOneStarted)
        End If
        If UnspecifiedParent.Nodes.Count > 0 Then Tab.addNode(UnspecifiedParent)
        If inactiveParent.Nodes.Count > 0 Then Tab.addNode(inactiveParent)
        ' Selects the active parent only if Tab.addNode attached it to a TreeView.
        If activeParent.Nodes.Count > 0 And Not activeParent.TreeView Is Nothing Then activeParent.TreeView.SelectedNode = activeParent
    End Sub
    ''' <summary>
    ''' Groups by drug type: an active tree split into antipsychotic and immunosuppressant parents,
    ''' an unspecified parent, and an inactive tree split the same way.
    ''' </summary>
    Private Sub groupByDrugType()
        Dim activeAAParent As New TreeNode("Atypical Antipsychotics")
        activeAAParent.ForeColor = Color.Blue
        Dim activeImmParent As New TreeNode("Immunosuppressant Drugs")
        activeImmParent.ForeColor = Color.Blue
        Dim UnspecifiedParent As New TreeNode("Unspecified Treatments")
        UnspecifiedParent.Tag = TreeInfo.ToolTipOnly("These patients do not currently have an active high risk treatment or have an unrecognised drug name in the comments.", "Unspecified Treatments")

        Dim inactiveAAParent As New TreeNode("Atypical Antipsychotics")
        inactiveAAParent.ForeColor = Color.Blue
        Dim inactiveImmParent As New TreeNode("Immunosuppressant Drugs")
        inactiveImmParent.ForeColor = Color.Blue

        For Each p As NPpatient In patients

            If p.Enabled Then
                Dim ActiveTreatments As Boolean = False

                If p.HasTreatments Then
                    Dim PatientNode As TreeNode

                    ' getTypeNodes with its default True returns the active antipsychotic
                    ' treatments.
                    PatientNode = p.getTypeNodes(1)
                    If PatientNode.Nodes.Count > 0 Then
                        activeAAParent.Nodes.Add(PatientNode)
                    End If
                    PatientNode = p.getTypeNodes(1, False)
                    If PatientNode.Nodes.Count > 0 Then
                        inactiveAAParent.Nodes.Add(PatientNode)
                    End If

                    ActiveTreatments = True
                    PatientNode = p.getTypeNodes(2)
                    If PatientNode.Nodes.Count > 0 Then
                        activeImmParent.Nodes.Add(PatientNode)
                    End If
                    PatientNode = p.getTypeNodes(2, False)
                    If PatientNode.Nodes.Count > 0 Then
                        inactiveImmParent.Nodes.Add(PatientNode)
                    End If

                    ' Type 0 is requested only as active. For any name other than Sulfasalazine,
                    ' Active is always True.
                    PatientNode = p.getTypeNodes(0)

                    If PatientNode.Nodes.Count > 0 Then
                        UnspecifiedParent.Nodes.Add(PatientNode)
                    End If

                Else
                    ' Patients with no treatments go straight under the unspecified parent.
                    UnspecifiedParent.Nodes.Add(p.GetNoTreatmentNode)
                End If
            End If

        Next

        Dim payments As New TreeNode("Active Treatments")
        ' Each parent is added only when it is not empty, so the active node appears only if one
        ' of its groups has patients.
        If activeAAParent.Nodes.Count > 0 Then
            payments.Nodes.Add(activeAAParent)
        End If
        If activeImmParent.Nodes.Count > 0 Then
            payments.Nodes.Add(activeImmParent)
        End If
        If payments.Nodes.Count > 0 Then
            Tab.addNode(payments)
        End If

        If UnspecifiedParent.Nodes.Count > 0 Then
            Tab.addNode(UnspecifiedParent)
        End If
        Dim parentNode As New TreeNode("Inactive Treatments")
        ' Same inactive tooltip as in groupByPatient. The node is added only when one of its
        ' drug-type parents has patients.
        parentNode.Tag = TreeInfo.ToolTipOnly("These patients have been receiving treatment long enough that they should be stable and no longer require regular monitoring." & vbNewLine & "If you feel these patients should still be due a claim then the claim will need to be forced.", "Inactive Patients")
        If inactiveAAParent.Nodes.Count > 0 Then parentNode.Nodes.Add(inactiveAAParent)
        If inactiveImmParent.Nodes.Count > 0 Then parentNode.Nodes.Add(inactiveImmParent)
        If parentNode.Nodes.Count > 0 Then
            Tab.addNode(parentNode)
        End If
    End Sub
    Private Sub radioBtnByDrugType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnByDrugType.CheckedChanged
        ' CheckedChanged fires on both buttons when the choice changes. Testing Checked means only
        ' the newly checked button rebuilds the tree.
        If radioBtnByDrugType.Checked Then
            createNodes()
        End If
    End Sub
    Private Sub radioBtnByPatient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnByPatient.CheckedChanged
        If radioBtnByPatient.Checked Then
            createNodes()
        End If
    End Sub

    ''' <summary>
    ''' Adds one row to the shared Fails table. The clinician name is looked up in Clinicians by
    ''' code and left unset when no row matches. encounterRow must have encounterKey and
    ''' SeenByClinicianCode columns.
    ''' </summary>
    Private Sub NPaddToFails(ByVal MainDataSet As DataSet, ByVal Service As String, ByVal criteria As String, ByVal failreason As String, ByVal StartDate As Date, ByVal encounterRow As DataRow)

        Dim FailsTbl As DataTable = MainDataSet.Tables("Fails")
        Dim cliniciansTable As DataTable
        Dim thisRow As DataRow = FailsTbl.NewRow
        thisRow("Service") = Service
        thisRow("Criteria") = criteria
        thisRow("FailReason") = failreason
        thisRow("PatientKey") = encounterRow("PatientKey")
        thisRow("Surname") = encounterRow("Surname")
        thisRow("Forename") = encounterRow("forename")
        thisRow("DateOfBirth") = encounterRow("dateofbirth")
        thisRow("SeenBy") = encounterRow("SeenByClinicianCode")
        thisRow("EncounterKey") = encounterRow("encounterKey")
        thisRow("StartDate") = StartDate
        cliniciansTable = MainDataSet.Tables("Clinicians")
        Dim clinRows As DataRow() = cliniciansTable.Select("Code = '" & encounterRow("SeenByClinicianCode") & "'")
        ' When several clinicians share the code, the first one found supplies the name.
        If clinRows.Length > 0 Then
            thisRow("SeenByName") = clinRows(0)("Name")
        End If
        FailsTbl.Rows.Add(thisRow)
    End Sub
End Class
