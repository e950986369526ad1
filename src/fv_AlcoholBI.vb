' Audits alcohol screening and brief intervention for patients with a Sign 74 category recorded.
' AuditPatient takes one audit row and searches that patient's read codes in order: the first
' screening on or after the category date, then consumption and an intervention offer on the
' screening day, then a brief intervention outcome, then a later follow-up. For each patient it
' builds a tree node of what it found, tallies in-year events by sex and age into counts, and sets
' flags on the row. LocalNodes sorts the included rows into stage groups using those flags and the
' NodeID that AuditPatient saved, so it depends on AuditPatient having run for every row.
' CompleteAudit, Summary and SummaryData report the tallies, RunDebug logs why each read code row
' was accepted or skipped, and FollowUpReport lists rows whose follow-up is still pending.
Imports System.Drawing
Imports System.Windows.Forms
Imports EScroSVNew

''' <summary>
''' The base constructor receives the audit table and the name "Alcohol BI"; the overrides below
''' supply the per-patient audit, the grouping of patient nodes, the summaries and the debug output.
''' </summary>
Public Class fv_AlcoholBI
    Inherits EScroSVNew.EnhancedService
    ''' <summary>
    ''' One tally object serves the whole run: AuditPatient adds to it, and CompleteAudit, Summary
    ''' and SummaryData read it. This field is separate from the base class's own counts field, and
    ''' the constructor points that field at this same instance.
    ''' </summary>
    Protected counts As New AlcoholBI_Counts
    Sub New(ByVal AuditTable As DataTable)
        MyBase.New(AuditTable, "Alcohol BI", False)
        ' Field initialisers of this class, including counts and the two follow-up controls, run
        ' only after MyBase.New returns. Inside the base constructor counts is still Nothing, so
        ' it can only be handed to the base from here, after that call.
        MyBase.counts = counts
        ' The first argument of each Add groups codes into named categories, and AuditPatient and
        ' RunDebug later pass those names to readcodes.GetWhere to build the DataTable.Select
        ' filters. Renaming a category here means renaming it at every GetWhere call that uses it.
        readcodes.AddTrigger("", 0, "9O13.", "9k1..")

        ' The flag splits a category into outcomes: Screening flag 1 is a FAST result and 2 a
        ' decline, and BI flag 1 is provided and 2 declined. AuditPatient and RunDebug only test
        ' whether GetFlag returns 1, so any other flag given to a code in these categories takes
        ' the decline branch.
        readcodes.Add("Screening", "FAST", 1, "9k16.")
        readcodes.Add("Screening", "Declined", 2, "8IA7.")
        readcodes.Add("BI offered", "", 0, "6792.", "6781.") '1.Sign 74 reccomends BI
        readcodes.Add("BI", "Provided", 1, "9k1A.")
        readcodes.Add("BI", "Declined", 2, "8IAF.")
        readcodes.Add("Follow-Up", "", 0, "9k1B.")

        ' Daily and Weekly values are read as numbers with GetDecimalValue. AuditPatient uses only
        ' rows dated on the same day as the screening or follow-up they belong to.
        readcodes.Add("Daily", "", 0, "136X.")
        readcodes.Add("Weekly", "", 0, "136V.")


        readcodes.AddTrigger("old", 1, "9k1..")    ' Old call know BI to replace current readcode when sign74 was introduced in 2012
        readcodes.AddTrigger("new", 2, "9O13.")

        ' BtnFollowUp and MenuFollowUp are field initialisers, so both already exist once
        ' MyBase.New has returned. Both raise FollowUpReport through its Handles clause.
        BtnFollowUp.Text = "Follow-Ups"
        AddReportButtons(BtnFollowUp)
        AddReportMenuItems(MenuFollowUp)
    End Sub

    ''' <summary>
    ''' Audits one patient row and returns Patient.Included. That flag is set to True when the Sign
    ''' 74 row, or an accepted screening, consumption value, brief intervention or follow-up, is
    ''' dated on or after startOfYear; an in-year offer alone does not set it. Each section reads
    ''' dates set by the one before: AlcoholScreeningDate gates consumption and the offer, and
    ''' dtBIOffered and BriefInterventionDate gate the follow-up. The row flags set here drive
    ''' LocalNodes and the filter in FollowUpReport.
    ''' </summary>
    Protected Overrides Function AuditPatient(ByVal pInfo As EScroSVNew.TreeInfo, ByVal StartDate As Date, ByVal Trigger As String, ByVal PatientRow As System.Data.DataRow) As Boolean
        Dim Patient As AuditData.AlcoholBIPatientsRow = PatientRow

        ' The patient's node starts detached. It is put into the node store only at the end, and
        ' only when the patient is included.
        Dim Node As New TreeNode
        Node.Tag = pInfo
        Node.ForeColor = Color.BlueViolet
        Node.Text = pInfo.NodeText

        ' All of the patient's read codes are loaded once. Every section below filters this same
        ' table with Select, and the sort order each Select asks for is what lets its loop stop at
        ' the first match.
        Dim ReadCodeData As EScroSVNew.RCData.ReadcodesDataTable = GetPatientsReadcodes(Patient.PatientKey)
        Dim ReadCodeRow As EScroSVNew.RCData.ReadcodesRow = Nothing
        Dim ReadCodeRows As EScroSVNew.RCData.ReadcodesRow()

        'Sign 74 Screening Category
        ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Screening"), "StartDate ASC, ReadCode")

        ' Screening rows were selected oldest first, with ReadCode breaking ties within a day. The
        ' loop below therefore takes the earliest screening on or after the Sign 74 date, and when
        ' a FAST result and a decline share that day, code order decides which one is used.
        Dim AlcoholScreeningDate As Date
        Dim AlcoholScreeningRecorded As Boolean
        Dim Sign74Category As String = ""
        Dim CategoryColour As Color
        ' Entries dated in the year get a blue arrow on dark green. Entries before startOfYear are
        ' drawn grey with the Incomplete icon and add nothing to counts.
        Dim CategoryIcon As SVToolMain.TreeIcon = SVToolMain.TreeIcon.ArrowBlue
        CategoryColour = Color.DarkGreen

        Dim ReadCodeFlag As Integer
        Dim ReadCodeValue As String

        ' ScrnOffered counts every patient whose Sign 74 row falls in the year, whether or not a
        ' screening follows. Included is set here for the same patients.
        If Patient.StartDate.Date >= SVToolMain.startOfYear Then
            counts.ScrnOffered.Incriment(Patient.Sex)
            Patient.Included = True
        Else
            CategoryIcon = SVToolMain.TreeIcon.Incomplete
            CategoryColour = Color.DarkGray
        End If

        ' Age is taken from GetAge with the Sign 74 StartDate. Every age band counted below,
        ' including the bands for a later screening or intervention, therefore uses the patient's
        ' age on the category date.
        Dim Age As Integer = SVToolMain.GetAge(Patient.DateOfBirth, Patient.StartDate)
        ' A value of -1 means no FAST score: there was no FAST row, the screening was declined, or
        ' GetIntegerValue could not read the value. Later tests use FASTscore > 2 for a positive
        ' result and FASTscore >= 0 for inclusion in averages, so -1 is never positive and never
        ' averaged.
        Dim FASTscore As Integer = -1
        ' The category is chosen from the Extension text, ignoring case, in a fixed order: social,
        ' occupational, psychiatric, physical, then Other. The first word found wins, so an
        ' Extension of "Physical and social" is counted as Social. Each patient lands in exactly
        ' one category, and only an in-year Sign 74 row adds to that category's count.
        If Patient.Extension.ToLower.Contains("social") Then
            Sign74Category = "Social"
            If Patient.StartDate.Date >= SVToolMain.startOfYear Then
                counts.Sign74Social.Incriment(Patient.Sex)
            End If
        Else
            If Patient.Extension.ToLower.Contains("occupational") Then
                Sign74Category = "Occupational"
                If Patient.StartDate.Date >= SVToolMain.startOfYear Then
                    counts.Sign74Occupational.Incriment(Patient.Sex)
                End If
            Else
                If Patient.Extension.ToLower.Contains("psychiatric") Then
                    Sign74Category = "Psychiatric"
                    If Patient.StartDate.Date >= SVToolMain.startOfYear Then
                        counts.Sign74Psychiatric.Incriment(Patient.Sex)
                    End If
                Else
                    If Patient.Extension.ToLower.Contains("physical") Then
                        Sign74Category = "Physical"
                        If Patient.StartDate.Date >= SVToolMain.startOfYear Then
                            counts.Sign74Physical.Incriment(Patient.Sex)
                        End If
                    Else
                        Sign74Category = "Other"
                        If Patient.StartDate.Date >= SVToolMain.startOfYear Then
                            counts.Sign74Other.Incriment(Patient.Sex)
                        End If
                    End If
                End If
            End If
        End If

        ' The category entry is always added, even for a row before startOfYear, using the icon
        ' and colour chosen above.
        SVToolMain.addNode(Node, CategoryIcon, Patient.StartDate.ToString("dd/MM/yyyy") & " - Sign 74 screening category: " & Sign74Category, "Read code: " & Patient.Readcode, "Sign 74 Screening Category", CategoryColour)


        'Alcohol Screening
        AlcoholScreeningRecorded = False
        AlcoholScreeningDate = Nothing
        FASTscore = -1
        ' Only rows dated on or after the Sign 74 date are considered. The Exit For after the
        ' first such row gives a single screening per patient, the earliest qualifying FAST result
        ' or decline; later screenings are never shown or counted.
        For Each ReadCodeRow In ReadCodeRows
            If ReadCodeRow.StartDate.Date >= Patient.StartDate.Date Then
                ReadCodeFlag = readcodes.GetFlag(ReadCodeRow.Readcode)

                AlcoholScreeningRecorded = True
                Dim RCInfo As String = "Read code: " & ReadCodeRow.Readcode
                Dim ScreeningIcon As SVToolMain.TreeIcon
                Dim ScreeningColour As Color
                Dim ScreeningText As String
                ' Each band maps to one score inside it so that it can be averaged and tested: "0
                ' - 2" gives 1, "3 - 7" gives 5 and ">7" gives 8. Any other text is read as a
                ' plain integer, and -1 means unreadable and is shown as unknown. For example, a
                ' value of "6" gives 6, which counts as positive because it is above 2.
                If ReadCodeFlag = 1 Then        ' FAST questionnaire
                    ReadCodeValue = ""
                    If ReadCodeRow.Value.Contains("0 - 2") Then
                        ReadCodeValue = "0 - 2"
                        FASTscore = 1
                    Else
                        If ReadCodeRow.Value.Contains("3 - 7") Then
                            ReadCodeValue = "3 - 7"
                            FASTscore = 5
                        Else
                            If ReadCodeRow.Value.Contains(">7") Then
                                ReadCodeValue = ">7"
                                FASTscore = 8
                            Else
                                FASTscore = GetIntegerValue(ReadCodeRow.Value)
                                If FASTscore = -1 Then
                                    ReadCodeValue = "unknown"
                                Else
                                    ReadCodeValue = FASTscore.ToString
                                End If
                            End If
                        End If
                    End If


                    ' Inclusion is judged by the screening row's own date, not the Sign 74 date. A
                    ' Sign 74 row from an earlier year with a FAST result dated after startOfYear
                    ' is still counted here.
                    If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then    ' Patient is included in this financial year
                        ' Only known scores (0 or more) enter ScrnScore. An unreadable value still
                        ' counts as a screening delivered on the line after.
                        If FASTscore >= 0 Then counts.ScrnScore.AddValue(Patient.Sex, FASTscore)      ' Add unknowns to averages
                        ' A FAST score above 2 is positive: the "3 - 7" band (5) counts, the "0 -
                        ' 2" band (1) does not, and -1 never does.
                        If FASTscore > 2 Then counts.ScrnPositive.incrimentAge(Age, Patient.Sex)        'Screened positive
                        ' Every in-year FAST row counts as a screening delivered, in the band for
                        ' the patient's age, even when the score is unknown.
                        counts.ScrnProvided.incrimentAge(Age, Patient.Sex) ' Add to age_group count for this section
                        Patient.Included = True
                        ScreeningIcon = SVToolMain.TreeIcon.ArrowBlue
                        ScreeningColour = Color.DarkGreen
                    Else                                                            ' Patient recorded before this financial year, do not include in statistics.
                        ScreeningIcon = SVToolMain.TreeIcon.Incomplete
                        ScreeningColour = Color.DarkGray
                        RCInfo = "This data was recorded in a previous financial year so will not contribute to statistics." & vbCrLf & RCInfo
                    End If

                    ' AlcoholScreeningDate is set only for a FAST result, including one dated
                    ' before startOfYear. A decline leaves it at Date.MinValue, which every
                    ' Nothing test below reads as no screening.
                    AlcoholScreeningDate = ReadCodeRow.StartDate.Date
                    ScreeningText = ReadCodeRow.StartDate.ToString("dd/MM/yyyy") & " - FAST questionnaire - Score: " & ReadCodeValue
                Else                            ' Alcohol Screening declined
                    ' ScreeningDeclined is set whatever the year, so LocalNodes can still file the
                    ' patient as declined when the decline predates startOfYear.
                    Patient.ScreeningDeclined = True
                    If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then        ' Screening declined this financial year
                        counts.ScrnDeclined.Incriment(Patient.Sex)
                        Patient.Included = True
                        ScreeningIcon = SVToolMain.TreeIcon.ArrowBlue
                        ScreeningColour = Color.DarkGreen
                        ScreeningText = ReadCodeRow.StartDate.ToString("dd/MM/yyyy") & " - Alcohol Screening Declined"
                    Else
                        ScreeningIcon = SVToolMain.TreeIcon.Incomplete
                        ScreeningColour = Color.DarkGray
                        ScreeningText = ReadCodeRow.StartDate.ToString("dd/MM/yyyy") & " - Alcohol Screening Declined"
                        RCInfo = "This data was recorded in a previous financial year so will not contribute to statistics." & vbCrLf & RCInfo
                    End If
                End If
                ' Exactly one screening entry is added, and then Exit For ends the search.
                SVToolMain.addNode(Node, ScreeningIcon, ScreeningText, RCInfo, "Alcohol Screening", ScreeningColour)
                Exit For
            End If
        Next

        ' A missing screening adds only a red warning entry; it does not change Included.
        If Not AlcoholScreeningRecorded Then SVToolMain.addNode(Node, SVToolMain.TreeIcon.Warning, "Alcohol Screening not recorded", "", "", Color.Red)

        'FOLLOW UP
        Dim dtFollowUp As Date = Nothing
        ' dtBIOffered stays at Date.MinValue, which is tested as Nothing, until either an in-year
        ' offer on the screening day or a recorded brief intervention sets it.
        Dim dtBIOffered As Date = Nothing

        ' This block runs only after a FAST result. Screened is set even when that result predates
        ' startOfYear, which moves the patient out of the No Screening group in LocalNodes.
        If Not AlcoholScreeningDate = Nothing Then
            Patient.Screened = True
            Dim DailyConsumptionRecorded As Boolean = False
            Dim WeeklyConsumptionRecorded As Boolean = False
            Dim SMAT2score As Decimal
            Dim ScoreString As String

            ' Alcohol Units consumed on heaviest drinking day
            ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Daily"), "StartDate DESC")
            ' Rows come newest first. Rows after the screening day are skipped, the first row on
            ' the screening day is used, and the first row before it ends the search, so only
            ' same-day values ever count. For a screening on 10 June, rows dated 20 June, 10 June
            ' and 1 May give skip, use, and not reached.
            For Each ReadCodeRow In ReadCodeRows
                If ReadCodeRow.StartDate.Date = AlcoholScreeningDate Then
                    If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                        ' A result of -1 from GetDecimalValue is treated as unknown. It is
                        ' displayed as unknown and kept out of the average, but the entry is still
                        ' added and still makes the patient included.
                        SMAT2score = GetDecimalValue(ReadCodeRow.Value)
                        If SMAT2score = -1 Then
                            ScoreString = "unknown"
                        Else
                            ScoreString = SMAT2score.ToString
                            counts.ScrnDailyConsumption.AddValue(Patient.Sex, SMAT2score)
                        End If
                        SVToolMain.addNode(Node, SVToolMain.TreeIcon.ArrowGreen, ReadCodeRow.StartDate.ToString("dd/MM/yyyy") & " - Alcohol Units Consumed on Heaviest Drinking Day: " & ScoreString, "Read code: " & ReadCodeRow.Readcode, "Alcohol Units Consumed on Heaviest Drinking Day", Color.DarkGray)
                        Patient.Included = True
                    End If
                    ' The recorded flag is set even for a row before startOfYear. The not-recorded
                    ' entry below therefore appears only when no row exists on the screening day
                    ' at all.
                    DailyConsumptionRecorded = True
                    Exit For
                ElseIf ReadCodeRow.StartDate.Date < AlcoholScreeningDate Then
                    Exit For
                End If
            Next
            ' Missing consumption is shown in grey rather than as a red warning, and it does not
            ' affect Included.
            If Not DailyConsumptionRecorded Then SVToolMain.addNode(Node, SVToolMain.TreeIcon.Positive, "Alcohol Units Consumed on heaviest drinking day not recorded", "", "", Color.DarkGray)


            ' Alcohol Units per week
            ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Weekly"), "StartDate DESC")
            For Each ReadCodeRow In ReadCodeRows
                If ReadCodeRow.StartDate.Date = AlcoholScreeningDate Then
                    If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                        SMAT2score = GetDecimalValue(ReadCodeRow.Value)
                        If SMAT2score = -1 Then
                            ScoreString = "unknown"
                        Else
                            ScoreString = SMAT2score.ToString
                            counts.ScrnWeeklyConsumption.AddValue(Patient.Sex, SMAT2score)
                        End If
                        SVToolMain.addNode(Node, SVToolMain.TreeIcon.ArrowGreen, ReadCodeRow.StartDate.ToString("dd/MM/yyyy") & " - Alcohol Units Per Week: " & ScoreString, "Read code: " & ReadCodeRow.Readcode, "Alcohol Units Per Week", Color.DarkGray)
                        Patient.Included = True
                    End If
                    WeeklyConsumptionRecorded = True
                    Exit For
                ElseIf ReadCodeRow.StartDate.Date < AlcoholScreeningDate Then
                    Exit For
                End If
            Next
            If Not WeeklyConsumptionRecorded Then SVToolMain.addNode(Node, SVToolMain.TreeIcon.Positive, "Alcohol Units Per Week not recorded", "", "", Color.DarkGray)
            ' BI Offered
            ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("BI Offered"), "StartDate DESC")
            ' Only an in-year offer on the screening day sets dtBIOffered and BIOffered. The offer
            ' is counted once per patient later, after the brief intervention search, so that
            ' count can also come from an intervention that has no offer row.
            For Each ReadCodeRow In ReadCodeRows
                If ReadCodeRow.StartDate.Date = AlcoholScreeningDate Then
                    If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                        ' The offer entry uses the Incomplete icon in grey even though it is dated
                        ' in the year, and it does not set Included.
                        SVToolMain.addNode(Node, SVToolMain.TreeIcon.Incomplete, ReadCodeRow.StartDate.ToString("dd/MM/yyyy") & " - Brief Intervention Offered", "Read code: " & ReadCodeRow.Readcode, "Brief Intervention Offered", Color.DarkGray)
                        dtBIOffered = ReadCodeRow.StartDate.Date
                        Patient.BIOfferedDate = dtBIOffered
                        Patient.BIOffered = True
                    End If
                    Exit For
                ElseIf ReadCodeRow.StartDate.Date < AlcoholScreeningDate Then
                    Exit For
                End If
            Next
        End If

        ' Brief Intervention
        Dim BriefInterventionDate As Date
        ' BIRecorded is set by any BI row on or after the screening, whatever its year. The
        ' warning below therefore appears only when no such row exists, not when the only row
        ' predates startOfYear.
        Dim BIRecorded As Boolean
        BriefInterventionDate = Nothing
        BIRecorded = False
        ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("BI"), "StartDate DESC")

        For Each ReadCodeRow In ReadCodeRows
            ' When screening was declined or missing, AlcoholScreeningDate is Date.MinValue, so
            ' every BI row passes this test. Rows come newest first and the search stops at the
            ' first match or at the first row dated before screening. Only the newest BI on or
            ' after screening is ever used.
            If ReadCodeRow.StartDate.Date >= AlcoholScreeningDate Then
                ReadCodeFlag = readcodes.GetFlag(ReadCodeRow.Readcode)
                If ReadCodeFlag = 1 Then
                    ' BriefInterventionDate is set only for flag 1 (provided). A declined
                    ' intervention leaves it at Date.MinValue, so follow-up for that patient is
                    ' driven by dtBIOffered instead.
                    BriefInterventionDate = ReadCodeRow.StartDate.Date
                    ' Brief Intervention Provided
                    If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                        counts.BIProvided.incrimentAge(Age, Patient.Sex)
                    End If
                    ' Patient.BriefInterventionDate is stored whatever the year, while BIProvided
                    ' above counts only in-year rows.
                    Patient.BriefInterventionDate = ReadCodeRow.StartDate.Date
                Else                        ' Brief Intervention Declined
                    ' BIDeclined is also set for a decline before startOfYear, which places the
                    ' patient in the declined group in LocalNodes.
                    Patient.BIDeclined = True
                    If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                        counts.BIRefused.Incriment(Patient.Sex)
                    End If

                End If
                Dim NodeInfo As String = ""
                Dim IconType As SVToolMain.TreeIcon = SVToolMain.TreeIcon.ArrowBlue
                Dim NodeColour As Color = Color.DarkGreen
                ' Colour and Included follow the intervention row's own date. An in-year
                ' intervention therefore includes a patient whose Sign 74 row and screening are
                ' both older.
                If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                    NodeInfo = "Read code: " & ReadCodeRow.Readcode
                    Patient.Included = True
                Else
                    NodeInfo = "This data was recorded in a previous financial year so will not contribute to statistics." & vbCrLf & "Read code: " & ReadCodeRow.Readcode
                    NodeColour = Color.DarkGray
                    IconType = SVToolMain.TreeIcon.Incomplete
                End If

                SVToolMain.addNode(Node, IconType, ReadCodeRow.StartDate.ToString("dd/MM/yyyy") & " - Brief Intervention " & readcodes.GetDescription(ReadCodeRow.Readcode), NodeInfo, "Brief Intervention", NodeColour)

                BIRecorded = True      ' Set to True so you know a BI has been recored, only once

                ' A recorded intervention, whether provided or declined, implies an offer, so when
                ' no same-day offer was found the intervention date is used as the offer date. For
                ' example, a decline on 3 July with no offer row sets dtBIOffered to 3 July. The
                ' patient then gets a follow-up date through the offer branch below, but the
                ' follow-up report filter leaves out BIDeclined rows.
                If dtBIOffered = Nothing Then               ' BI has NOT been offered, so it should be added to Audit date
                    Patient.BIOffered = True
                    dtBIOffered = ReadCodeRow.StartDate.Date
                    Patient.BIOfferedDate = ReadCodeRow.StartDate.Date
                End If
                Exit For
            ElseIf ReadCodeRow.StartDate.Date < AlcoholScreeningDate Then
                Exit For
            End If
        Next


        ' VB applies the comparisons before Not and And, so this reads (offer date set) And
        ' (screening in year). A declined or missing screening leaves AlcoholScreeningDate at
        ' Date.MinValue, so that patient's BI offer is never counted, even when a BI row set
        ' dtBIOffered.
        If Not dtBIOffered = Nothing And AlcoholScreeningDate >= SVToolMain.startOfYear Then counts.BIOffered.Incriment(Patient.Sex)

        ' BI not recorded when it should have been (only if FAST score >= 3)
        If Not AlcoholScreeningDate = Nothing And Not BIRecorded Then
            ' This is reached only after a FAST result with no BI row on or after it. A score of 3
            ' or more gets a red warning. Any lower score, including -1 for an unreadable value,
            ' is marked not required, and BIDeclined is set so that LocalNodes files the patient
            ' with declined interventions.
            If FASTscore > 2 Then
                SVToolMain.addNode(Node, SVToolMain.TreeIcon.Warning, "Brief Intervention Not Recorded", "Brief Intervention provided or declined should be recorded on or after the date of screening for any patient with a Fast score of 3 or higher", "Brief Intervention Status", Color.Red)
            Else
                SVToolMain.addNode(Node, SVToolMain.TreeIcon.Incomplete, "Brief Intervention Not required: FAST Negative", "", "", Color.DarkGray)
                Patient.BIDeclined = True
            End If
        End If

        ' FOLLOW UP
        If Not BriefInterventionDate = Nothing Or Not dtBIOffered = Nothing Then
            ' Follow-up is looked for after either a provided intervention or an offer. Only a
            ' provided intervention sets BriefInterventionProvided, which LocalNodes ranks above
            ' BIDeclined.
            If Not BriefInterventionDate = Nothing Then Patient.BriefInterventionProvided = True
            'need to lookfor brief intervention follow-up
            dtFollowUp = Nothing
            ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Follow-Up"), "StartDate DESC")

            For Each ReadCodeRow In ReadCodeRows
                ' The search compares with BriefInterventionDate, which is Date.MinValue when the
                ' patient was only offered an intervention, so in that case every follow-up row
                ' qualifies. Rows come newest first, so the first qualifying row is the latest
                ' follow-up, not the earliest one after the intervention.
                If ReadCodeRow.StartDate.Date > BriefInterventionDate Then
                    If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                        SVToolMain.addNode(Node, SVToolMain.TreeIcon.ArrowBlue, ReadCodeRow.StartDate.ToString("dd/MM/yyyy") & " - Follow-Up", "Read Code: " & ReadCodeRow.Readcode, "Follow-Up", Color.DarkGreen)
                        counts.FollowUpProvided.Incriment(Patient.Sex)
                        ' FollowUpScreeningScore averages the original FAST score of patients who
                        ' were followed up, skipping -1.
                        If FASTscore >= 0 Then counts.FollowUpScreeningScore.AddValue(Patient.Sex, FASTscore) ' Add unknowns to averages
                        Patient.Included = True
                    End If
                    ' dtFollowUp and FollowUpProvided are set even for a follow-up before
                    ' startOfYear. Only the count, the score average and Included need an in-year
                    ' date.
                    dtFollowUp = ReadCodeRow.StartDate.Date
                    Patient.FollowUpProvided = True
                    Exit For
                End If
            Next

            ' With no follow-up found, the due date is 6 months after the intervention, or after
            ' the offer, and the window closes at 8 months. Example: an intervention on 15 March
            ' gives a recommended date of 1 September before 15 September. From 15 September until
            ' the window closes it gives the first of the current month with the
            ' as-soon-as-possible text. After that, FollowUpExpired is set and the follow-up
            ' report drops the patient.
            If dtFollowUp = Nothing Then
                If Not BriefInterventionDate = Nothing Then      ' For those that have had BI  -  Care is taken if they have been BI'd and the BI occured this year, but the required follow up will be due next year.
                    ' Now includes the time of day while BriefInterventionDate is at midnight, so
                    ' on the 8-month anniversary itself this test already fails and the patient is
                    ' marked expired. The 6-month test uses Now.Date, so the due day itself
                    ' already counts as due.
                    If BriefInterventionDate.AddMonths(8) >= Now Then
                        If BriefInterventionDate.AddMonths(6) <= Now.Date Then
                            ' The recommended date is always the first of a month. When the
                            ' follow-up is already due it is the current month; otherwise it is
                            ' the month in which the 6-month point falls. AddMonths clamps to the
                            ' month end, so an offer on 31 August gives 28 February (29 in a leap
                            ' year) and a recommended date of 1 February.
                            Patient.FollowUpRecommendedDate = New Date(Now.Year, Now.Month, 1)
                            Patient.FollowUpText = "Patients due for follow up as soon as possible"
                        Else
                            Patient.FollowUpRecommendedDate = New Date(BriefInterventionDate.AddMonths(6).Year, BriefInterventionDate.AddMonths(6).Month, 1)
                            Patient.FollowUpText = "Patients due for follow up in " & BriefInterventionDate.AddMonths(6).ToString("MMM yyyy")
                        End If
                    Else
                        Patient.FollowUpExpired = True
                    End If

                Else                                                        ' For those that have been offered BI
                    ' The same rule is measured from dtBIOffered, which the outer condition
                    ' guarantees is set whenever BriefInterventionDate is not.
                    If dtBIOffered.AddMonths(8) >= Now Then
                        If dtBIOffered.AddMonths(6) <= Now.Date Then
                            Patient.FollowUpRecommendedDate = New Date(Now.Year, Now.Month, 1)
                            Patient.FollowUpText = "Patients due for follow up as soon as possible"
                        Else
                            Patient.FollowUpRecommendedDate = New Date(dtBIOffered.AddMonths(6).Year, dtBIOffered.AddMonths(6).Month, 1)
                            Patient.FollowUpText = "Patients due for follow up in " & dtBIOffered.AddMonths(6).ToString("MMM yyyy")
                        End If
                    Else
                        Patient.FollowUpExpired = True
                    End If
                End If

            ElseIf dtFollowUp >= SVToolMain.startOfYear Then                                        ' Patient has been followed up 

                ' Consumption at follow-up is shown and averaged only when the follow-up falls in
                ' the year; a follow-up before startOfYear adds no further entries. These rows are
                ' not checked against startOfYear themselves, because they must share the in-year
                ' follow-up date.
                Dim DailyConsumptionRecorded As Boolean = False
                Dim WeeklyConsumptionRecorded As Boolean = False

                Dim ScoreString As String

                Dim SMAT2score As Decimal
                ' Alcohol Units consumed on heaviest drinking day
                ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Daily"), "StartDate DESC")
                For Each ReadCodeRow In ReadCodeRows
                    ' Only a row dated on the follow-up day is used, and the first such row in
                    ' newest-first order wins.
                    If ReadCodeRow.StartDate.Date = dtFollowUp Then
                        SMAT2score = GetDecimalValue(ReadCodeRow.Value)
                        If SMAT2score = -1 Then
                            ScoreString = "unknown"
                        Else
                            ScoreString = SMAT2score.ToString
                            counts.FollowUpDailyConsumption.AddValue(Patient.Sex, SMAT2score)
                        End If

                        SVToolMain.addNode(Node, SVToolMain.TreeIcon.ArrowGreen, ReadCodeRow.StartDate.ToString("dd/MM/yyyy") & " - Alcohol Units Consumed on Heaviest Drinking Day: " & ScoreString, "Read code: " & ReadCodeRow.Readcode, "Alcohol Units Consumed on Heaviest Drinking Day", Color.DarkGray)
                        DailyConsumptionRecorded = True
                        Exit For
                    ElseIf ReadCodeRow.StartDate.Date < AlcoholScreeningDate Then
                        Exit For
                    End If
                Next
                If Not DailyConsumptionRecorded Then SVToolMain.addNode(Node, SVToolMain.TreeIcon.Positive, "Alcohol Units Consumed on heaviest drinking day not recorded", "", "", Color.DarkGray)

                ' Alcohol Units per week
                ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Weekly"), "StartDate DESC")
                For Each ReadCodeRow In ReadCodeRows
                    If ReadCodeRow.StartDate.Date = dtFollowUp Then
                        SMAT2score = GetDecimalValue(ReadCodeRow.Value)

                        If SMAT2score = -1 Then
                            ScoreString = "unknown"
                        Else
                            ScoreString = SMAT2score.ToString
                            counts.FollowUpWeeklyConsumption.AddValue(Patient.Sex, SMAT2score)
                        End If

                        SVToolMain.addNode(Node, SVToolMain.TreeIcon.ArrowGreen, ReadCodeRow.StartDate.ToString("dd/MM/yyyy") & " - Alcohol Units Per Week: " & ScoreString, "Read code: " & ReadCodeRow.Readcode, "Alcohol Units Per Week", Color.DarkGray)
                        WeeklyConsumptionRecorded = True
                        Exit For
                    ElseIf ReadCodeRow.StartDate.Date < dtFollowUp Then
                        Exit For
                    End If
                Next
                If Not WeeklyConsumptionRecorded Then SVToolMain.addNode(Node, SVToolMain.TreeIcon.Positive, "Alcohol Units Per Week not recorded", "", "", Color.DarkGray)

            End If

        End If
        ' Only included patients get a node in the store. NodeID is what LocalNodes later uses to
        ' find that node, and a row that is not included is never given one here.
        If Patient.Included Then
            Patient.NodeID = nodes.addNode(Node)
        End If
        Return Patient.Included

    End Function

    ''' <summary>
    ''' Writes combined male-plus-female figures. The Total values of the age groups include the
    ''' 15-and-under band, which the Summary text has no line for.
    ''' </summary>
    Protected Overrides Sub CompleteAudit()
        output.AddSummary("Sign 74 Categories")
        output.AddSummary("Social", counts.Sign74Social.Value)
        output.AddSummary("Occupational", counts.Sign74Occupational.Value)
        output.AddSummary("Psychiatric", counts.Sign74Psychiatric.Value)
        output.AddSummary("Physical", counts.Sign74Physical.Value)
        output.AddSummary("Other", counts.Sign74Other.Value)

        output.AddSummary("Screening")
        output.AddSummary("Number offered screening", counts.ScrnOffered.Value)
        output.AddSummary("Number declined screening", counts.ScrnDeclined.Value)
        ' For example, a single screened patient aged 14 adds 1 to this total, while each age band
        ' listed in Summary stays at 0.
        output.AddSummary("Number delivered screening", counts.ScrnProvided.Total)
        output.AddSummary("Number screened positive", counts.ScrnPositive.Total)


        output.AddSummary("Brief Intervention")
        output.AddSummary("Number offered", counts.BIOffered.Value)
        output.AddSummary("Number declined", counts.BIRefused.Value)
        output.AddSummary("Number delivered", counts.BIProvided.Total)

        output.AddSummary("Follow-Up")
        output.AddSummary("Number followed-up", counts.FollowUpProvided.Value)

    End Sub


    ''' <summary>
    ''' The "Debug" action on a patient runs RunDebug on the patient's audit rows.
    ''' </summary>
    Public Overrides Sub DebugPatient(ByVal PatientKey As String)
        ' Selects this patient's audit rows by PatientKey and hands them to RunDebug.
        RunDebug(PatientKey, _AuditTable.Select("PatientKey = '" & PatientKey & "'"))
    End Sub

    ''' <summary>
    ''' Follows the same search steps as AuditPatient but counts nothing. Instead it logs every
    ''' candidate read code row with a verdict: Passed, Passed / Excluded for rows before
    ''' startOfYear, Duplicate, or Omitted. Read codes are loaded once per patient, and when there
    ''' are no audit rows only the base DebugPatient is called.
    ''' </summary>
    Protected Sub RunDebug(ByVal PatientKey As String, ByVal DebugRows As DataRow())
        If DebugRows.Length > 0 Then
            Dim ReadCodeData As EScroSVNew.RCData.ReadcodesDataTable = GetPatientsReadcodes(PatientKey)
            Dim ReadCodeRow As EScroSVNew.RCData.ReadcodesRow = Nothing
            Dim ReadCodeRows As EScroSVNew.RCData.ReadcodesRow()
            Dim PatientDebug As EScroSVNew.ServiceDebug.DebugPatient
            Dim DebugInfo As EScroSVNew.ServiceDebug.debugCriteria

            ' Each audit row gets its own debug patient entry. A patient with two audit rows
            ' therefore has the whole search logged twice, each time measured from that row's
            ' StartDate.
            For Each Row As AuditData.AlcoholBIPatientsRow In DebugRows

                PatientDebug = e_PatientDebug.addPatient(PatientKey, Row.StartDate, Row.Readcode)

                ' Alcohol screening
                ReadCodeRow = Nothing
                ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Screening"), "StartDate ASC, ReadCode")
                DebugInfo = PatientDebug.newCriteria("Alcohol Screening", readcodes.GetWhere("Screening"))
                Dim ReadCodeFlag As Integer
                Dim DebugText As String
                Dim ReadCodeInfo As String
                Dim CodePassed As Boolean = False
                Dim AlcoholScreeningDate As Date = Nothing

                Dim FASTScore As Integer = -1
                For Each ReadCodeRow In ReadCodeRows
                    DebugText = ""
                    ' Unlike AuditPatient, this loop never exits early. Once DebugInfo.passed is
                    ' set, every later row also takes the Omitted branch, so at most one screening
                    ' row per audit row is marked as passed.
                    If ReadCodeRow.StartDate.Date >= Row.StartDate.Date And Not DebugInfo.passed Then
                        ReadCodeFlag = readcodes.GetFlag(ReadCodeRow.Readcode)
                        DebugInfo.passed = True
                        If ReadCodeFlag = 1 Then        ' FAST questionnaire
                            AlcoholScreeningDate = ReadCodeRow.StartDate.Date
                            ReadCodeInfo = ""
                            If ReadCodeRow.Value.Contains("0 - 2") Then
                                ReadCodeInfo = "0 - 2"
                                FASTScore = 1
                            Else
                                If ReadCodeRow.Value.Contains("3 - 7") Then
                                    ReadCodeInfo = "3 - 7"
                                    FASTScore = 5
                                Else
                                    If ReadCodeRow.Value.Contains(">7") Then
                                        ReadCodeInfo = ">7"
                                        FASTScore = 8
                                    Else
                                        FASTScore = GetIntegerValue(ReadCodeRow.Value)
                                        Select Case FASTScore
                                            Case -1
                                                ReadCodeInfo = "Score unknown"
                                            Case Is < 3
                                                ReadCodeInfo = "Score: " & FASTScore & "; negative"
                                            Case Else
                                                ReadCodeInfo = "Score: " & FASTScore & "; positive"
                                        End Select
                                    End If
                                End If
                            End If
                            If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                                DebugText = "Passed; " & ReadCodeInfo
                                CodePassed = True
                            Else
                                DebugText = "Passed / Excluded; " & ReadCodeInfo & "; recored in a previous financial year"
                            End If
                        Else
                            If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                                DebugText = "Passed: Screening declined"
                                CodePassed = True
                            Else
                                DebugText = "Passed / Excluded; Screening declined; recorded in a previous financial year"

                            End If
                        End If
                    Else
                        DebugText = "Omitted: recorded before Sign 74 category"
                    End If

                    DebugInfo.addEvent(ReadCodeRow.Readcode, ReadCodeRow.StartDate, ReadCodeRow.Value, ReadCodeRow.Source, DebugText)
                Next


                ' Screening consumption and brief intervention offered
                If Not AlcoholScreeningDate = Nothing And AlcoholScreeningDate >= SVToolMain.startOfYear Then
                    ' Alcohol Units consumed on heaviest drinking day
                    ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Daily"), "StartDate DESC")
                    ' Screening-day consumption and offers are logged only for an in-year FAST
                    ' result. Every row is listed: the first same-day row is Passed, any further
                    ' same-day row is Duplicate, and rows on other days show only their value.
                    DebugInfo = PatientDebug.newCriteria("Screening: Units consumed on heaviest drinking day", readcodes.GetWhere("Daily"))
                    For Each ReadCodeRow In ReadCodeRows
                        DebugText = ""
                        Dim SMAT2score As Decimal = GetDecimalValue(ReadCodeRow.Value)
                        Dim ScoreString As String
                        If SMAT2score = -1 Then
                            ScoreString = "unknown"
                        Else
                            ScoreString = SMAT2score.ToString
                        End If
                        If ReadCodeRow.StartDate.Date = AlcoholScreeningDate Then
                            If DebugInfo.passed Then
                                DebugText = "Duplicate; " & ScoreString & " units"
                            Else
                                DebugText = "Passed; " & ScoreString & " units"
                                DebugInfo.passed = True
                            End If


                        Else
                            DebugText = ScoreString & " units"
                        End If
                        DebugInfo.addEvent(ReadCodeRow.Readcode, ReadCodeRow.StartDate, "", ReadCodeRow.Source, DebugText)
                    Next

                    ' Alcohol Units per week
                    DebugInfo = PatientDebug.newCriteria("Screening: Alcohol Units consumed per week", readcodes.GetWhere("Weekly"))
                    ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Weekly"), "StartDate DESC")
                    For Each ReadCodeRow In ReadCodeRows
                        DebugText = ""
                        Dim SMAT2score As Decimal = GetDecimalValue(ReadCodeRow.Value)
                        Dim ScoreString As String
                        If SMAT2score = -1 Then
                            ScoreString = "unknown"
                        Else
                            ScoreString = SMAT2score.ToString
                        End If
                        If ReadCodeRow.StartDate.Date = AlcoholScreeningDate Then
                            If DebugInfo.passed Then
                                DebugText = "Duplicate; " & ScoreString & " units"
                            Else
                                DebugText = "Passed; " & ScoreString & " units"
                                DebugInfo.passed = True
                            End If
                        Else
                            DebugText = ScoreString & " units"
                        End If

                        DebugInfo.addEvent(ReadCodeRow.Readcode, ReadCodeRow.StartDate, "", ReadCodeRow.Source, DebugText)
                    Next

                    ' BI Offered
                    DebugInfo = PatientDebug.newCriteria("Brief intervention offered", readcodes.GetWhere("BI Offered"))
                    ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("BI Offered"), "StartDate DESC")
                    For Each ReadCodeRow In ReadCodeRows
                        DebugText = ""
                        ' Every same-day offer row is marked Passed; offers have no Duplicate
                        ' text.
                        If ReadCodeRow.StartDate.Date = AlcoholScreeningDate Then
                            DebugText = "Passed: Brief intervention offered"
                            DebugInfo.passed = True
                        End If
                        DebugInfo.addEvent(ReadCodeRow.Readcode, ReadCodeRow.StartDate, "", ReadCodeRow.Source, DebugText)
                    Next
                End If


                ' Brief Intervention
                Dim BriefInterventionDate As Date = Nothing
                Dim BIRecorded As Boolean = False
                ' Brief intervention rows are logged newest first against AlcoholScreeningDate.
                ' That date is Date.MinValue after a decline or when no screening was found, so in
                ' that case every row passes the date test. The first qualifying row is Passed and
                ' later ones are Duplicate.
                DebugInfo = PatientDebug.newCriteria("Brief Intervention", readcodes.GetWhere("BI"))
                ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("BI"), "StartDate DESC")
                For Each ReadCodeRow In ReadCodeRows
                    DebugText = ""
                    If ReadCodeRow.StartDate.Date >= AlcoholScreeningDate Then
                        ReadCodeFlag = readcodes.GetFlag(ReadCodeRow.Readcode)
                        If DebugInfo.passed Then                            'check for duplicate BI date
                            If ReadCodeFlag = 1 Then
                                DebugText = "Duplicate: Brief intervention provided"
                            Else
                                DebugText = "Duplicate: Brief intervention declined"
                            End If
                        Else
                            DebugInfo.passed = True
                            If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                                CodePassed = True
                                If ReadCodeFlag = 1 Then
                                    DebugText = "Passed: Brief Intervention provided"
                                    BriefInterventionDate = ReadCodeRow.StartDate.Date
                                Else
                                    DebugText = "Passed: Brief Intervention declined"
                                End If
                            Else
                                If ReadCodeFlag = 1 Then
                                    DebugText = "Passed / Excluded: Brief Intervention provided; recorded in a previous financial year"
                                    BriefInterventionDate = ReadCodeRow.StartDate.Date
                                Else
                                    DebugText = "Passed / Excluded: Brief Intervention declined; recorded in a previous financial year"
                                End If
                            End If
                            CodePassed = True
                        End If
                    ElseIf ReadCodeRow.StartDate.Date < AlcoholScreeningDate Then
                        DebugText = "Omitted: recorded before screening"
                    End If

                    DebugInfo.addEvent(ReadCodeRow.Readcode, ReadCodeRow.StartDate, "", ReadCodeRow.Source, DebugText)

                Next

                ' Check for Brief Intervention Follow-Up 
                If Not BriefInterventionDate = Nothing Then
                    ' Follow-up is logged only after a provided intervention. A patient with only
                    ' an offer or a decline gets no follow-up section here, whereas AuditPatient
                    ' still searches for a follow-up for that patient.
                    DebugInfo = PatientDebug.newCriteria("Brief Intervention Follow-Up", readcodes.GetWhere("Follow-Up"))
                    Dim FollowUpDate As Date = Nothing
                    ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Follow-Up"), "StartDate DESC")
                    For Each ReadCodeRow In ReadCodeRows
                        DebugText = ""
                        ' Rows come newest first, so the Passed row is the latest follow-up after
                        ' the intervention, as in AuditPatient, and older qualifying rows are
                        ' logged as Duplicate.
                        If ReadCodeRow.StartDate.Date > BriefInterventionDate Then
                            If DebugInfo.passed Then
                                DebugText = "Duplicate: Brief Intervention Follow-up"
                            Else
                                DebugInfo.passed = True
                                If ReadCodeRow.StartDate.Date >= SVToolMain.startOfYear Then
                                    CodePassed = True
                                    DebugText = "Passed: Brief Intervention Follow-up"
                                Else
                                    DebugText = "Passed / Excluded: Brief Intervention Follow-up; recorded in a previous financial year"
                                End If
                                FollowUpDate = ReadCodeRow.StartDate.Date
                            End If
                        Else
                            DebugText = "Omitted: recorded before brief intervention"
                        End If

                        DebugInfo.addEvent(ReadCodeRow.Readcode, ReadCodeRow.StartDate, "", ReadCodeRow.Source, DebugText)
                    Next

                    ' Follow-up consumption is logged only for an in-year follow-up, the same rule
                    ' AuditPatient applies.
                    If Not FollowUpDate = Nothing And FollowUpDate >= SVToolMain.startOfYear Then
                        ' Alcohol Units consumed on heaviest drinking day
                        ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Daily"), "StartDate DESC")
                        DebugInfo = PatientDebug.newCriteria("Follow-up: Units consumed on heaviest drinking day", readcodes.GetWhere("Daily"))
                        For Each ReadCodeRow In ReadCodeRows
                            DebugText = ""
                            Dim SMAT2score As Decimal = GetDecimalValue(ReadCodeRow.Value)
                            Dim ScoreString As String
                            If SMAT2score = -1 Then
                                ScoreString = "unknown"
                            Else
                                ScoreString = SMAT2score.ToString
                            End If
                            If ReadCodeRow.StartDate.Date = FollowUpDate Then
                                If DebugInfo.passed Then
                                    DebugText = "Duplicate; " & ScoreString & " units"
                                Else
                                    DebugText = "Passed; " & ScoreString & " units"
                                    DebugInfo.passed = True
                                End If
                            Else
                                DebugText = ScoreString & " units"
                            End If
                            DebugInfo.addEvent(ReadCodeRow.Readcode, ReadCodeRow.StartDate, "", ReadCodeRow.Source, DebugText)
                        Next

                        ' Alcohol Units per week
                        DebugInfo = PatientDebug.newCriteria("Follow-up: Alcohol Units consumed per week", readcodes.GetWhere("Weekly"))
                        ReadCodeRows = ReadCodeData.Select(readcodes.GetWhere("Weekly"), "StartDate DESC")
                        For Each ReadCodeRow In ReadCodeRows
                            DebugText = ""
                            Dim SMAT2score As Decimal = GetDecimalValue(ReadCodeRow.Value)
                            Dim ScoreString As String
                            If SMAT2score = -1 Then
                                ScoreString = "unknown"
                            Else
                                ScoreString = SMAT2score.ToString
                            End If
                            If ReadCodeRow.StartDate.Date = FollowUpDate Then
                                If DebugInfo.passed Then
                                    DebugText = "Duplicate; " & ScoreString & " units"
                                Else
                                    DebugText = "Passed; " & ScoreString & " units"
                                    DebugInfo.passed = True
                                End If
                            Else
                                DebugText = ScoreString & " units"
                            End If

                            DebugInfo.addEvent(ReadCodeRow.Readcode, ReadCodeRow.StartDate, "", ReadCodeRow.Source, DebugText)
                        Next
                    End If
                End If
            Next
        End If

        ' The base DebugPatient runs after this class has logged its own criteria, and it also
        ' runs when no audit rows were found.
        MyBase.DebugPatient(PatientKey)
    End Sub

    ''' <summary>
    ''' Builds six result groups from the flags AuditPatient left on each row. Each group node
    ''' carries a tooltip-only TreeInfo, and each patient node is attached to exactly one group.
    ''' </summary>
    Protected Overrides Sub LocalNodes()
        'Add patients to tree
        Dim NoScreeningNode As New TreeNode("No Screening")
        NoScreeningNode.Tag = EScroSVNew.TreeInfo.ToolTipOnly("These patients have had a SIGN 74 category recorded but have not been screened since then.", "No Screening")

        Dim ScreeningDeclinedNode As New TreeNode("Screening Declined")
        ScreeningDeclinedNode.Tag = EScroSVNew.TreeInfo.ToolTipOnly("These patients declined screening", "Screening Declined")

        Dim ScreenedNotOfferedNode As New TreeNode("Screening Provided and Awaiting BI")
        ScreenedNotOfferedNode.Tag = EScroSVNew.TreeInfo.ToolTipOnly("These patients completed screening with a FAST score of 3 or higher" & vbCrLf & "but have not yet been provided or declined a brief intervention", "Screening Provided and Awaiting BI")

        Dim NoBriefInterventionNode As New TreeNode("Brief Intervention Declined / Not Required")
        NoBriefInterventionNode.Tag = EScroSVNew.TreeInfo.ToolTipOnly("These patients completed screening and either declined brief" & vbCrLf & "intervention or had a FAST score of 0 to 2", "Brief Intervention Declined / Not Required")

        Dim BriefInterventionNode As New TreeNode("Brief Intervention Provided and Awaiting Follow-Up")
        BriefInterventionNode.Tag = EScroSVNew.TreeInfo.ToolTipOnly("These patients have been provided a brief intervention but have not yet been followed-up", "Brief Intervention Provided and Awaiting Follow-Up")

        Dim FollowedUpNode As New TreeNode("Follow-Up Provided")
        FollowedUpNode.Tag = EScroSVNew.TreeInfo.ToolTipOnly("These patients have been provided a brief intervention and have been provided a follow-up", "Follow-Up Provided")

        For Each Patient As AuditData.AlcoholBIPatientsRow In _AuditTable.Rows
            ' Only rows that are both enabled and included are placed; an excluded row never
            ' received a NodeID in AuditPatient.
            If Patient.Enabled And Patient.Included Then
                Dim PatientNode As TreeNode = nodes.getNode(Patient.NodeID)
                ' Groups are tested from the furthest stage back, and the first true flag wins. A
                ' patient who was followed up is shown only under Follow-Up Provided even if
                ' BIDeclined is also set. Screened (a FAST result) is tested before
                ' ScreeningDeclined, and a patient with neither falls into No Screening.
                If Patient.FollowUpProvided Then
                    FollowedUpNode.Nodes.Add(PatientNode)
                Else
                    If Patient.BriefInterventionProvided Then
                        BriefInterventionNode.Nodes.Add(PatientNode)
                    Else
                        If Patient.BIDeclined Then
                            NoBriefInterventionNode.Nodes.Add(PatientNode)
                        Else
                            If Patient.Screened Then
                                ScreenedNotOfferedNode.Nodes.Add(PatientNode)
                            Else
                                If Patient.ScreeningDeclined Then
                                    ScreeningDeclinedNode.Nodes.Add(PatientNode)
                                Else
                                    NoScreeningNode.Nodes.Add(PatientNode)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next


        ' Empty groups are left out, and the others are added in pathway order, from no screening
        ' through to followed up.
        If NoScreeningNode.Nodes.Count > 0 Then AddTreeNode(NoScreeningNode)
        If ScreeningDeclinedNode.Nodes.Count > 0 Then AddTreeNode(ScreeningDeclinedNode)
        If ScreenedNotOfferedNode.Nodes.Count > 0 Then AddTreeNode(ScreenedNotOfferedNode)
        If NoBriefInterventionNode.Nodes.Count > 0 Then AddTreeNode(NoBriefInterventionNode)
        If BriefInterventionNode.Nodes.Count > 0 Then AddTreeNode(BriefInterventionNode)
        If FollowedUpNode.Nodes.Count > 0 Then AddTreeNode(FollowedUpNode)
    End Sub

    ''' <summary>
    ''' Human-readable report with the male section first and the female section second. The
    ''' 15-and-under band is not listed, yet the totals include it, so the listed bands can add up
    ''' to less than the total shown.
    ''' </summary>
    Public Overrides ReadOnly Property Summary() As String
        Get
            Dim returnstring As String
            returnstring = "Alcohol Screening and Brief Interventions" & vbCrLf & vbCrLf & _
                            "Male Patients" & vbCrLf & vbCrLf & _
                            "Sign 74 Categories" & vbCrLf & vbCrLf & _
                            "Social: " & counts.Sign74Social.MaleValue & vbCrLf & _
                            "Occupational: " & counts.Sign74Occupational.MaleValue & vbCrLf & _
                            "Psychiatric: " & counts.Sign74Psychiatric.MaleValue & vbCrLf & _
                            "Physical: " & counts.Sign74Physical.MaleValue & vbCrLf & _
                            "Other: " & counts.Sign74Other.MaleValue & vbCrLf & vbCrLf & _
                            "Screening" & vbCrLf & vbCrLf & _
                            "Number offered screening: " & counts.ScrnOffered.MaleValue & vbCrLf & _
                            "Number declined screening: " & counts.ScrnDeclined.MaleValue & vbCrLf & _
                            "Number delivered screening: " & counts.ScrnProvided.MaleTotal & vbCrLf & _
                            " - Aged 16-24: " & counts.ScrnProvided.MaleAge16to24 & vbCrLf & _
                            " - Aged 25-44: " & counts.ScrnProvided.MaleAge25to44 & vbCrLf & _
                            " - Aged 45-64: " & counts.ScrnProvided.MaleAge45to64 & vbCrLf & _
                            " - Aged 65+: " & counts.ScrnProvided.MaleAge65AndOver & vbCrLf
            ' An average line is printed only when at least one value was added for that sex, so a
            ' sex with no values gets no line rather than a figure.
            If counts.ScrnWeeklyConsumption.MaleCount > 0 Then _
                returnstring &= "Mean unit weekly consumption: " & counts.ScrnWeeklyConsumption.MaleAverage.ToString("F2") & vbCrLf
            If counts.ScrnDailyConsumption.MaleCount > 0 Then _
                returnstring &= "Mean units on highest drinking day: " & counts.ScrnDailyConsumption.MaleAverage.ToString("F2") & vbCrLf
            If counts.ScrnScore.MaleAverage >= 0 Then _
                returnstring &= "Mean screening score: " & counts.ScrnScore.MaleAverage.ToString("F2") & vbCrLf

            returnstring &= "Number screened positive: " & counts.ScrnPositive.MaleTotal & vbCrLf & _
                            " - Aged 16-24: " & counts.ScrnPositive.MaleAge16to24 & vbCrLf & _
                            " - Aged 25-44: " & counts.ScrnPositive.MaleAge25to44 & vbCrLf & _
                            " - Aged 45-64: " & counts.ScrnPositive.MaleAge45to64 & vbCrLf & _
                            " - Aged 65+: " & counts.ScrnPositive.MaleAge65AndOver & vbCrLf & vbCrLf & _
                            "Brief Intervention" & vbCrLf & vbCrLf & _
                            "Number offered: " & counts.BIOffered.MaleValue & vbCrLf & _
                            "Number declined: " & counts.BIRefused.MaleValue & vbCrLf & _
                            "Number delivered: " & counts.BIProvided.MaleTotal & vbCrLf & _
                            " - Aged 16-24: " & counts.BIProvided.MaleAge16to24 & vbCrLf & _
                            " - Aged 25-44: " & counts.BIProvided.MaleAge25to44 & vbCrLf & _
                            " - Aged 45-64: " & counts.BIProvided.MaleAge45to64 & vbCrLf & _
                            " - Aged 65+: " & counts.BIProvided.MaleAge65AndOver & vbCrLf & vbCrLf & _
                            "Follow-Up" & vbCrLf & vbCrLf & _
                            "Number followed-up: " & counts.FollowUpProvided.MaleValue & vbCrLf


            If counts.FollowUpWeeklyConsumption.MaleCount > 0 Then _
                returnstring &= "Mean unit weekly consumption: " & counts.FollowUpWeeklyConsumption.MaleAverage.ToString("F2") & vbCrLf
            If counts.FollowUpDailyConsumption.MaleCount > 0 Then _
                returnstring &= "Mean units on highest drinking day: " & counts.FollowUpDailyConsumption.MaleAverage.ToString("F2") & vbCrLf
            If counts.FollowUpScreeningScore.MaleCount > 0 Then _
                returnstring &= "Mean screening score for those followed-up: " & counts.FollowUpScreeningScore.MaleAverage.ToString("F2") & vbCrLf

            ' The female section repeats the male layout using the Female members of each tally.
            returnstring &= "Female Patients" & vbCrLf & vbCrLf & _
                            "Sign 74 Categories" & vbCrLf & vbCrLf & _
                            "Social: " & counts.Sign74Social.FemaleValue & vbCrLf & _
                            "Occupational: " & counts.Sign74Occupational.FemaleValue & vbCrLf & _
                            "Psychiatric: " & counts.Sign74Psychiatric.FemaleValue & vbCrLf & _
                            "Physical: " & counts.Sign74Physical.FemaleValue & vbCrLf & _
                            "Other: " & counts.Sign74Other.FemaleValue & vbCrLf & vbCrLf & _
                            "Screening" & vbCrLf & vbCrLf & _
                            "Number offered screening: " & counts.ScrnOffered.FemaleValue & vbCrLf & _
                            "Number declined screening: " & counts.ScrnDeclined.FemaleValue & vbCrLf & _
                            "Number delivered screening: " & counts.ScrnProvided.FemaleTotal & vbCrLf & _
                            " - Aged 16-24: " & counts.ScrnProvided.FemaleAge16to24 & vbCrLf & _
                            " - Aged 25-44: " & counts.ScrnProvided.FemaleAge25to44 & vbCrLf & _
                            " - Aged 45-64: " & counts.ScrnProvided.FemaleAge45to64 & vbCrLf & _
                            " - Aged 65+: " & counts.ScrnProvided.FemaleAge65AndOver & vbCrLf
            If counts.ScrnWeeklyConsumption.FemaleCount > 0 Then _
                returnstring &= "Mean unit weekly consumption: " & counts.ScrnWeeklyConsumption.FemaleAverage.ToString("F2") & vbCrLf
            If counts.ScrnDailyConsumption.FemaleCount > 0 Then _
                returnstring &= "Mean units on highest drinking day: " & counts.ScrnDailyConsumption.FemaleAverage.ToString("F2") & vbCrLf
            If counts.ScrnScore.FemaleAverage >= 0 Then _
                returnstring &= "Mean screening score: " & counts.ScrnScore.FemaleAverage.ToString("F2") & vbCrLf

            returnstring &= "Number screened positive: " & counts.ScrnPositive.FemaleTotal & vbCrLf & _
                            " - Aged 16-24: " & counts.ScrnPositive.FemaleAge16to24 & vbCrLf & _
                            " - Aged 25-44: " & counts.ScrnPositive.FemaleAge25to44 & vbCrLf & _
                            " - Aged 45-64: " & counts.ScrnPositive.FemaleAge45to64 & vbCrLf & _
                            " - Aged 65+: " & counts.ScrnPositive.FemaleAge65AndOver & vbCrLf & vbCrLf & _
                            "Brief Intervention" & vbCrLf & vbCrLf & _
                            "Number offered: " & counts.BIOffered.FemaleValue & vbCrLf & _
                            "Number declined: " & counts.BIRefused.FemaleValue & vbCrLf & _
                            "Number delivered: " & counts.BIProvided.FemaleTotal & vbCrLf & _
                            " - Aged 16-24: " & counts.BIProvided.FemaleAge16to24 & vbCrLf & _
                            " - Aged 25-44: " & counts.BIProvided.FemaleAge25to44 & vbCrLf & _
                            " - Aged 45-64: " & counts.BIProvided.FemaleAge45to64 & vbCrLf & _
                            " - Aged 65+: " & counts.BIProvided.FemaleAge65AndOver & vbCrLf & vbCrLf & _
                            "Follow-Up" & vbCrLf & vbCrLf & _
                            "Number followed-up: " & counts.FollowUpProvided.FemaleValue & vbCrLf

            If counts.FollowUpWeeklyConsumption.FemaleCount > 0 Then _
                returnstring &= "Mean unit weekly consumption: " & counts.FollowUpWeeklyConsumption.FemaleAverage.ToString("F2") & vbCrLf
            If counts.FollowUpDailyConsumption.FemaleCount > 0 Then _
                returnstring &= "Mean units on highest drinking day: " & counts.FollowUpDailyConsumption.FemaleAverage.ToString("F2") & vbCrLf
            If counts.FollowUpScreeningScore.FemaleCount > 0 Then _
                returnstring &= "Mean screening score for those followed-up: " & counts.FollowUpScreeningScore.FemaleAverage.ToString("F2") & vbCrLf


            Return returnstring
        End Get
    End Property

    ''' <summary>
    ''' Gives the same figures as Summary without labels, one value per line under short section
    ''' headings.
    ''' </summary>
    Public Overrides ReadOnly Property SummaryData() As String
        Get
            Dim returnstring As String
            returnstring = "Alcohol BI" & vbCrLf & _
                            "Male Patients" & vbCrLf & _
                            "Sign 74 " & vbCrLf & _
                            counts.Sign74Social.MaleValue & vbCrLf & _
                            counts.Sign74Occupational.MaleValue & vbCrLf & _
                            counts.Sign74Psychiatric.MaleValue & vbCrLf & _
                            counts.Sign74Physical.MaleValue & vbCrLf & _
                            counts.Sign74Other.MaleValue & vbCrLf & vbCrLf & _
                            "Screening" & vbCrLf & _
                            counts.ScrnOffered.MaleValue & vbCrLf & _
                            counts.ScrnDeclined.MaleValue & vbCrLf & _
                            counts.ScrnProvided.MaleTotal & vbCrLf & _
                            counts.ScrnProvided.MaleAge16to24 & vbCrLf & _
                            counts.ScrnProvided.MaleAge25to44 & vbCrLf & _
                            counts.ScrnProvided.MaleAge45to64 & vbCrLf & _
                            counts.ScrnProvided.MaleAge65AndOver & vbCrLf
            If counts.ScrnWeeklyConsumption.MaleCount > 0 Then
                returnstring &= counts.ScrnWeeklyConsumption.MaleAverage.ToString("F2") & vbCrLf
            Else
                ' An empty line takes the place of a missing average, so the number of lines does
                ' not depend on whether averages exist.
                returnstring &= vbCrLf
            End If
            If counts.ScrnDailyConsumption.MaleCount > 0 Then
                returnstring &= counts.ScrnDailyConsumption.MaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If
            If counts.ScrnScore.MaleAverage >= 0 Then
                returnstring &= counts.ScrnScore.MaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If


            returnstring &= counts.ScrnPositive.MaleTotal & vbCrLf & _
                            counts.ScrnPositive.MaleAge16to24 & vbCrLf & _
                            counts.ScrnPositive.MaleAge25to44 & vbCrLf & _
                            counts.ScrnPositive.MaleAge45to64 & vbCrLf & _
                            counts.ScrnPositive.MaleAge65AndOver & vbCrLf & _
                            "Brief Intervention" & vbCrLf & _
                            counts.BIOffered.MaleValue & vbCrLf & _
                            counts.BIRefused.MaleValue & vbCrLf & _
                            counts.BIProvided.MaleTotal & vbCrLf & _
                            counts.BIProvided.MaleAge16to24 & vbCrLf & _
                            counts.BIProvided.MaleAge25to44 & vbCrLf & _
                            counts.BIProvided.MaleAge45to64 & vbCrLf & _
                            counts.BIProvided.MaleAge65AndOver & vbCrLf & _
                            "Follow-Up" & vbCrLf & _
                            counts.FollowUpProvided.MaleValue & vbCrLf

            If counts.FollowUpWeeklyConsumption.MaleCount > 0 Then
                returnstring &= counts.FollowUpWeeklyConsumption.MaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If
            If counts.FollowUpDailyConsumption.MaleCount > 0 Then
                returnstring &= counts.FollowUpDailyConsumption.MaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If
            If counts.FollowUpScreeningScore.MaleCount > 0 Then
                returnstring &= counts.FollowUpScreeningScore.MaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If

            returnstring &= "Female Patients" & vbCrLf & _
                            "Sign 74" & vbCrLf & _
                            counts.Sign74Social.FemaleValue & vbCrLf & _
                            counts.Sign74Occupational.FemaleValue & vbCrLf & _
                            counts.Sign74Psychiatric.FemaleValue & vbCrLf & _
                            counts.Sign74Physical.FemaleValue & vbCrLf & _
                            counts.Sign74Other.FemaleValue & vbCrLf & vbCrLf & _
                            "Screening" & vbCrLf & _
                            counts.ScrnOffered.FemaleValue & vbCrLf & _
                            counts.ScrnDeclined.FemaleValue & vbCrLf & _
                            counts.ScrnProvided.FemaleTotal & vbCrLf & _
                            counts.ScrnProvided.FemaleAge16to24 & vbCrLf & _
                            counts.ScrnProvided.FemaleAge25to44 & vbCrLf & _
                            counts.ScrnProvided.FemaleAge45to64 & vbCrLf & _
                            counts.ScrnProvided.FemaleAge65AndOver & vbCrLf
            If counts.ScrnWeeklyConsumption.FemaleCount > 0 Then
                returnstring &= counts.ScrnWeeklyConsumption.FemaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If
            If counts.ScrnDailyConsumption.FemaleCount > 0 Then
                returnstring &= counts.ScrnDailyConsumption.FemaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If
            If counts.ScrnScore.FemaleAverage >= 0 Then
                returnstring &= counts.ScrnScore.FemaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If

            returnstring &= counts.ScrnPositive.FemaleTotal & vbCrLf & _
                            counts.ScrnPositive.FemaleAge16to24 & vbCrLf & _
                            counts.ScrnPositive.FemaleAge25to44 & vbCrLf & _
                            counts.ScrnPositive.FemaleAge45to64 & vbCrLf & _
                            counts.ScrnPositive.FemaleAge65AndOver & vbCrLf & vbCrLf & _
                            "Brief Intervention" & vbCrLf & _
                            counts.BIOffered.FemaleValue & vbCrLf & _
                            counts.BIRefused.FemaleValue & vbCrLf & _
                            counts.BIProvided.FemaleTotal & vbCrLf & _
                            counts.BIProvided.FemaleAge16to24 & vbCrLf & _
                            counts.BIProvided.FemaleAge25to44 & vbCrLf & _
                            counts.BIProvided.FemaleAge45to64 & vbCrLf & _
                            counts.BIProvided.FemaleAge65AndOver & vbCrLf & _
                            "Follow-Up" & vbCrLf & _
                            counts.FollowUpProvided.FemaleValue & vbCrLf

            If counts.FollowUpWeeklyConsumption.FemaleCount > 0 Then
                returnstring &= counts.FollowUpWeeklyConsumption.FemaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If
            If counts.FollowUpDailyConsumption.FemaleCount > 0 Then
                returnstring &= counts.FollowUpDailyConsumption.FemaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If
            If counts.FollowUpScreeningScore.FemaleCount > 0 Then
                returnstring &= counts.FollowUpScreeningScore.FemaleAverage.ToString("F2") & vbCrLf
            Else
                returnstring &= vbCrLf
            End If

            Return returnstring
        End Get
    End Property

    Protected WithEvents BtnFollowUp As New Windows.Forms.Button
    Protected WithEvents MenuFollowUp As New System.Windows.Forms.ToolStripMenuItem("Follow-Ups")
    ''' <summary>
    ''' Opens the follow-up report over a DataView of the audit table sorted by DateOfBirth, with
    ''' the practice code, practice name and audit end passed as report parameters.
    ''' </summary>
    Private Sub FollowUpReport(sender As Object, e As System.EventArgs) Handles BtnFollowUp.Click, MenuFollowUp.Click
        Dim report As New fv_alcoholBI_followUps()
        Dim frm As New EScroSVNew.Reports("Alcohol Brief Intervention Follow-Ups", report)
        ' Lists enabled rows that still need a follow-up: an intervention provided, or an offer
        ' without a decline, with no follow-up found and the 8-month window not expired. Included
        ' is not part of the filter, and a patient whose intervention was declined is left out
        ' even though AuditPatient gave that patient an offer date.
        Dim dv As Data.DataView = _
            New Data.DataView(_AuditTable, "Enabled and (BriefInterventionProvided or (BIOffered and not BIDeclined)) and not FollowUpProvided and not FollowUpExpired", "DateOfBirth", DataViewRowState.CurrentRows)
        ' The view is handed to the report before the parameters are filled in, and frm.Show
        ' returns at once without waiting for the form to close.
        report.SetDataSource(dv)
        report.ParameterFields("PracticeCode").CurrentValues.AddValue(EScroSVNew.SVToolMain.PracticeCode)
        report.ParameterFields("PracticeName").CurrentValues.AddValue(EScroSVNew.SVToolMain.PracticeName)
        report.ParameterFields("AuditEnd").CurrentValues.AddValue(EScroSVNew.SVToolMain.AuditEnd)
        frm.Show()

    End Sub


    ''' <summary>
    ''' Holds the tallies for one run. Each count or average is a private item made by the base
    ''' NewCount or NewAverage and wrapped, one item per sex, in a GenderCount or GenderAverage that
    ''' AuditPatient and the summaries use. The three AgeGroups are plain objects outside the base
    ''' items.
    ''' </summary>
    Protected Class AlcoholBI_Counts
        Inherits CountsClass


        Private Sign74SocialMale As CountItem = MyBase.NewCount
        Private Sign74OccupationalMale As CountItem = MyBase.NewCount
        Private Sign74PsychiatricMale As CountItem = MyBase.NewCount
        Private Sign74PhysicalMale As CountItem = MyBase.NewCount
        Private Sign74OtherMale As CountItem = MyBase.NewCount
        Private Sign74SocialFemale As CountItem = MyBase.NewCount
        Private Sign74OccupationalFemale As CountItem = MyBase.NewCount
        Private Sign74PsychiatricFemale As CountItem = MyBase.NewCount
        Private Sign74PhysicalFemale As CountItem = MyBase.NewCount
        Private Sign74OtherFemale As CountItem = MyBase.NewCount
        ''' <summary>
        ''' Field initialisers run in declaration order, so the private items above must stay
        ''' declared before the wrapper that receives them. Moving a wrapper above its items would
        ''' pass Nothing to its constructor.
        ''' </summary>
        Public Sign74Social As New GenderCount(Sign74SocialMale, Sign74SocialFemale)
        Public Sign74Occupational As New GenderCount(Sign74OccupationalMale, Sign74OccupationalFemale)
        Public Sign74Psychiatric As New GenderCount(Sign74PsychiatricMale, Sign74PsychiatricFemale)
        Public Sign74Physical As New GenderCount(Sign74PhysicalMale, Sign74PhysicalFemale)
        Public Sign74Other As New GenderCount(Sign74OtherMale, Sign74OtherFemale)

        Private ScrnOfferedMale As CountItem = MyBase.NewCount
        Private ScrnDeclinedMale As CountItem = MyBase.NewCount
        Private ScrnOfferedFemale As CountItem = MyBase.NewCount
        Private ScrnDeclinedFemale As CountItem = MyBase.NewCount
        Public ScrnOffered As New GenderCount(ScrnOfferedMale, ScrnOfferedFemale)
        Public ScrnDeclined As New GenderCount(ScrnDeclinedMale, ScrnDeclinedFemale)
        Public ScrnProvided As New AgeGroups

        Private ScrnDailyConsumptionMale As AverageItem = MyBase.NewAverage
        Private ScrnWeeklyConsumptionMale As AverageItem = MyBase.NewAverage
        Private ScrnScoreMale As AverageItem = MyBase.NewAverage
        Private ScrnDailyConsumptionFemale As AverageItem = MyBase.NewAverage
        Private ScrnWeeklyConsumptionFemale As AverageItem = MyBase.NewAverage
        Private ScrnScoreFemale As AverageItem = MyBase.NewAverage
        Public ScrnDailyConsumption As New GenderAverage(ScrnDailyConsumptionMale, ScrnDailyConsumptionFemale)
        Public ScrnWeeklyConsumption As New GenderAverage(ScrnWeeklyConsumptionMale, ScrnWeeklyConsumptionFemale)
        Public ScrnScore As New GenderAverage(ScrnScoreMale, ScrnScoreFemale)
        Public ScrnPositive As New AgeGroups      ' Add to counts if patient is eligble

        Private BIOfferedMale As CountItem = MyBase.NewCount
        Private BIRefusedMale As CountItem = MyBase.NewCount
        Private BIOfferedFemale As CountItem = MyBase.NewCount
        Private BIRefusedFemale As CountItem = MyBase.NewCount
        Public BIOffered As New GenderCount(BIOfferedMale, BIOfferedFemale)
        Public BIRefused As New GenderCount(BIRefusedMale, BIRefusedFemale)
        Public BIProvided As New AgeGroups

        Private FollowUpProvidedMale As CountItem = MyBase.NewCount
        Private FollowUpDailyConsumptionMale As AverageItem = MyBase.NewAverage
        Private FollowUpWeeklyConsumptionMale As AverageItem = MyBase.NewAverage
        Private FollowUpScreeningScoreMale As AverageItem = MyBase.NewAverage
        Private FollowUpProvidedFemale As CountItem = MyBase.NewCount
        Private FollowUpDailyConsumptionFemale As AverageItem = MyBase.NewAverage
        Private FollowUpWeeklyConsumptionFemale As AverageItem = MyBase.NewAverage
        Private FollowUpScreeningScoreFemale As AverageItem = MyBase.NewAverage
        Public FollowUpProvided As New GenderCount(FollowUpProvidedMale, FollowUpProvidedFemale)
        Public FollowUpDailyConsumption As New GenderAverage(FollowUpDailyConsumptionMale, FollowUpDailyConsumptionFemale)
        Public FollowUpWeeklyConsumption As New GenderAverage(FollowUpWeeklyConsumptionMale, FollowUpWeeklyConsumptionFemale)
        Public FollowUpScreeningScore As New GenderAverage(FollowUpScreeningScoreMale, FollowUpScreeningScoreFemale)


        ''' <summary>
        ''' The AgeGroups are not created through NewCount or NewAverage, so they are cleared here
        ''' explicitly before the base Reset runs.
        ''' </summary>
        Public Overrides Sub Reset()
            ScrnProvided.Reset()
            ScrnPositive.Reset()
            BIProvided.Reset()
            MyBase.Reset()
        End Sub


        ''' <summary>
        ''' Per-sex counters split into five age bands. Their values only grow through incrimentAge
        ''' and return to zero through Reset.
        ''' </summary>
        Public Class AgeGroups
            Public MaleAge15AndUnder As Integer = 0
            Public MaleAge16to24 As Integer = 0
            Public MaleAge25to44 As Integer = 0
            Public MaleAge45to64 As Integer = 0
            Public MaleAge65AndOver As Integer = 0
            Public FemaleAge15AndUnder As Integer = 0
            Public FemaleAge16to24 As Integer = 0
            Public FemaleAge25to44 As Integer = 0
            Public FemaleAge45to64 As Integer = 0
            Public FemaleAge65AndOver As Integer = 0
            ''' <summary>
            ''' These totals include the 15-and-under band, which the summaries do not list
            ''' separately.
            ''' </summary>
            Public ReadOnly Property MaleTotal() As Integer
                Get
                    Return MaleAge15AndUnder + MaleAge16to24 + MaleAge25to44 + MaleAge45to64 + MaleAge65AndOver
                End Get
            End Property
            Public ReadOnly Property FemaleTotal() As Integer
                Get
                    Return FemaleAge15AndUnder + FemaleAge16to24 + FemaleAge25to44 + FemaleAge45to64 + FemaleAge65AndOver
                End Get
            End Property
            Public ReadOnly Property Total() As Integer
                Get
                    Return MaleTotal + FemaleTotal
                End Get
            End Property
            Public ReadOnly Property Age15AndUnder() As Integer
                Get
                    Return MaleAge15AndUnder + FemaleAge15AndUnder
                End Get
            End Property
            Public ReadOnly Property Age16to24() As Integer
                Get
                    Return MaleAge16to24 + FemaleAge16to24
                End Get
            End Property
            Public ReadOnly Property Age25to44() As Integer
                Get
                    Return MaleAge25to44 + FemaleAge25to44
                End Get
            End Property
            Public ReadOnly Property Age45to64() As Integer
                Get
                    Return MaleAge45to64 + FemaleAge45to64
                End Get
            End Property
            Public ReadOnly Property Age65AndOver() As Integer
                Get
                    Return MaleAge65AndOver + FemaleAge65AndOver
                End Get
            End Property
            ''' <summary>
            ''' Any case of "M" counts as male, and every other value, blank included, counts as
            ''' female. Bands are tested upward and the first limit the age fits wins: 15 goes to 15
            ''' and under, 24 to 16 to 24, 25 to 25 to 44, 65 to 65 and over, and a negative age to
            ''' 15 and under.
            ''' </summary>
            Public Sub incrimentAge(ByVal Age As Integer, ByVal Gender As String)
                If Gender.ToUpper = "M" Then
                    Select Case Age
                        Case Is <= 15
                            MaleAge15AndUnder += 1
                        Case Is <= 24
                            MaleAge16to24 += 1
                        Case Is <= 44
                            MaleAge25to44 += 1
                        Case Is <= 64
                            MaleAge45to64 += 1
                        Case Else
                            MaleAge65AndOver += 1
                    End Select
                Else
                    Select Case Age
                        Case Is <= 15
                            FemaleAge15AndUnder += 1
                        Case Is <= 24
                            FemaleAge16to24 += 1
                        Case Is <= 44
                            FemaleAge25to44 += 1
                        Case Is <= 64
                            FemaleAge45to64 += 1
                        Case Else
                            FemaleAge65AndOver += 1
                    End Select
                End If

            End Sub

            Public Sub Reset()
                MaleAge15AndUnder = 0
                MaleAge16to24 = 0
                MaleAge25to44 = 0
                MaleAge45to64 = 0
                MaleAge65AndOver = 0
                FemaleAge15AndUnder = 0
                FemaleAge16to24 = 0
                FemaleAge25to44 = 0
                FemaleAge45to64 = 0
                FemaleAge65AndOver = 0
            End Sub


        End Class

        ''' <summary>
        ''' Pairs one male and one female CountItem; Value returns their sum.
        ''' </summary>
        Public Class GenderCount
            Private Male As CountItem
            Private Female As CountItem
            Sub New(ByVal MaleCount As CountItem, ByVal FemaleCount As CountItem)
                Male = MaleCount
                Female = FemaleCount
            End Sub
            Public Sub Incriment(ByVal Gender As String, Optional ByVal Amount As Integer = 1)
                ' Only an exact "M" counts as male; any other value, blank included, goes to the
                ' female item.
                If Gender = "M" Then
                    Male.Incriment(Amount)
                Else
                    Female.Incriment(Amount)
                End If
            End Sub
            Public ReadOnly Property Value() As Integer
                Get
                    Return Male.Value + Female.Value
                End Get
            End Property
            Public ReadOnly Property MaleValue() As Integer
                Get
                    Return Male.Value
                End Get
            End Property
            Public ReadOnly Property FemaleValue() As Integer
                Get
                    Return Female.Value
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Pairs one male and one female AverageItem and keeps its own running sum, which the
        ''' combined Average uses.
        ''' </summary>
        Public Class GenderAverage
            Private Male As AverageItem
            Private Female As AverageItem
            Private TotalValue As Decimal = 0
            Sub New(ByVal MaleAverage As AverageItem, ByVal FemaleAverage As AverageItem)
                Male = MaleAverage
                Female = FemaleAverage
            End Sub
            Public Sub AddValue(ByVal Gender As String, ByVal value As Decimal)
                If Gender.ToUpper = "M" Then
                    Male.AddValue(value)
                Else
                    Female.AddValue(value)
                End If
                ' TotalValue adds every value whichever sex it belongs to, so Average weighs each
                ' value equally. For example, two male values of 4 and one female value of 7 give
                ' (4 + 4 + 7) / 3 = 5.
                TotalValue += value
            End Sub
            Public ReadOnly Property Count() As Integer
                Get
                    Return Male.Count + Female.Count
                End Get
            End Property
            Public ReadOnly Property MaleCount() As Integer
                Get
                    Return Male.Count
                End Get
            End Property
            Public ReadOnly Property FemaleCount() As Integer
                Get
                    Return Female.Count
                End Get
            End Property

            ''' <summary>
            ''' Count comes from the two items and TotalValue from AddValue. With no values at all,
            ''' this returns -1 instead of dividing by zero.
            ''' </summary>
            Public ReadOnly Property Average() As Decimal
                Get
                    If Count > 0 Then
                        Return TotalValue / Count
                    Else
                        Return -1
                    End If
                End Get
            End Property
            Public ReadOnly Property MaleAverage() As Decimal
                Get
                    Return Male.Average
                End Get
            End Property
            Public ReadOnly Property FemaleAverage() As Decimal
                Get
                    Return Female.Average
                End Get
            End Property
        End Class

    End Class
End Class
