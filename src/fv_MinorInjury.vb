' Audits minor injury consultations. The constructor registers one trigger code plus diagnosis and
' referral code groups. DoAudit fills the audit table with triggered consultations and judges each
' one against the same patient's codes recorded on the consultation day. Each result is written to
' the row (Pass, InjuryType, NodeID, Enabled), to the counters, to the stored patient nodes, and
' to either the export or the fails list. The grouping methods then read these rows back to lay
' out the tab tree. DoAudit must run first, because createNodes and ToggleErrors do nothing until
' AuditState is set.
Imports EScroSVNew

''' <summary>
''' One instance holds the results of one audit run. The counters and stored nodes are never reset
''' in this class, so a second DoAudit call on the same instance adds to the earlier totals.
''' </summary>
Public Class fv_MinorInjury

    ''' <summary>
    ''' Filled by SVToolMain.FillPatients during DoAudit. It is shown only when it has children and
    ''' errors are switched on.
    ''' </summary>
    Private TriggerErrors As New TreeNode("Trigger Errors")
    ''' <summary>
    ''' Gets one child for each audit row whose processing threw, labelled with whichever identity
    ''' fields could still be read.
    ''' </summary>
    Private UnhandledErrors As New TreeNode("Unhandled Errors")

    ''' <summary>
    ''' The trailing space separates this prefix from the diagnosis description added to the export
    ''' label in DoAudit.
    ''' </summary>
    Private Const ServiceName As String = "Minor Injury "
    Private Const ServiceCode As String = "3732"

    Protected ReadCodes As New readCodeList
    Private output As New outputDisplay
    ''' <summary>
    ''' Tally keys for outcomes and injury categories. DoAudit increments them by name, and the
    ''' summaries, Claims and group labels read them back by name.
    ''' </summary>
    Protected counts As New CountObject("Passed", "Failed", "Referrals", "Lacerations", "Bruises", _
                      "Dislocations", "ocular", "first Aid", "Suturing", "Head Injury", "Eye Injury", _
                      "Burns", "Foreign Bodies", "Non Pen. Foreign Bodies", "Trauma", "Dressings", "Fractures")
    ''' <summary>
    ''' Keeps every consultation node built by DoAudit. The integer returned on adding is stored in
    ''' the row's NodeID column, so each grouping method can fetch the same node again.
    ''' </summary>
    Private nodes As New ServiceNodes

    ''' <summary>
    ''' False until DoAudit finishes. createNodes and ToggleErrors check it and do nothing before
    ''' then.
    ''' </summary>
    Private AuditState As Boolean
    ''' <summary>
    ''' Starts True and becomes False as soon as DoAudit begins on any audit row, even a row that
    ''' later throws.
    ''' </summary>
    Private a_noPatients As Boolean = True
    Public ReadOnly Property NoPatients() As Boolean
        Get
            Return Me.a_noPatients
        End Get
    End Property

    Private Tab As ServiceTab

    ''' <summary>
    ''' These two buttons pick the view: the pass/fail grouping or the flat list. Their handlers
    ''' rebuild the tree when one of them is switched on.
    ''' </summary>
    Private WithEvents radioBtnPass As New RadioButton
    Private WithEvents radioBtnFullList As New RadioButton
    ''' <summary>
    ''' MainDataSet belongs to the caller. It supplies the ReadCodes table and receives the export,
    ''' fails and Debug rows. AuditTable is the working copy that DoAudit fills and annotates.
    ''' </summary>
    Protected MainDataSet As DataSet
    Protected AuditTable As DataTable

    Private errorMenu As ToolStripMenuItem

    Private minorInjuryDebug As New ServiceDebug("MinorInjury")

    ''' <summary>
    ''' Builds the code lists the audit relies on. Diagnosis codes carry a flag from 1 to 13 that
    ''' DoAudit turns into an injury category; referral codes are numbered 1 to 5.
    ''' </summary>
    Public Sub New(ByRef source As DataSet, ByRef destTable As DataTable, _
                   ByVal treeImages As ImageList, ByVal errors As ToolStripMenuItem)

        MainDataSet = source
        ' Clone copies the destination table's columns but none of its rows, so the audit table
        ' starts empty and is filled only by FillPatients.
        AuditTable = destTable.Clone

        Tab = New ServiceTab("Minor Injury", treeImages)

        errorMenu = errors

        ' Clearing first means only the codes registered below are recognised.
        ReadCodes.Clear()
        ' The where clause built from this trigger decides which consultations enter the audit
        ' table.
        ReadCodes.AddTrigger("9kB0.")  ' Minor Injury
        ' Diagnosis flags map to categories in DoAudit: 1 Lacerations, 2 Bruises, 3 Dislocations,
        ' 4 First Aid, 5 Suturing, 6 Head Injury, 7 Ocular, 8 Burns, 9 Foreign Bodies, 10 Trauma,
        ' 11 Dressings, 12 Fractures, 13 Non Pen. Foreign Bodies.
        ReadCodes.Add("Diagnosis", "Open wound head/neck/trunk", 1, "S8z..")
        ReadCodes.Add("Diagnosis", "Open wound of lower limb ", 1, "SAz..")
        ReadCodes.Add("Diagnosis", "Laceration - leg", 1, "SA...")
        ReadCodes.Add("Diagnosis", "Laceration - not otherwise specified", 1, "S8z..")
        ReadCodes.Add("Diagnosis", "Cleaning of skin wound ", 1, "7G2D5")

        ReadCodes.Add("Diagnosis", "Laceration of head/neck/trunk", 1, "S8...")
        ReadCodes.Add("Diagnosis", "Adhesive skin closure", 1, "81Hy.")
        ReadCodes.Add("Diagnosis", "Laceration of arm", 1, "S9...")

        ReadCodes.Add("Diagnosis", "Contusion, Cheek", 2, "SE01.")
        ReadCodes.Add("Diagnosis", "Contusion, Ear", 2, "SE05.")
        ReadCodes.Add("Diagnosis", "Contusion, Buttock", 2, "SE231")
        ReadCodes.Add("Diagnosis", "Contusion, Back", 2, "SE23z")
        ReadCodes.Add("Diagnosis", "Contusion, Site", 2, "SE4z.")
        ReadCodes.Add("Diagnosis", "Contusion, with intact skin", 2, "SE...")

        ReadCodes.Add("Diagnosis", "Contusion, Arm ", 2, "SE3..")
        ReadCodes.Add("Diagnosis", "Contusion, Breast", 2, "SE20.")
        ReadCodes.Add("Diagnosis", "Contusion, Leg", 2, "SE4..")
        ReadCodes.Add("Diagnosis", "Contusion, chest wall", 2, "SE21.")

        ReadCodes.Add("Diagnosis", "Cls trmtc sublux digit, unsp", 3, "S4420")
        ReadCodes.Add("Diagnosis", "Closed reduction dislocation of finger", 3, "7K6G6")
        ReadCodes.Add("Diagnosis", "Closed reduction dislocation of thumb", 3, "7K6G7")
        ReadCodes.Add("Diagnosis", "Opn Traumatic dislocation of finger", 3, "S441z")

        ReadCodes.Add("Diagnosis", "Other injury", 4, "SK1z.")

        ReadCodes.Add("Diagnosis", "Suture skin of other site", 5, "7G21z")
        ReadCodes.Add("Diagnosis", "Suture skin head or neck", 5, "7G20z")
        ReadCodes.Add("Diagnosis", "Removal of suture skin", 5, "7G223")
        ReadCodes.Add("Diagnosis", "Cleaning of skin wound", 5, "7G2D5")

        ReadCodes.Add("Diagnosis", "Head injury advice given", 6, "8CAP.")
        ReadCodes.Add("Diagnosis", "Head injury", 6, "S646.")
        ReadCodes.Add("Diagnosis", "Minor head injury", 6, "S6401")
        ReadCodes.Add("Diagnosis", "Concussion", 6, "S60..")
        ' S8..., S8z.., 7G2D5 and SG0z. are each registered under two flags. The category such a
        ' code lands in is whichever flag GetFlag returns for it.
        ReadCodes.Add("Diagnosis", "Laceration of head/neck/trunk", 6, "S8...")

        ReadCodes.Add("Diagnosis", "Superficial injury eye+adnexa", 7, "SD8..")


        ReadCodes.Add("Diagnosis", "Burn - unspecified", 8, "SH9..")
        ReadCodes.Add("Diagnosis", "Partial thickness burn", 8, "SH92.")
        ReadCodes.Add("Diagnosis", "Dressing of burn", 8, "81H2.")

        ReadCodes.Add("Diagnosis", "Foreign body in ear", 9, "SG1z.")
        ReadCodes.Add("Diagnosis", "Foreign body in pharynx/larynx", 9, "SG3z.")
        ReadCodes.Add("Diagnosis", "Foreign body in nose", 9, "SG2z.")
        ReadCodes.Add("Diagnosis", "Foreign body on external eye", 9, "SG0z.")
        ReadCodes.Add("Diagnosis", "Foreign body in orifice", 9, "SGz..")
        ReadCodes.Add("Diagnosis", "O/E - foreign body in nose", 9, "2D32.")
        ReadCodes.Add("Diagnosis", "O/E - foreign body in ear", 9, "2D83.")
        ReadCodes.Add("Diagnosis", "Removal of foreign body from tongue", 9, "75221")
        ReadCodes.Add("Diagnosis", "Removal of foreign body from cavity of nose", 9, "74064")
        ReadCodes.Add("Diagnosis", "Removal of foreign body from organ", 9, "7M0Lz")
        ReadCodes.Add("Diagnosis", "Removal of foreign body from ext audit canal", 9, "73065")
        ReadCodes.Add("Diagnosis", "Removal of foreign body from skin", 9, "7G245")
        ReadCodes.Add("Diagnosis", "Removal of other foreign body from skin", 9, "7G24.")

        ReadCodes.Add("Diagnosis", "Epistaxis (nose bleed)", 10, "R047.")
        ReadCodes.Add("Diagnosis", "Crushing injury", 10, "SF...")
        ReadCodes.Add("Diagnosis", "sprains and strains nos", 10, "S5z..")
        ReadCodes.Add("Diagnosis", "Ankle sprain", 10, "S550.")
        ReadCodes.Add("Diagnosis", "Elbow sprain ", 10, "S51y.")
        ReadCodes.Add("Diagnosis", "Sprain finger", 10, "S523.")
        ReadCodes.Add("Diagnosis", "Sprain knee/leg", 10, "S54..")
        ReadCodes.Add("Diagnosis", "Neck sprain", 10, "S570.")
        ReadCodes.Add("Diagnosis", "Sprain thumb", 10, "S522.")
        ReadCodes.Add("Diagnosis", "Sprain wrist ligament", 10, "S520.")
        ReadCodes.Add("Diagnosis", "Hand sprain", 10, "S521.")
        ' SD... is listed twice under flag 10 with different descriptions, so only one label can
        ' be shown for it.
        ReadCodes.Add("Diagnosis", "Wasp sting - without reaction", 10, "SD...")
        ReadCodes.Add("Diagnosis", "Closed fracture nose", 10, "S020.")
        ReadCodes.Add("Diagnosis", "Insect bites - non venomous", 10, "SD...")
        ReadCodes.Add("Diagnosis", "Foot sprain", 10, "S551.")

        ReadCodes.Add("Diagnosis", "Bandaging", 11, "8311.")
        ReadCodes.Add("Diagnosis", "Dressing of skin or wound", 11, "7G2E.")
        ReadCodes.Add("Diagnosis", "Dressing of burnt skin", 11, "7G2E1")
        ReadCodes.Add("Diagnosis", "Change of dressing", 11, "81H5.")

        ReadCodes.Add("Diagnosis", "Fracture of Upper Limb", 12, "S2...")
        ReadCodes.Add("Diagnosis", "Fracture of Lower Limb", 12, "S3...")
        ReadCodes.Add("Diagnosis", "Fracture NOS", 12, "S3z..")

        ReadCodes.Add("Diagnosis", "Removal of Foreign body from cornea", 13, "7247z")
        ReadCodes.Add("Diagnosis", "Removal of Foreign body from conjunctiva", 13, "72432")
        ReadCodes.Add("Diagnosis", "FB on external eye", 13, "SG0z.")
        ' In DoAudit, a code from this group passes the consultation and adds to Referrals, but it
        ' sets no injury type.
        ReadCodes.Add("Referal", "Refer to A. & E. department", 1, "8HC1.")
        ReadCodes.Add("Referal", "Orthopaedic referral", 2, "8H54.")
        ReadCodes.Add("Referal", "Ophthalmological referral", 3, "8H52.")
        ReadCodes.Add("Referal", "Referral to surgeon", 4, "8H5..")
        ReadCodes.Add("Referal", "Refer for X-Ray", 5, "8HQ1.")

        radioBtnPass.Text = "Pass/Fail"
        ' Pass/Fail starts checked, so the first createNodes after an audit builds the pass/fail
        ' grouping.
        radioBtnPass.Checked = True
        radioBtnFullList.Text = "Full A-Z List"
        Me.Tab.AddGroupButtons(Me.radioBtnPass, Me.radioBtnFullList)

    End Sub

    Public Function getTab() As TabPage
        Return Me.Tab.GetTab()
    End Function

    Public Sub renderOutput()
        output.render(Tab)

    End Sub

    Public Function GetTriggers() As String()
        Return Me.ReadCodes.GetTriggers(0)

    End Function

    Public Function GetReadCodes() As String()
        Return ReadCodes.GetReadCodes()

    End Function

    Public Function AuditCompleted() As Boolean
        Return Me.AuditState
    End Function

    ''' <summary>
    ''' Shows or hides the two error groups once an audit is complete. An empty group is neither
    ''' added nor removed, which matches how createNodes adds them only when they have children.
    ''' </summary>
    Public Sub ToggleErrors(ByVal state As Boolean)
        If Me.AuditState Then
            If state Then
                If Me.TriggerErrors.Nodes.Count > 0 Then Me.Tab.addNode(Me.TriggerErrors)
                If Me.UnhandledErrors.Nodes.Count > 0 Then Me.Tab.addNode(Me.UnhandledErrors)

            Else
                If Me.TriggerErrors.Nodes.Count > 0 Then Me.Tab.removeNode(Me.TriggerErrors)
                If Me.UnhandledErrors.Nodes.Count > 0 Then Me.Tab.removeNode(Me.UnhandledErrors)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Judges every triggered consultation and reports progress on worker from 0 to 100. Returns
    ''' the passed count from the counters, which includes earlier runs on this instance.
    ''' </summary>
    Public Overridable Function DoAudit(ByVal worker As System.ComponentModel.BackgroundWorker) As Integer

        Dim starttime As Date = Now

        SVToolMain.SetStatusText("Populating Minor Injury Patient Table")
        ' Restricts the rows to consultations carrying the trigger code. Problems found while
        ' selecting them are collected under TriggerErrors.
        SVToolMain.FillPatients(Me.AuditTable, ReadCodes.GetTriggerWhere, Me.MainDataSet, _
                                worker, True, Me.TriggerErrors, "", False)

        If Me.AuditTable.Rows.Count > 0 Then


            ' Each row adds an equal share of 100 to the progress. With 8 rows, part is 12.5, and
            ' CInt rounds halves to even, so the reports run 12, 25, 38, 50, 62, 75, 88, 100.
            ' Decimal keeps the running sum close to 100, for example 3 rows give 33.33... each
            ' and the third sum rounds to 100.
            Dim part As Decimal = 100 / Me.AuditTable.Rows.Count
            Dim counter As Decimal = 0

            For Each thisRow As DataRow In Me.AuditTable.Rows

                ' get the data associated with this row
                Try

                    ' Set inside the Try, so even a patient whose data then fails to convert
                    ' counts as present.
                    a_noPatients = False
                    ' CStr and CDate throw on DBNull, so a missing surname, forename, date of
                    ' birth, start date, read code or key sends the row to the Catch.
                    Dim Surname As String = StrConv(CStr(thisRow("Surname")), VbStrConv.ProperCase)
                    Dim Forename As String = StrConv(CStr(thisRow("Forename")), VbStrConv.ProperCase)
                    Dim DateOfBirth As Date = CDate(thisRow("DateOfBirth"))
                    Dim CHInumber As String = ""
                    ' The CHI number is optional and becomes an empty string when null, leaving
                    ' the label ending in "CHI: ".
                    If Not IsDBNull(thisRow("CHINumber")) Then CHInumber = CStr(thisRow("CHINumber"))
                    Dim ConsultationDate As Date = CDate(thisRow("StartDate"))
                    ' The time is dropped so the consultation can be compared with codes recorded
                    ' on the same calendar day.
                    Dim consultationDay As Date = ConsultationDate.Date
                    Dim ReadCode As String = CStr(thisRow("ReadCode"))
                    Dim patientKEY As String = CStr(thisRow("PatientKey"))

                    SVToolMain.SetStatusText("Minor Injury: Auditing " + Surname + ", " + Forename)

                    'build a root node for the tree
                    Dim pNode As New TreeNode
                    pNode.Text = consultationDay.ToString("dd/MM/yyyy") + " - " + Surname + ", " + Forename + " ; DOB: " + DateOfBirth.ToString("dd/MM/yyyy") + " ; CHI: " + CHInumber
                    pNode.ForeColor = Color.BlueViolet

                    Dim tag As New TreeInfo(Surname, Forename, DateOfBirth, CHInumber, patientKEY, "Minor Injury")
                    pNode.Tag = tag
                    tag.IsMainNode = True
                    ' AllowDebug lets this node reach DebugPatient. AllowForceClaim is set further
                    ' down only for failures.
                    tag.AllowDebug = True
                    tag.ToolTipTitle = Surname + ", " + Forename

                    ' make a suset of data to work on
                    Dim patientCodes As DataTable = MainDataSet.Tables("ReadCodes").Clone
                    ' Copies just this patient's codes into a table with the same columns, so the
                    ' date filter below scans a small set.
                    For Each Drow As DataRow In MainDataSet.Tables("ReadCodes").Select("PatientKey = '" + patientKEY + "'")
                        patientCodes.ImportRow(Drow)
                    Next

                    Dim thisDiagnosis As String = ""

                    ' Every code the patient has on the consultation day, whatever its group. The
                    ' loop below decides which of them count.
                    Dim otherRows() As DataRow = patientCodes.Select("StartDate = '" & consultationDay & "'", "")
                    Dim otherRowCount As Integer = otherRows.Length

                    ' Becomes True on the first recognised diagnosis or referral and stays True.
                    ' With no same-day codes, the consultation fails.
                    Dim passed As Boolean = False
                    If otherRowCount > 0 Then
                        ' check for an assocaited diagnostic
                        thisDiagnosis = ""
                        For Each drow As DataRow In otherRows
                            Dim codeRC As String = CStr(drow("ReadCode"))
                            Dim codedate As Date = CDate(drow("StartDate")).Date
                            ' is this code a diagnosis?

                            Dim criteriaName As String = ReadCodes.GetCriteriaName(codeRC)
                            ' After the loop, thisDiagnosis holds the description of the last
                            ' diagnosis or referral examined. An unrecognised code puts back the
                            ' earlier value in Case Else.
                            Dim lastDiagnosis As String = thisDiagnosis
                            thisDiagnosis = ReadCodes.GetDescription(codeRC)


                            ' add the diagnosis code to the tree
                            Select Case criteriaName

                                Case "diagnosis"
                                    ' A diagnosis-group code with no description is skipped and
                                    ' does not pass the consultation.
                                    If thisDiagnosis <> "" Then

                                        ' Each matching code adds one to its category. So a
                                        ' consultation with a laceration code and a suturing code
                                        ' on the same day counts once in Lacerations and once in
                                        ' Suturing, while InjuryType keeps only the label of
                                        ' whichever code came later. A flag outside 1 to 13 sets
                                        ' nothing but still passes below.
                                        Dim flag As Integer = ReadCodes.GetFlag(codeRC)
                                        Select Case flag
                                            Case 1
                                                counts.Incriment("Lacerations")
                                                thisRow("InjuryType") = "Lacerations"
                                            Case 2
                                                counts.Incriment("Bruises")
                                                thisRow("InjuryType") = "Bruises"
                                            Case 3
                                                counts.Incriment("Dislocations")
                                                thisRow("InjuryType") = "Minor Dislocations"
                                            Case 4
                                                counts.Incriment("First Aid")
                                                thisRow("InjuryType") = "Non Simple Domestic First Aid"
                                            Case 5
                                                counts.Incriment("Suturing")
                                                thisRow("InjuryType") = "Suturing"
                                            Case 6
                                                counts.Incriment("Head Injury")
                                                thisRow("InjuryType") = "Head Injury"
                                            Case 7
                                                counts.Incriment("Ocular")
                                                thisRow("InjuryType") = "Eye Injury"
                                            Case 8
                                                counts.Incriment("Burns")
                                                thisRow("InjuryType") = "Burns"
                                            Case 9
                                                counts.Incriment("Foreign Bodies")
                                                thisRow("InjuryType") = "Foreign Bodies"
                                            Case 10
                                                counts.Incriment("Trauma")
                                                thisRow("InjuryType") = "Trauma Head, Limbs or Feet"
                                            Case 11
                                                counts.Incriment("Dressings")
                                                thisRow("InjuryType") = "Dressings"
                                            Case 12
                                                counts.Incriment("Fractures")
                                                thisRow("InjuryType") = "Fractures"
                                            Case 13
                                                counts.Incriment("Non Pen. Foreign Bodies")
                                                thisRow("InjuryType") = "Non Penetrating Foreign Bodies"

                                        End Select
                                        ' Adds a green child event under the consultation node,
                                        ' carrying the read code in its second text.
                                        SVToolMain.addNode(pNode, SVToolMain.TreeIcon.Diamond, codedate.ToString("dd/MM/yyyy") + " - Diagnosis: " + thisDiagnosis, "Read code: " + codeRC, "Diagnosis", Color.DarkGreen)
                                        passed = True
                                    End If

                                ' A referral passes the consultation but leaves InjuryType as it
                                ' was.
                                Case "referal"
                                    counts.Incriment("Referrals")
                                    SVToolMain.addNode(pNode, SVToolMain.TreeIcon.Diamond, codedate.ToString("dd/MM/yyyy") + " - Referral: " + thisDiagnosis, "Read code: " + codeRC, "Referral", Color.DarkGreen)
                                    passed = True
                                Case Else
                                    thisDiagnosis = lastDiagnosis

                            End Select
                        Next

                    End If

                    If passed Then
                        thisRow("Pass") = True
                        counts.Incriment("passed")
                        ' The export label uses the last description the loop kept, so it can come
                        ' from a referral, for example "Minor Injury Refer for X-Ray".
                        SVToolMain.AddToExport(MainDataSet, thisRow, ServiceName + thisDiagnosis, ServiceCode, consultationDay)

                        ' Only passing nodes get a name, built from the patient key and the names.
                        pNode.Name = patientKEY + "_" + Surname + "_" + Forename
                    Else
                        thisRow("Pass") = False
                        counts.Incriment("failed")
                        ' A failed consultation gets a red child stating the same-day rule and is
                        ' also added to the fails list.
                        SVToolMain.addNode(pNode, SVToolMain.TreeIcon.FailedDiamond, "Invalid or Missing Diagnosis", "Must be recorded on the same date as consultation", "Diagnosis", Color.Red)

                        SVToolMain.addToFails(Me.MainDataSet, "Minor Injury", "Diagnosis", "Diagnosis required on same date as consultation", thisRow)

                        ' This label matches no case in groupByType, so the node falls under
                        ' Missing Diagnosis there.
                        thisRow("InjuryType") = "Not recorded"

                        tag.AllowForceClaim = True
                    End If

                    'Add the node to the ServiceNodes collection and store the ID in the
                    'tableRow for future reference
                    thisRow("NodeID") = nodes.addNode(pNode)
                Catch ex As Exception
                    ' These placeholders cover any null field, and the date of birth is formatted
                    ' only when it parses. This lets the error label be built from the same row
                    ' that just threw.
                    Dim surname As String = "<invalid surname>"
                    Dim forename As String = "<invalid forename>"
                    Dim dob As String = "<invalid date of birth>"
                    Dim chi As String = "<invalid CHInumber>"

                    If Not IsDBNull(thisRow("Surname")) Then surname = CStr(thisRow("Surname"))
                    If Not IsDBNull(thisRow("Forename")) Then forename = CStr(thisRow("Forename"))
                    If Not IsDBNull(thisRow("DateOfBirth")) Then
                        If IsDate(thisRow("DateOfBirth")) Then
                            Dim dobDate As Date = CDate(thisRow("DateOfBirth"))
                            dob = dobDate.ToString("dd/MM/yyyy")
                        End If
                    End If
                    If Not IsDBNull(thisRow("CHINumber")) Then chi = CStr(thisRow("CHINumber"))


                    Dim errorNode As New TreeNode
                    errorNode.Text = surname + "; " + forename + "; DOB: " + dob + "; CHI: " + chi
                    errorNode.Tag = TreeInfo.ToolTipOnly(ex.Message)
                    UnhandledErrors.Nodes.Add(errorNode)
                    ' The exception stopped the Try before NodeID was assigned. Disabling the row
                    ' keeps it out of groupByPass and groupByFullList, which select only Enabled =
                    ' True.
                    thisRow("Enabled") = False

                End Try

                ' Progress advances for failed and errored rows alike, so the bar reaches 100
                ' however many rows throw.
                counter = counter + part
                worker.ReportProgress(CInt(counter))
            Next

            Console.WriteLine("Minor Injury patients audited in " + (Now - starttime).ToString)

            worker.ReportProgress(100)
            SVToolMain.SetStatusText("Minor Injury: Audit complete!")
            ' The total is passed plus failed, so rows that threw before being judged are left out
            ' of it.
            Me.output.AddSummary("Number of minor injuries recorded this period", (counts.GetCount("passed") + counts.GetCount("failed")))
            Me.output.AddSummary("Number of minor injuries which are missing a diagnosis", counts.GetCount("failed"), True)

        Else

            ' With no triggered consultations, no summaries are added. AuditState is still set
            ' below, so trigger errors can be shown.
            worker.ReportProgress(0)
            SVToolMain.SetStatusText("Minor Injury: Audit skipped - no patients found")
        End If

        AuditState = True

        Return Me.counts.GetCount("passed")
    End Function

    ''' <summary>
    ''' The same figure DoAudit returns.
    ''' </summary>
    Public ReadOnly Property Claims() As Integer
        Get
            Return Me.counts.GetCount("Passed")
        End Get

    End Property


    ''' <summary>
    ''' Rebuilds the audit reasoning for one patient into the Debug table, with one debug entry for
    ''' each of that patient's audit rows. Each entry lists the patient's Diagnosis-group codes from
    ''' any date. Referral codes, which pass in DoAudit, are not examined here. Does nothing when
    ''' the key has no audit rows.
    ''' </summary>
    Public Sub DebugPatient(ByVal patientKey As String)

        Dim Drows() As DataRow = Me.AuditTable.Select("PatientKey = '" + patientKey + "'")

        If Drows.Length > 0 Then
            For Each Drow As DataRow In Drows

                Dim consultationDate As Date = CDate(Drow("StartDate"))
                Dim consultationDay As Date = consultationDate.Date

                Dim Readcode As String = CStr(Drow("Readcode"))
                Dim dbgPatient As ServiceDebug.DebugPatient = minorInjuryDebug.addPatient(patientKey, consultationDay, Readcode)

                ' A fresh copy of the patient's codes is built for each audit row, with the same
                ' columns as ReadCodes.
                Dim patientcodes As DataTable = MainDataSet.Tables("ReadCodes").Clone

                Dim rows() As DataRow = MainDataSet.Tables("ReadCodes").Select("patientkey = '" + patientKey + "'")

                For i = 0 To rows.GetUpperBound(0)
                    patientcodes.ImportRow(rows(i))
                Next

                ' Selects by code group rather than by date, so codes from every date are listed
                ' and the date test happens per row below.
                Dim otherRows() As DataRow = patientcodes.Select(ReadCodes.GetWhere("Diagnosis"))
                Dim otherRowCount As Integer = otherRows.Length

                Dim thisCriteria As ServiceDebug.debugCriteria = dbgPatient.newCriteria("Diagnosis", ReadCodes.GetWhere("Diagnosis"))
                If otherRowCount > 0 Then


                    For Each thisrow As DataRow In otherRows
                        Dim testDate As Date = CDate(thisrow("StartDate"))
                        Dim eventInfo As String = ""
                        ' Compares the stored date-time with the consultation day at midnight. A
                        ' match marks the criterion passed and labels the event.
                        If testDate = consultationDay Then
                            eventInfo = "Passed: On same date as consultation"
                            thisCriteria.passed = True
                        End If

                        thisCriteria.addEvent(CStr(thisrow("ReadCode")), testDate, "", CStr(thisrow("Source")), eventInfo)
                    Next
                End If

            Next
            ' Writes all collected entries for this key to the Debug table once, after every audit
            ' row has been added.
            minorInjuryDebug.fillTable(patientKey, MainDataSet.Tables("Debug"))
        End If
    End Sub

    ''' <summary>
    ''' Shows passed and failed consultations under two group nodes. The pass icon marks the pass
    ''' group and the fail icon the fail group, and children use image 0.
    ''' </summary>
    Private Sub groupByPass()
        Me.Tab.clearTree()

        Dim passnode As New TreeNode
        passnode.ImageIndex = SVToolMain.TreeIcon.Pass
        passnode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim failnode As New TreeNode
        failnode.ImageIndex = SVToolMain.TreeIcon.Fail
        failnode.SelectedImageIndex = SVToolMain.TreeIcon.Fail


        ' Rows that failed in DoAudit are disabled and have no node. The sort gives alphabetical
        ' order by patient.
        For Each Drow As DataRow In Me.AuditTable.Select("Enabled = True", "Surname, Forename, DateOfBirth")

            ' The child nodes drop their own icons here, because the group node already shows pass
            ' or fail.
            Dim Pass As Boolean = CBool(Drow("Pass"))
            Dim thisNode As TreeNode = Me.nodes.getNode(CInt(Drow("NodeID")))
            thisNode.ImageIndex = 0
            thisNode.SelectedImageIndex = 0
            thisNode.Collapse()

            If Pass Then
                passnode.Nodes.Add(thisNode)
            Else
                failnode.Nodes.Add(thisNode)
            End If

        Next

        ' Group labels take their numbers from the counters, not from the number of children
        ' added.
        passnode.Text = "Passed (" + Me.counts.GetCount("passed").ToString + ")"
        passnode.Expand()

        ' An empty group is left off the tab.
        If passnode.Nodes.Count > 0 Then Me.Tab.addNode(passnode)

        failnode.Text = "Failed (" + Me.counts.GetCount("failed").ToString + ")"
        failnode.Expand()

        If failnode.Nodes.Count > 0 Then Me.Tab.addNode(failnode)

    End Sub

    ''' <summary>
    ''' Sorts consultation nodes into one group per InjuryType label. "Not recorded" and any other
    ''' label go under Missing Diagnosis. Group labels show category counters, which count codes
    ''' rather than consultations, so a label can exceed its number of children.
    ''' </summary>
    Private Sub groupByType()
        Me.Tab.clearTree()

        Dim Bruisenode As New TreeNode("Bruises (" & Me.counts.GetCount("Bruises") & ")")
        Bruisenode.ImageIndex = SVToolMain.TreeIcon.Pass
        Bruisenode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim Burnsnode As New TreeNode("Burns (" & Me.counts.GetCount("Burns") & ")")
        Burnsnode.ImageIndex = SVToolMain.TreeIcon.Pass
        Burnsnode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim Dressingnode As New TreeNode("Dressings (" & Me.counts.GetCount("Dressings") & ")")
        Dressingnode.ImageIndex = SVToolMain.TreeIcon.Pass
        Dressingnode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim EyeInjurynode As New TreeNode("Eye Injury (" & Me.counts.GetCount("Ocular") & ")")
        EyeInjurynode.ImageIndex = SVToolMain.TreeIcon.Pass
        EyeInjurynode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim ForeignBodiesnode As New TreeNode("Foreign Bodies (" & Me.counts.GetCount("Foreign Bodies") & ")")
        ForeignBodiesnode.ImageIndex = SVToolMain.TreeIcon.Pass
        ForeignBodiesnode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim Fracturesnode As New TreeNode("Fractures (" & Me.counts.GetCount("Fractures") & ")")
        Fracturesnode.ImageIndex = SVToolMain.TreeIcon.Pass
        Fracturesnode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim HeadInjurynode As New TreeNode("Head Injury (" & Me.counts.GetCount("Head Injury") & ")")
        HeadInjurynode.ImageIndex = SVToolMain.TreeIcon.Pass
        HeadInjurynode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim Laceratenode As New TreeNode("Lacerations (" & Me.counts.GetCount("Lacerations") & ")")
        Laceratenode.ImageIndex = SVToolMain.TreeIcon.Pass
        Laceratenode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim Dislocationsnode As New TreeNode("Minor Dislocations (" & Me.counts.GetCount("Dislocations") & ")")
        Dislocationsnode.ImageIndex = SVToolMain.TreeIcon.Pass
        Dislocationsnode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim NonPenetratingnode As New TreeNode("Non Penetrating Foreign Bodies (" & Me.counts.GetCount("Non Pen. Foreign Bodies") & ")")
        NonPenetratingnode.ImageIndex = SVToolMain.TreeIcon.Pass
        NonPenetratingnode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim FirstAidnode As New TreeNode("Non Simple Domestic First Aid (" & Me.counts.GetCount("first aid") & ")")
        FirstAidnode.ImageIndex = SVToolMain.TreeIcon.Pass
        FirstAidnode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim Suturingnode As New TreeNode("Suturing (" & Me.counts.GetCount("Suturing") & ")")
        Suturingnode.ImageIndex = SVToolMain.TreeIcon.Pass
        Suturingnode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim Traumanode As New TreeNode("Trauma Head, Limbs or Feet (" & Me.counts.GetCount("trauma") & ")")
        Traumanode.ImageIndex = SVToolMain.TreeIcon.Pass
        Traumanode.SelectedImageIndex = SVToolMain.TreeIcon.Pass

        Dim Failnode As New TreeNode("Missing Diagnosis (" & Me.counts.GetCount("failed") & ")")
        Failnode.ImageIndex = SVToolMain.TreeIcon.Fail
        Failnode.SelectedImageIndex = SVToolMain.TreeIcon.Fail

        ' An empty filter takes every row, including rows disabled in DoAudit.
        For Each Drow As DataRow In Me.AuditTable.Select("", "Surname, Forename, DateOfBirth")

            Dim Pass As Boolean = CBool(Drow("Pass"))
            Dim thisNode As TreeNode = Me.nodes.getNode(CInt(Drow("NodeID")))
            thisNode.ImageIndex = 0
            thisNode.SelectedImageIndex = 0
            thisNode.Collapse()

            ' These case labels must match, character for character, the InjuryType texts written
            ' in DoAudit.
            Dim injuryType As String = CStr(Drow("InjuryType"))
            Select Case injuryType
                Case "Bruises"
                    Bruisenode.Nodes.Add(thisNode)
                Case "Burns"
                    Burnsnode.Nodes.Add(thisNode)
                Case "Dressings"
                    Dressingnode.Nodes.Add(thisNode)
                Case "Eye Injury"
                    EyeInjurynode.Nodes.Add(thisNode)
                Case "Foreign Bodies"
                    ForeignBodiesnode.Nodes.Add(thisNode)
                Case "Fractures"
                    Fracturesnode.Nodes.Add(thisNode)
                Case "Head Injury"
                    HeadInjurynode.Nodes.Add(thisNode)
                Case "Lacerations"
                    Laceratenode.Nodes.Add(thisNode)
                Case "Minor Dislocations"
                    Dislocationsnode.Nodes.Add(thisNode)
                Case "Non Penetrating Foreign Bodies"
                    NonPenetratingnode.Nodes.Add(thisNode)
                Case "Non Simple Domestic First Aid"
                    FirstAidnode.Nodes.Add(thisNode)
                Case "Suturing"
                    Suturingnode.Nodes.Add(thisNode)
                Case "Trauma Head, Limbs or Feet"
                    Traumanode.Nodes.Add(thisNode)
                Case Else
                    Failnode.Nodes.Add(thisNode)

            End Select


        Next


        ' Groups are added in a fixed order, and an empty group is skipped.
        If Bruisenode.Nodes.Count > 0 Then Me.Tab.addNode(Bruisenode)
        If Burnsnode.Nodes.Count > 0 Then Me.Tab.addNode(Burnsnode)
        If Dressingnode.Nodes.Count > 0 Then Me.Tab.addNode(Dressingnode)
        If EyeInjurynode.Nodes.Count > 0 Then Me.Tab.addNode(EyeInjurynode)
        If ForeignBodiesnode.Nodes.Count > 0 Then Me.Tab.addNode(ForeignBodiesnode)
        If Fracturesnode.Nodes.Count > 0 Then Me.Tab.addNode(Fracturesnode)
        If HeadInjurynode.Nodes.Count > 0 Then Me.Tab.addNode(HeadInjurynode)
        If Laceratenode.Nodes.Count > 0 Then Me.Tab.addNode(Laceratenode)
        If Dislocationsnode.Nodes.Count > 0 Then Me.Tab.addNode(Dislocationsnode)
        If NonPenetratingnode.Nodes.Count > 0 Then Me.Tab.addNode(NonPenetratingnode)
        If FirstAidnode.Nodes.Count > 0 Then Me.Tab.addNode(FirstAidnode)
        If Suturingnode.Nodes.Count > 0 Then Me.Tab.addNode(Suturingnode)
        If Traumanode.Nodes.Count > 0 Then Me.Tab.addNode(Traumanode)
        If Failnode.Nodes.Count > 0 Then Me.Tab.addNode(Failnode)


    End Sub

    ''' <summary>
    ''' Puts all enabled consultation nodes under a single root. Each node shows its own pass or
    ''' fail icon, instead of the image 0 used by the grouped view.
    ''' </summary>
    Private Sub groupByFullList()
        Me.Tab.clearTree()

        Dim allNode As New TreeNode

        For Each Drow As DataRow In Me.AuditTable.Select("Enabled = True", "Surname, Forename, DateOfBirth")

            Dim Pass As Boolean = CBool(Drow("Pass"))
            Dim thisNode As TreeNode = Me.nodes.getNode(CInt(Drow("NodeID")))
            thisNode.Collapse()
            If Pass Then
                thisNode.ImageIndex = SVToolMain.TreeIcon.Pass
                thisNode.SelectedImageIndex = SVToolMain.TreeIcon.Pass
            Else
                thisNode.ImageIndex = SVToolMain.TreeIcon.Fail
                thisNode.SelectedImageIndex = SVToolMain.TreeIcon.Fail
            End If

            allNode.Nodes.Add(thisNode)

        Next

        ' The root is added even when no rows qualify, and its count comes from the counters.
        allNode.Text = "Complete List (" + (Me.counts.GetCount("passed") + Me.counts.GetCount("failed")).ToString + ")"
        allNode.Expand()

        Me.Tab.addNode(allNode)

    End Sub
    ''' <summary>
    ''' Rebuilds the tab tree for the selected view after an audit. The error groups are appended
    ''' after the view when the error menu is checked.
    ''' </summary>
    Public Sub createNodes()

        If Me.AuditState Then


            If Me.radioBtnPass.Checked Then groupByPass()

            If Me.radioBtnFullList.Checked Then groupByFullList()

            ' Follows the menu's current state, so a rebuild keeps the error groups consistent
            ' with ToggleErrors.
            If Me.errorMenu.Checked Then
                If Me.TriggerErrors.Nodes.Count > 0 Then Me.Tab.addNode(Me.TriggerErrors)
                If Me.UnhandledErrors.Nodes.Count > 0 Then Me.Tab.addNode(Me.UnhandledErrors)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The Checked test limits rebuilding to the button being switched on.
    ''' </summary>
    Private Sub radioBtnPass_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnPass.CheckedChanged
        If Me.radioBtnPass.Checked Then Me.createNodes()
    End Sub

    Private Sub radioBtnFullList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioBtnFullList.CheckedChanged
        If Me.radioBtnFullList.Checked Then Me.createNodes()
    End Sub


End Class
