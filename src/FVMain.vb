''' <summary>
''' Adapts the shared audit tool's main form to one health board's set of enhanced services: it
''' registers each service's controls, builds the service objects, runs their audits and collects
''' their results into tabs, reports and a monthly submission. The base form drives the sequence:
''' ConfigureAvailableServices lists the services, initServices creates missing service objects and
''' queues read-code queries, ExecuteAudit runs each selected audit, and finishAuditLocal turns
''' completed audits into tabs and tree output. Every step filters on the same pair of conditions:
''' the service's enabled state, and CurrentService, where an empty value means every service and a
''' key means only that one. The service keys ("AntiCoag", "Falls Prevention", "LearnDis" and so on)
''' must match exactly across registration, the run handlers, auditing and result collection.
''' Submission counts every claim row in RcData.Submit by its service wording, writes an XML file,
''' and either saves it or emails it with a summary body.
''' </summary>
Public Class FVMain

    Inherits EScroSVNew.SVToolMain

    ''' <summary>
    ''' Unlike most services here, this one and GPPS supply their own name, settings check box and
    ''' run menu items through properties, so the form declares no controls for them.
    ''' </summary>
    Public AlcoholBI As fv_AlcoholBI
    Public AntiCoag As fv_AntiCoagulation
    ''' <summary>
    ''' Anti-Coagulation's settings check box and two run items belong to this form. WithEvents on
    ''' the run items lets the Handles clauses further down route their clicks to InitAudit.
    ''' </summary>
    Private AntiCoagChkBox As New CheckBox
    Private WithEvents AntiCoagRunBtn As New ToolStripMenuItem("Run only Anti-Coagulation")
    Private WithEvents AntiCoagRunMenu As New ToolStripMenuItem("Anti-Coagulation")
    ''' <summary>
    ''' Created by initServices and ResetServices; its results are read through TUAG counters when
    ''' the submission email body is built.
    ''' </summary>
    Public fallsPrevention As fv_FallsPrevention
    Private fallsChkBox As New CheckBox
    Private WithEvents fallsRunBtn As New ToolStripMenuItem("Run only Falls Prevention")
    Private WithEvents fallsRunMenu As New ToolStripMenuItem("Falls Prevention")
    ''' <summary>
    ''' Built in the constructor rather than in initServices, because ConfigureAvailableServices
    ''' reads its ServiceName and controls.
    ''' </summary>
    Public GPPS As fv_GPPrescribingService
    ''' <summary>
    ''' The IUCD, Minor Injury, Minor Surgery and Near-Patient Testing services are registered with
    ''' annual set to False; the other five are registered with True.
    ''' </summary>
    Public IUCD As fv_IUCD
    Private IUCDChkBox As New CheckBox
    Private WithEvents IUCDRunBtn As New ToolStripMenuItem("Run only IUCD")
    Private WithEvents IUCDRunMenu As New ToolStripMenuItem("IUCD")
    Public LearnDis As fv_LearningDisabilities
    Private LDChkBox As New CheckBox
    Private WithEvents LDRunBtn As New ToolStripMenuItem("Run only Learning Disabilities")
    Private WithEvents LDRunMenu As New ToolStripMenuItem("Learning Disabilities")
    Public MinorInjury As fv_MinorInjury
    Private MinorInjuryChkBox As New CheckBox
    Private WithEvents MinorInjuryRunBtn As New ToolStripMenuItem("Run only Minor Injury")
    Private WithEvents MinorInjuryRunMenu As New ToolStripMenuItem("Minor Injury")
    Public MinorSurgery As fv_MinorSurgery
    Private MinorSurgeryChkBox As New CheckBox
    Private WithEvents MinorSurgeryRunBtn As New ToolStripMenuItem("Run only Minor Surgery")
    Private WithEvents MinorSurgeryRunMenu As New ToolStripMenuItem("Minor Surgery")
    ''' <summary>
    ''' Near-Patient Testing is the only service built with two audit tables, its patients table and
    ''' its results table.
    ''' </summary>
    Public NPTesting As fv_NearPatientTesting
    Private NPTestingChkBox As New CheckBox
    Private WithEvents NPTestingRunBtn As New ToolStripMenuItem("Run only Near-Patient Testing")
    Private WithEvents NPTestingRunMenu As New ToolStripMenuItem("Near-Patient Testing")

    ''' <summary>
    ''' Registers the nine services, in display order, with the base form's availableServices list,
    ''' and sets the version text, CHP mail list, logo and feature switches.
    ''' </summary>
    Public Overrides Sub ConfigureAvailableServices()
        ' Builds the version as major.minor.build, with minor padded to two digits and build to
        ' four. For example, version 3.7.12 gives "3.07.0012".
        localVersion = My.Application.Info.Version.Major & "." & _
                My.Application.Info.Version.Minor.ToString("00") & "." & _
                My.Application.Info.Version.Build.ToString("0000")
        localName = "EScro SV Tool DraroLio"
        ' The label shows only the first four characters of the version, which is "major.minor"
        ' when the major number has one digit. For 3.07.0012 the label shows "3.07".
        LabelVersion.Text = "VERSION" & vbCrLf & _
            localVersion.Substring(0, 4)
        ' Each CHP name is paired with the address that sendSubmission mails to. sendSubmission
        ' also refuses to send unless the selected CHP is in this list.
        CHPlist.addCHP("Falkirk", "claims.team@health.example")
        CHPlist.addCHP("Stirling", "claims.team@health.example")
        CHPlist.addCHP("Clackmannanshire", "claims.team@health.example")
        CHPlist.addCHP("Test", "test.claims@health.example")

        'Set the image for the trust logo
        PictureBoxTrustLogo.Image = My.Resources.nhs_fv_small

        ' A new ServiceControls object is created before each Add. Reusing one instance would
        ' leave every list entry pointing at the same object, which would end up holding only the
        ' last service's settings.
        Dim svcControls As New EScroSVNew.SVToolMain.ServiceControls
        ' For AlcoholBI, both the short key and the full name are its ServiceName, so the same
        ' text serves as the state key and the label.
        svcControls.serviceName = AlcoholBI.ServiceName
        svcControls.fullName = AlcoholBI.ServiceName
        svcControls.settingsChkBox = AlcoholBI.SettingsChkBox
        svcControls.runSplitBtnItem = AlcoholBI.RunButton
        svcControls.runMenuItem = AlcoholBI.RunMenu
        svcControls.annual = True
        availableServices.Add(svcControls)
        svcControls = New EScroSVNew.SVToolMain.ServiceControls
        ' This serviceName is the key later used by getServiceState, CurrentService,
        ' removeRunMenuItem and InitAudit. fullName is the text shown to the user.
        svcControls.serviceName = "AntiCoag"
        svcControls.fullName = "Anti-Coagulation"
        AntiCoagChkBox.Text = "Anti-Coagulation"
        svcControls.settingsChkBox = AntiCoagChkBox
        svcControls.runSplitBtnItem = AntiCoagRunBtn
        svcControls.runMenuItem = AntiCoagRunMenu
        svcControls.annual = True
        availableServices.Add(svcControls)
        svcControls = New EScroSVNew.SVToolMain.ServiceControls
        ' The key here contains a space and differs from the displayed full name. The identical
        ' string "Falls Prevention" must be used wherever this service is looked up.
        svcControls.serviceName = "Falls Prevention"
        svcControls.fullName = "Falls Prevention & Bone Health"
        fallsChkBox.Text = "Falls Prevention"
        svcControls.settingsChkBox = fallsChkBox
        svcControls.runSplitBtnItem = fallsRunBtn
        svcControls.runMenuItem = fallsRunMenu
        svcControls.annual = True
        availableServices.Add(svcControls)
        svcControls = New EScroSVNew.SVToolMain.ServiceControls
        svcControls.serviceName = GPPS.ServiceName
        svcControls.fullName = GPPS.ServiceName
        svcControls.settingsChkBox = GPPS.SettingsChkBox
        svcControls.runSplitBtnItem = GPPS.RunButton
        svcControls.runMenuItem = GPPS.RunMenu
        svcControls.annual = True
        availableServices.Add(svcControls)
        svcControls = New EScroSVNew.SVToolMain.ServiceControls
        svcControls.serviceName = "LearnDis"
        svcControls.fullName = "Learning Disabilities"
        LDChkBox.Text = "Learning Disabilities"
        svcControls.settingsChkBox = LDChkBox
        svcControls.runSplitBtnItem = LDRunBtn
        svcControls.runMenuItem = LDRunMenu
        svcControls.annual = True
        availableServices.Add(svcControls)
        svcControls = New EScroSVNew.SVToolMain.ServiceControls
        svcControls.serviceName = "IUCD"
        svcControls.fullName = "IUCD"
        IUCDChkBox.Text = "IUCD"
        svcControls.settingsChkBox = IUCDChkBox
        svcControls.runSplitBtnItem = IUCDRunBtn
        svcControls.runMenuItem = IUCDRunMenu
        ' annual is False from here on, for IUCD, Minor Injury, Minor Surgery and Near-Patient
        ' Testing.
        svcControls.annual = False
        availableServices.Add(svcControls)
        svcControls = New EScroSVNew.SVToolMain.ServiceControls
        svcControls.serviceName = "MinorInjury"
        svcControls.fullName = "Minor Injury"
        MinorInjuryChkBox.Text = "Minor Injury"
        svcControls.settingsChkBox = MinorInjuryChkBox
        svcControls.runSplitBtnItem = MinorInjuryRunBtn
        svcControls.runMenuItem = MinorInjuryRunMenu
        svcControls.annual = False
        availableServices.Add(svcControls)
        svcControls = New EScroSVNew.SVToolMain.ServiceControls
        svcControls.serviceName = "MinorSurgery"
        svcControls.fullName = "Minor Surgery"
        MinorSurgeryChkBox.Text = "Minor Surgery"
        svcControls.settingsChkBox = MinorSurgeryChkBox
        svcControls.runSplitBtnItem = MinorSurgeryRunBtn
        svcControls.runMenuItem = MinorSurgeryRunMenu
        svcControls.annual = False
        availableServices.Add(svcControls)
        svcControls = New EScroSVNew.SVToolMain.ServiceControls
        svcControls.serviceName = "NPTesting"
        svcControls.fullName = "Near-Patient Testing"
        NPTestingChkBox.Text = "Near-Patient Testing"
        svcControls.settingsChkBox = NPTestingChkBox
        svcControls.runSplitBtnItem = NPTestingRunBtn
        svcControls.runMenuItem = NPTestingRunMenu
        svcControls.annual = False
        availableServices.Add(svcControls)

        ' Hides the base form's end-of-year report button and shows its import debug menu for this
        ' build.
        btnEndOfYearRep.Visible = False

        ImportDebugMenu.Visible = True

        'Code to enable forced claims
        EnableEmailForcedClaims = True
        ' Together with the email flag above, this lets the user print forced claims through
        ' forceClaim as well as email them through EmailForceClaim.
        EnablePrintForcedClaims = True
    End Sub

    ''' <summary>
    ''' Creates any service objects not yet built, keeping ones that already exist, so calling it
    ''' again does not discard audit results. It then queues the trigger and read-code queries for
    ''' each service that is enabled and within the current run.
    ''' </summary>
    Public Overrides Sub initServices()
        If AntiCoag Is Nothing Then
            ' Each service is given the shared RcData, its own table from AuditDataSet, the tree
            ' image list and the ShowErrors menu item.
            AntiCoag = New fv_AntiCoagulation(RcData, AuditDataSet.Tables("AntiCoagPatients"), Me.treeImageList, ShowErrors)
        End If
        If fallsPrevention Is Nothing Then
            fallsPrevention = New fv_FallsPrevention(RcData, AuditDataSet.Tables("FallsPrevention"), treeImageList, ShowErrors)
        End If
        If IUCD Is Nothing Then
            IUCD = New fv_IUCD(RcData, AuditDataSet.Tables("IUCDPatients"), treeImageList, ShowErrors)
        End If
        If LearnDis Is Nothing Then
            LearnDis = New fv_LearningDisabilities(RcData, AuditDataSet.Tables("LDpatients"), treeImageList, ShowErrors)
        End If
        If MinorInjury Is Nothing Then
            MinorInjury = New fv_MinorInjury(RcData, AuditDataSet.Tables("MinorInjuryPatients"), treeImageList, ShowErrors)
        End If
        If MinorSurgery Is Nothing Then
            MinorSurgery = New fv_MinorSurgery(RcData, AuditDataSet.Tables("MinorSurgeryPatients"), treeImageList, ShowErrors)
        End If
        If NPTesting Is Nothing Then
            NPTesting = New fv_NearPatientTesting(RcData, AuditDataSet.Tables("NPTestingPatients"), AuditDataSet.Tables("NPresults"), treeImageList, ShowErrors)
        End If

        ' The service is queued only if it is enabled and CurrentService is either empty (a full
        ' run) or this service's key. A single-service run therefore queries only that service's
        ' codes.
        If ServiceControls.getServiceState("AntiCoag") And _
                (CurrentService = "AntiCoag" Or CurrentService = "") Then
            ' Batch fp with triggers for each service.
            ScriptOr = AppendSqlOr(ScriptOr, "BNFCode LIKE '0208%'")

            ' The trigger level passed here is 1 for Anti-Coagulation, Falls Prevention, Learning
            ' Disabilities and Near-Patient Testing, and 2 for IUCD, Minor Injury and Minor
            ' Surgery. What the level means is decided inside AddTrigger.
            QueryReadcodes.AddTrigger("AntiCoag", 1, AntiCoag.GetTriggers())
            QueryReadcodes.Add("AntiCoag", "", 0, AntiCoag.GetReadCodes())
        End If

        If ServiceControls.getServiceState("Falls Prevention") And _
            (CurrentService = "Falls Prevention" Or CurrentService = "") Then
            QueryReadcodes.AddTrigger("Falls Prevention", 1, fallsPrevention.GetTriggers())
            QueryReadcodes.Add("Falls Prevention", "", 0, fallsPrevention.GetReadCodes())
        End If

        If ServiceControls.getServiceState("LearnDis") And _
            (CurrentService = "LearnDis" Or CurrentService = "") Then
            QueryReadcodes.AddTrigger("LearnDis", 1, LearnDis.GetTriggers())
            QueryReadcodes.Add("LearnDis", "", 0, LearnDis.GetReadCodes())
        End If

        If ServiceControls.getServiceState("IUCD") And _
            (CurrentService = "IUCD" Or CurrentService = "") Then
            QueryReadcodes.AddTrigger("IUCD", 2, IUCD.GetTriggers())
            QueryReadcodes.Add("IUCD", "", 0, IUCD.GetReadCodes())
        End If

        If ServiceControls.getServiceState("MinorInjury") And _
            (CurrentService = "MinorInjury" Or CurrentService = "") Then
            QueryReadcodes.AddTrigger("MinorInjury", 2, MinorInjury.GetTriggers())
            QueryReadcodes.Add("MinorInjury", "", 0, MinorInjury.GetReadCodes())
        End If

        If ServiceControls.getServiceState("MinorSurgery") And _
                (CurrentService = "MinorSurgery" Or CurrentService = "") Then
            QueryReadcodes.AddTrigger("MinorSurgery", 2, MinorSurgery.GetTriggers)
            QueryReadcodes.Add("MinorSurgery", "", 0, MinorSurgery.GetReadCodes)
        End If

        If ServiceControls.getServiceState("NPTesting") And _
                (CurrentService = "NPTesting" Or CurrentService = "") Then
            'Batch NPTesting with triggers for each service.
            ScriptOr = AppendSqlOr(ScriptOr, "BNFCode LIKE '040201%' OR BNFCode LIKE '040202%' OR BNFCode LIKE '080201%' OR BNFCode LIKE '080202%' OR " & _
                                               "BNFCode LIKE '080101%' OR BNFCode LIKE '080103%' OR BNFCode LIKE '100103%' OR BNFCode LIKE '0105%' OR " & _
                                               "BNFCode LIKE '130503%' OR BNFCode LIKE '080105%' OR BNFCode LIKE '050110%' OR BNFCode LIKE '130502%'")
            ' The query key here is "NearPatientTesting", which is not the "NPTesting" key used
            ' for the service state and run selection.
            QueryReadcodes.AddTrigger("NearPatientTesting", 1, NPTesting.GetTriggers())
            QueryReadcodes.Add("NearPatientTesting", "", 0, NPTesting.GetReadCodes())

            ' careString is set only when Near-Patient Testing is selected, limiting the care
            ' records queried to the two named measurements.
            careString = "IN ('Fasted glucose','Tot Chol')"
        End If

    End Sub

    ''' <summary>
    ''' Runs each selected service's audit, in this order, adding the claims each one returns to
    ''' claimCount. Each audit has its own Try, so one failure records that service's name in
    ''' AuditFailed and the audits after it still run.
    ''' </summary>
    Public Overrides Sub ExecuteAudit()
        Try
            ' Anti-Coagulation has an extra condition: it is skipped if its audit has already
            ' completed, so it cannot add its claims to claimCount twice.
            If ServiceControls.getServiceState("AntiCoag") And _
                    (CurrentService = "" Or CurrentService = "AntiCoag") And _
                    Not AntiCoag.AuditCompleted Then
                ' DoAudit is given the background worker so it can run, and report progress, on
                ' that worker.
                claimCount += AntiCoag.DoAudit(MainBackgroundWorker)
            End If
        Catch ex As Exception
            ' The exception itself is dropped; only the service's display name is kept, for the
            ' base form to report.
            AuditFailed.Add("Anti-Coagulation")
        End Try

        Try
            If ServiceControls.getServiceState("Falls Prevention") And _
                (CurrentService = "" Or CurrentService = "Falls Prevention") Then
                claimCount += fallsPrevention.DoAudit(MainBackgroundWorker)
            End If
        Catch ex As Exception
            AuditFailed.Add("Falls Prevention")
        End Try

        Try
            If ServiceControls.getServiceState("LearnDis") And _
                (CurrentService = "" Or CurrentService = "LearnDis") Then
                claimCount += LearnDis.DoAudit(MainBackgroundWorker)
            End If
        Catch ex As Exception
            AuditFailed.Add("Learning Disabilities")
        End Try

        Try
            If ServiceControls.getServiceState("IUCD") And _
                (CurrentService = "" Or CurrentService = "IUCD") Then

                claimCount += IUCD.doAudit(MainBackgroundWorker)
            End If
        Catch ex As Exception
            AuditFailed.Add("IUCD")
        End Try

        Try
            If ServiceControls.getServiceState("MinorInjury") And _
                (CurrentService = "" Or CurrentService = "MinorInjury") Then
                claimCount += MinorInjury.DoAudit(MainBackgroundWorker)
            End If
        Catch ex As Exception
            AuditFailed.Add("Minor Injury")
        End Try

        Try
            If ServiceControls.getServiceState("MinorSurgery") And _
                (CurrentService = "" Or CurrentService = "MinorSurgery") Then
                claimCount += MinorSurgery.doAudit(MainBackgroundWorker)

            End If
        Catch ex As Exception
            AuditFailed.Add("Minor Surgery")
        End Try

        Try
            If ServiceControls.getServiceState("NPTesting") And _
                (CurrentService = "" Or CurrentService = "NPTesting") Then

                claimCount += NPTesting.DoAudit(MainBackgroundWorker)
            End If
        Catch ex As Exception
            AuditFailed.Add("Near-patient Testing")
        End Try
    End Sub

    ''' <summary>
    ''' Turns each completed audit into UI. The menu item that runs the service alone is removed,
    ''' then either a no-patients note is recorded or a tab, a report menu entry and tree output are
    ''' added. Returns True if at least one tab was added.
    ''' </summary>
    Public Overrides Function finishAuditLocal() As Boolean
        ' Stays False when no audit with patients has finished, so the caller can tell whether
        ' there are new tabs to show.
        Dim rebuild As Boolean = False

        ' The order of these blocks sets the order in which the tabs are added.
        If AlcoholBI.AuditComplete Then
            removeRunMenuItem(AlcoholBI.ServiceName)
            ' A service that found no patients adds no tab. It is named in AuditNoPatients only if
            ' it was part of the current run, so services outside a single-service run are not
            ' listed.
            If AlcoholBI.NoPatients Then
                If CurrentService = "" Or CurrentService = AlcoholBI.ServiceName Then
                    AuditNoPatients.Add(AlcoholBI.ServiceName)
                End If
            Else
                rebuild = True
                ' The tab is added for every service with patients, but nodes are built and output
                ' rendered only for services in the current run scope.
                TabControlServices.TabPages.Add(AlcoholBI.getTab)
                AlcoholBI.AddReportToMenu(ReportsMenu)
                If CurrentService = "" Or CurrentService = AlcoholBI.ServiceName Then
                    AlcoholBI.createNodes()
                    AlcoholBI.renderOutput()
                End If
            End If
        End If

        ' AntiCoag uses AuditCompleted and AddReportMenu, while AlcoholBI and GPPS use
        ' AuditComplete and AddReportToMenu.
        If AntiCoag.AuditCompleted Then
            removeRunMenuItem("AntiCoag")
            If AntiCoag.NoPatients Then
                If CurrentService = "" Or CurrentService = "AntiCoag" Then
                    AuditNoPatients.Add("Anti-Coagulation")
                End If
            Else
                rebuild = True
                TabControlServices.TabPages.Add(AntiCoag.getTab)
                AntiCoag.AddReportMenu(ReportsMenu)
                If CurrentService = "" Or CurrentService = "AntiCoag" Then
                    AntiCoag.createNodes()
                    AntiCoag.renderOutput()
                End If
            End If
        End If

        ' For Falls Prevention, no call adds a report menu entry, so it gets a tab but nothing in
        ' ReportsMenu. Learning Disabilities and Minor Injury are handled the same way below.
        If fallsPrevention.AuditCompleted Then
            removeRunMenuItem("Falls Prevention")
            If fallsPrevention.NoPatients Then
                If CurrentService = "" Or CurrentService = "Falls Prevention" Then
                    AuditNoPatients.Add("Falls Prevention")
                End If
            Else
                rebuild = True
                TabControlServices.TabPages.Add(fallsPrevention.getTab)
                If CurrentService = "" Or CurrentService = "Falls Prevention" Then
                    fallsPrevention.createNodes()
                    fallsPrevention.renderOutput()
                End If
            End If
        End If

        If GPPS.AuditComplete Then
            removeRunMenuItem(GPPS.ServiceName)
            If GPPS.NoPatients Then
                If CurrentService = "" Or CurrentService = GPPS.ServiceName Then
                    AuditNoPatients.Add(GPPS.ServiceName)
                End If
            Else
                rebuild = True
                TabControlServices.TabPages.Add(GPPS.getTab)
                GPPS.AddReportToMenu(ReportsMenu)
                If CurrentService = "" Or CurrentService = GPPS.ServiceName Then
                    GPPS.createNodes()
                    GPPS.renderOutput()
                End If
            End If
        End If

        If IUCD.AuditCompleted() Then
            removeRunMenuItem("IUCD")
            If IUCD.NoPatients Then
                If CurrentService = "" Or CurrentService = "IUCD" Then
                    AuditNoPatients.Add("IUCD")
                End If
            Else
                rebuild = True
                TabControlServices.TabPages.Add(IUCD.getTab)
                IUCD.AddReportMenu(ReportsMenu)
                If CurrentService = "" Or CurrentService = "IUCD" Then
                    IUCD.createNodes()
                    IUCD.renderOutput()
                End If
            End If
        End If

        If LearnDis.AuditCompleted Then
            removeRunMenuItem("LearnDis")
            If LearnDis.NoPatients Then
                If CurrentService = "" Or CurrentService = "LearnDis" Then
                    AuditNoPatients.Add("Learning Disabilities")
                End If
            Else
                rebuild = True
                TabControlServices.TabPages.Add(LearnDis.getTab)
                If CurrentService = "" Or CurrentService = "LearnDis" Then
                    LearnDis.createNodes()
                    LearnDis.renderOutput()
                End If
            End If
        End If

        If MinorInjury.AuditCompleted() Then
            removeRunMenuItem("MinorInjury")
            If MinorInjury.NoPatients Then
                If CurrentService = "" Or CurrentService = "MinorInjury" Then
                    AuditNoPatients.Add("Minor Injury")
                End If
            Else
                rebuild = True
                TabControlServices.TabPages.Add(MinorInjury.getTab)
                If CurrentService = "" Or CurrentService = "MinorInjury" Then
                    MinorInjury.createNodes()
                    MinorInjury.renderOutput()
                End If
            End If
        End If

        If MinorSurgery.AuditCompleted Then
            removeRunMenuItem("MinorSurgery")
            If MinorSurgery.NoPatients Then
                If CurrentService = "" Or CurrentService = "MinorSurgery" Then
                    AuditNoPatients.Add("Minor Surgery")
                End If
            Else
                rebuild = True
                TabControlServices.TabPages.Add(MinorSurgery.getTab)
                MinorSurgery.AddReportMenu(ReportsMenu)
                If CurrentService = "" Or CurrentService = "MinorSurgery" Then
                    MinorSurgery.createNodes()
                    MinorSurgery.renderOutput()
                End If
            End If
        End If

        If NPTesting.AuditCompleted() Then
            removeRunMenuItem("NPTesting")
            If NPTesting.NoPatients Then
                If CurrentService = "" Or CurrentService = "NPTesting" Then
                    AuditNoPatients.Add("Near-Patient Testing")
                End If
            Else
                rebuild = True
                TabControlServices.TabPages.Add(NPTesting.getTab)
                NPTesting.AddReportMenu(ReportsMenu)
                If CurrentService = "" Or CurrentService = "NPTesting" Then
                    NPTesting.createNodes()
                    NPTesting.renderOutput()
                End If
            End If
        End If

        Return rebuild
    End Function

    ''' <summary>
    ''' Overridden with an empty body, so clicking this item does nothing. The constructor also
    ''' hides the item.
    ''' </summary>
    Public Overrides Sub Test2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

#Region "Receipt Submission"
    ''' <summary>
    ''' Each handler below starts a run limited to one service by passing that service's key to
    ''' InitAudit. The key must match the serviceName registered in ConfigureAvailableServices and
    ''' the checks in initServices and ExecuteAudit.
    ''' </summary>
    Private Sub AntiCoagRun(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AntiCoagRunBtn.Click, _
            AntiCoagRunMenu.Click
        InitAudit("AntiCoag")
    End Sub

    ''' <summary>
    ''' The key passed here includes the space, matching the "Falls Prevention" registration.
    ''' </summary>
    Private Sub RunFallsPrevention(ByVal sender As Object, ByVal e As System.EventArgs) Handles fallsRunBtn.Click, _
            fallsRunMenu.Click
        InitAudit("Falls Prevention")
    End Sub

    Private Sub RunIUCD(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IUCDRunBtn.Click, _
            IUCDRunMenu.Click
        InitAudit("IUCD")
    End Sub

    Private Sub RunLearnDis(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LDRunBtn.Click, _
            LDRunMenu.Click
        InitAudit("LearnDis")
    End Sub

    Private Sub RunMinorInjury(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinorInjuryRunBtn.Click, _
            MinorInjuryRunMenu.Click
        InitAudit("MinorInjury")
    End Sub

    Private Sub RunMinorSurgery(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinorSurgeryRunBtn.Click, _
            MinorSurgeryRunMenu.Click
        InitAudit("MinorSurgery")
    End Sub

    Private Sub RunNPTesting(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NPTestingRunBtn.Click, _
            NPTestingRunMenu.Click
        InitAudit("NPTesting")
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first so the month buttons and menu items exist before their
    ''' text and visibility are set.
    ''' </summary>
    Sub New()
        InitializeComponent()
        'Setup labels on menu screen
        If Now.Month > 1 Then
            btnRunJan.Text = "Run for January " & Now.Year
        Else
            btnRunJan.Text = "Run for January " & Now.Year - 1
        End If
        If Now.Month > 2 Then
            btnRunFeb.Text = "Run for February " & Now.Year
        Else
            btnRunFeb.Text = "Run for February " & Now.Year - 1
        End If
        If Now.Month > 3 Then
            btnRunMar.Text = "Run for March " & Now.Year
        Else
            btnRunMar.Text = "Run for March " & Now.Year - 1
        End If
        If Now.Month > 4 Then
            btnRunApr.Text = "Run for April " & Now.Year
        Else
            btnRunApr.Text = "Run for April " & Now.Year - 1
        End If

        If Now.Month > 5 Then
            btnRunMay.Text = "Run for May " & Now.Year
        Else
            btnRunMay.Text = "Run for May " & Now.Year - 1
        End If
        If Now.Month > 6 Then
            btnRunJun.Text = "Run for June " & Now.Year
        Else
            btnRunJun.Text = "Run for June " & Now.Year - 1
        End If
        If Now.Month > 7 Then
            btnRunJul.Text = "Run for July " & Now.Year
        Else
            btnRunJul.Text = "Run for July " & Now.Year - 1
        End If
        If Now.Month > 8 Then
            btnRunAug.Text = "Run for August " & Now.Year
        Else
            btnRunAug.Text = "Run for August " & Now.Year - 1
        End If
        If Now.Month > 9 Then
            btnRunSep.Text = "Run for September " & Now.Year
        Else
            btnRunSep.Text = "Run for September " & Now.Year - 1
        End If
        If Now.Month > 10 Then
            btnRunOct.Text = "Run for October " & Now.Year
        Else
            btnRunOct.Text = "Run for October " & Now.Year - 1
        End If
        If Now.Month > 11 Then
            btnRunNov.Text = "Run for November " & Now.Year
        Else
            btnRunNov.Text = "Run for November " & Now.Year - 1
        End If
        ' No month is greater than 12, so December always shows the previous year. That fits the
        ' rule above, because the current December has not yet completed.
        If Now.Month > 12 Then
            btnRunDec.Text = "Run for December " & Now.Year
        Else
            btnRunDec.Text = "Run for December " & Now.Year - 1
        End If

        Test2ToolStripMenuItem.Visible = False

        EnableReceiptEmail = True

        ' AlcoholBI and GPPS are created here with their typed tables. ConfigureAvailableServices
        ' reads their properties, so they must exist before it runs. ResetServices does not
        ' rebuild them.
        AlcoholBI = New fv_AlcoholBI(AuditDataSet.AlcoholBIPatients)
        GPPS = New fv_GPPrescribingService(AuditDataSet.GPPS_Patients)

        NewsURL = "http://news.example/sv_news.aspx"
    End Sub

    ''' <summary>
    ''' Returns the last day of the calendar quarter containing CurrentDate. A date in May, for
    ''' example, gives 30 June of the same year. Every month 1 to 12 falls into one Case, so one
    ''' branch always returns.
    ''' </summary>
    Friend Function currQuarterEnd(ByVal CurrentDate As Date) As Date
        Select Case CurrentDate.Month
            Case 1, 2, 3
                ' The text is built day first. Turning it into the Date return value relies on the
                ' language's string-to-date conversion under the current culture.
                Return ("31/03/" & CurrentDate.Year)
            Case 4, 5, 6
                Return ("30/06/" & CurrentDate.Year)
            Case 7, 8, 9
                Return ("30/09/" & CurrentDate.Year)
            Case 10, 11, 12
                Return ("31/12/" & CurrentDate.Year)

        End Select
    End Function

    ''' <summary>
    ''' Returns the first day of the calendar quarter containing CurrentDate. A date in November,
    ''' for example, gives 1 October of the same year. The text-to-Date conversion works the same
    ''' way as in currQuarterEnd.
    ''' </summary>
    Friend Function currQuarterStart(ByVal CurrentDate As Date) As Date
        Select Case CurrentDate.Month
            Case 1, 2, 3
                Return ("01/01/" & CurrentDate.Year)
            Case 4, 5, 6
                Return ("01/04/" & CurrentDate.Year)
            Case 7, 8, 9
                Return ("01/07/" & CurrentDate.Year)
            Case 10, 11, 12
                Return ("01/10/" & CurrentDate.Year)

        End Select
    End Function

#End Region


    ''' <summary>
    ''' Sends a debug request to the service named by the selected node's display name. debugViewed
    ''' is reset first, so it starts cleared even when no Case matches.
    ''' </summary>
    Public Overrides Sub DebugPatientLocal(ByVal PatientInfo As EScroSVNew.TreeInfo)
        debugViewed = False

        Select Case PatientInfo.ServiceName
            Case "Anti-Coagulation"
                ' Anti-Coagulation is the only service here that is also given the Debug table
                ' from RcData.
                AntiCoag.DebugPatient(PatientInfo.PatientKey, RcData.Tables("Debug"))
            Case "IUCD"
                IUCD.DebugPatient(PatientInfo.PatientKey)
            Case "Minor Injury"
                MinorInjury.DebugPatient(PatientInfo.PatientKey)
            Case "Minor Surgery"
                MinorSurgery.DebugPatient(PatientInfo.PatientKey)
            ' Near-Patient Testing nodes may carry either of two names, and both go to the same
            ' debug routine.
            Case "Near-Patient Testing", "Near-Patient Testing - Initiation"
                NPTesting.DebugPatient(PatientInfo.PatientKey)
        End Select
    End Sub

    ''' <summary>
    ''' Runs only for nodes whose Tag type name ends in "TreeInfo".
    ''' </summary>
    Public Overrides Sub forceClaim(ByVal ClaimNode As System.Windows.Forms.TreeNode)
        ' patientInfo stays Nothing for nodes without a matching Tag. Such nodes fall through the
        ' If below, and nothing is shown.
        Dim patientInfo As EScroSVNew.TreeInfo = Nothing
        If Not ClaimNode.Tag Is Nothing Then
            If ClaimNode.Tag.GetType.ToString.EndsWith("TreeInfo") Then
                patientInfo = ClaimNode.Tag
            End If
        End If
        If Not patientInfo Is Nothing Then
            Dim Problems As String = ""
            ' Child nodes drawn with the fail icon become the criteria text, one per line. With
            ' none, the claim node's own text is used.
            For Each childNode As TreeNode In ClaimNode.Nodes
                If childNode.ImageIndex = TreeIcon.Fail Then
                    If Problems = "" Then
                        Problems = childNode.Text
                    Else
                        Problems &= vbCrLf & childNode.Text
                    End If
                End If
            Next
            If Problems = "" Then
                Problems = ClaimNode.Text
            End If
            ' Only Near-Patient Testing claims ask the claimant for prescribing and monitoring
            ' details. Those details are appended to the criteria text before the report is built.
            If patientInfo.ServiceName = "Near-Patient Testing" Then

                Dim optionsDialog As New NPTForceClaimOptions(patientInfo.Surname, patientInfo.Forename, patientInfo.DateOfBirth)
                ' Cancelling the dialog abandons the whole forced claim, and no report is opened.
                If optionsDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                ' A second monitoring date equal to the sentinel literal means no earlier
                ' monitoring was entered. In that case the appended text says no other date was
                ' provided instead of giving a previous date.
                If Not optionsDialog.MonitoringDate2 = #1/1/1899# Then
                    Problems &= vbCrLf & vbCrLf & "Additional information provided by claimant:" & vbCrLf & _
                       "Patient is being prescribed " & optionsDialog.DrugName & vbCrLf & _
                        optionsDialog.Prescribing & vbCrLf & _
                        "Last monitoring on " & optionsDialog.MonitoringDate.ToString("dd/MM/yyyy") & " in " & _
                        optionsDialog.MonitoringText & vbCrLf & _
                        "Previous monitoring on " & optionsDialog.MonitoringDate2.ToString("dd/MM/yyyy") & " in " & _
                        optionsDialog.MonitoringText2
                Else
                    Problems &= vbCrLf & vbCrLf & "Additional information provided by claimant:" & vbCrLf & _
                       "Patient is being prescribed " & optionsDialog.DrugName & vbCrLf & _
                        optionsDialog.Prescribing & vbCrLf & _
                        "Last monitoring on " & optionsDialog.MonitoringDate.ToString("dd/MM/yyyy") & " in " & _
                        optionsDialog.MonitoringText & vbCrLf & _
                        "No other date of monitoring provided"
                End If
            End If


            ' The forced-claim report is filled through four named parameters: the patient's CHI
            ' number, the service name, the practice name and the criteria text built above.
            Dim reportForm As New EScroSVNew.Reports
            Dim claimReport As New fv_ForcedClaim
            reportForm.CrystalReportViewer1.ReportSource = claimReport
            claimReport.ParameterFields("CHINumber").CurrentValues.AddValue(patientInfo.CHINumber)
            claimReport.ParameterFields("ServiceName").CurrentValues.AddValue(patientInfo.ServiceName)
            claimReport.ParameterFields("PracticeName").CurrentValues.AddValue(PracticeName)
            claimReport.ParameterFields("Criteria").CurrentValues.AddValue(Problems)
            reportForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Builds the same criteria text as forceClaim, including the Near-Patient Testing dialog, but
    ''' hands it to the email form instead of a printed report. Changes to the wording should be
    ''' made in both methods.
    ''' </summary>
    Public Overrides Sub EmailForceClaim(ByVal ClaimNode As System.Windows.Forms.TreeNode)
        Dim patientInfo As EScroSVNew.TreeInfo = Nothing
        If Not ClaimNode.Tag Is Nothing Then
            If ClaimNode.Tag.GetType.ToString.EndsWith("TreeInfo") Then
                patientInfo = ClaimNode.Tag
            End If
        End If
        ' Returns early, with no message, when the node carries no patient information.
        If patientInfo Is Nothing Then Exit Sub
        Dim Problems As String = ""
        For Each childNode As TreeNode In ClaimNode.Nodes
            If childNode.ImageIndex = TreeIcon.Fail Then
                If Problems = "" Then
                    Problems = childNode.Text
                Else
                    Problems &= vbCrLf & childNode.Text
                End If
            End If
        Next

        If Problems = "" Then
            Problems = ClaimNode.Text
        End If
        If patientInfo.ServiceName = "Near-Patient Testing" Then

            Dim optionsDialog As New NPTForceClaimOptions(patientInfo.Surname, patientInfo.Forename, patientInfo.DateOfBirth)
            ' As in forceClaim, Cancel stops the email, and no form is opened.
            If optionsDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If Not optionsDialog.MonitoringDate2 = #1/1/1899# Then

                Problems &= vbCrLf & vbCrLf & "Additional information provided by claimant:" & vbCrLf & _
                   "Patient is being prescribed " & optionsDialog.DrugName & vbCrLf & _
                    optionsDialog.Prescribing & vbCrLf & _
                    "Last monitoring on " & optionsDialog.MonitoringDate.ToString("dd/MM/yyyy") & " in " & _
                    optionsDialog.MonitoringText & vbCrLf & _
                    "Previous monitoring on " & optionsDialog.MonitoringDate2.ToString("dd/MM/yyyy") & " in " & _
                    optionsDialog.MonitoringText2
            Else
                Problems &= vbCrLf & vbCrLf & "Additional information provided by claimant:" & vbCrLf & _
                   "Patient is being prescribed " & optionsDialog.DrugName & vbCrLf & _
                    optionsDialog.Prescribing & vbCrLf & _
                    "Last monitoring on " & optionsDialog.MonitoringDate.ToString("dd/MM/yyyy") & " in " & _
                    optionsDialog.MonitoringText & vbCrLf & _
                    "No other date of monitoring provided"
            End If
        End If

        ' The email form receives the service name, CHI number and the collected criteria. Unlike
        ' the printed report, it is not given the practice name.
        Dim emailForm As New EScroSVNew.EmailForceClaim(patientInfo.ServiceName, patientInfo.CHINumber, Problems)
        emailForm.Show()
    End Sub

    ''' <summary>
    ''' Saves the submission without sending it. popSubmit runs first, then the detailed audit file
    ''' is written, then the claim XML.
    ''' </summary>
    Public Overrides Sub exportSubmissionFile()
        popSubmit()
        Dim AuditFile As String
        AuditFile = createXML(True)
        Dim ClaimFile As String
        ClaimFile = SubmissionXML()
        ' SubmissionXML returns "" when it fails or when no directory is set, and it shows its own
        ' message in those cases. The paths are reported only on success.
        If ClaimFile <> "" Then
            MessageBox.Show("Your submission file was saved to " & ClaimFile & vbCrLf & _
                "Your audit file was saved to " & AuditFile)
        End If
    End Sub

    ''' <summary>
    ''' Sends the monthly submission by email. It writes the same two files as exportSubmissionFile,
    ''' then builds a subject and body from the practice details and each completed service's
    ''' totals.
    ''' </summary>
    Public Overrides Sub sendSubmission()
        ' Sending needs the selected CHP to be in the registered list and a usable mail route:
        ' Outlook, the default mail client, or SMTP with both a server and a sender address set.
        If (CHPlist.IsInList(CHP) AndAlso _
            (UseOutlook OrElse UseDefaultMail OrElse _
             (UseSMTPmail AndAlso MailServer <> "" AndAlso UserEmail <> ""))) Then
            popSubmit()
            Dim AuditFile As String
            AuditFile = createXML(True)
            Dim ClaimFile As String
            ClaimFile = SubmissionXML()

            If ClaimFile <> "" Then
                ' The subject names the month of AuditEnd, so it reflects the audit period, not
                ' the day the email is sent.
                Dim Title As String = "EScro " & AuditEnd.ToString("MMMM") & " Submission from " & _
                        PracticeName & ", Practice Number: " & PracticeCode
                Dim Body As String = "EScro Monthly Submission" & vbCrLf & _
                        "Practice Name: " & PracticeName & vbCrLf & _
                        "Practice Number: " & PracticeCode & vbCrLf & _
                        localName & " " & localVersion & vbCrLf & _
                        "Server Name: " & ServerName & vbCrLf & _
                        "Reporting Database: " & ReportsDB & vbCrLf & _
                        "Datapump Version: " & DPVersion & vbCrLf & _
                        "Datapump run date: " & DPDate.Date
                ' Each service adds its summary section only if its audit completed, so a
                ' single-service run mails only that service's figures.
                If AlcoholBI.AuditComplete Then
                    Body &= vbCrLf & vbCrLf & AlcoholBI.Summary
                End If
                If AntiCoag.AuditCompleted Then
                    Body &= vbCrLf & vbCrLf & "Anti-Coagulation" & vbCrLf & vbCrLf & "Number of Anti-Coagulation claims: " & _
                        AntiCoag.Claims & vbCrLf & "Number of current fails: " & AntiCoag.Fails
                End If
                If fallsPrevention.AuditCompleted Then
                    Body &= vbCrLf & vbCrLf & "Falls Prevention" & vbCrLf & vbCrLf & "Number of patients who completed a timed up and go: " & _
                        fallsPrevention.TUAGdone & vbCrLf & _
                        "of which had an abnormal result: " & fallsPrevention.TUAGabnormal & vbCrLf & _
                        "of which had a normal result: " & fallsPrevention.TUAGnormal & vbCrLf & _
                        "Number of patients who declined a timed up and go: " & fallsPrevention.TUAGdeclined & vbCrLf & _
                        "Number of patients who did not require a timed up and go: " & fallsPrevention.TUAGnotRequired & vbCrLf & _
                        "Number of patients who received a falls assessment: " & fallsPrevention.FallsAssesment
                End If
                If GPPS.AuditComplete Then
                    Body &= vbCrLf & vbCrLf & GPPS.Summary
                End If
                If IUCD.AuditCompleted() Then
                    Body &= vbCrLf & vbCrLf & "IUCD" & vbCrLf & vbCrLf & _
                        "Number of IUCD fitting claims: " & IUCD.FittingClaims & vbCrLf & _
                        "Number of IUCD 6 week checks valid for payment: " & IUCD.Paid6WeekChecks & vbCrLf & _
                        "Number of IUCD annual checks valid for payment: " & IUCD.PaidAnnualChecks & vbCrLf & _
                        "Number of IUCD removals valid for payment: " & IUCD.PaidRemovals
                End If
                If LearnDis.AuditCompleted Then
                    Body &= vbCrLf & vbCrLf & "Learning Disabilities" & vbCrLf & vbCrLf & _
                        "Number of patients registered with learning disabilities: " & LearnDis.RegisterSize
                End If
                If MinorInjury.AuditCompleted() Then
                    Body &= vbCrLf & vbCrLf & "Minor Injury" & vbCrLf & vbCrLf & _
                        "Number of Minor Injury claims: " & MinorInjury.Claims
                End If
                If MinorSurgery.AuditCompleted Then
                    Body &= vbCrLf & vbCrLf & "Minor Surgery" & vbCrLf & vbCrLf & _
                        "Number of Incision claims: " & MinorSurgery.IncisionPasses & vbCrLf & _
                        "Number of Excision claims: " & MinorSurgery.ExcisionPasses & vbCrLf & _
                        "Number of Injection claims: " & MinorSurgery.InjectionPasses & vbCrLf & _
                        "Number of ring pessary insertions: " & MinorSurgery.RingPasses & vbCrLf & vbCrLf & _
                        "Contraceptive" & vbCrLf & vbCrLf & _
                        "Number of Contraceptive Insertion claims: " & MinorSurgery.ImplanonInsertionPasses & vbCrLf & _
                        "Number of Contraceptive Removal claims: " & MinorSurgery.ImplanonRemovalPasses
                End If
                If NPTesting.AuditCompleted Then
                    Body &= vbCrLf & vbCrLf & "Near-patient Testing" & vbCrLf & vbCrLf & "Number of Immunosuppressant claims: " & _
                        NPTesting.ImmClaims & vbCrLf & "Number of Atypical Antipsychotic claims: " & NPTesting.AAClaims
                End If
                ' The AlcoholBI data block goes after a marker line at the very end of the body.
                ' It is placed there so it follows every service summary.
                If AlcoholBI.AuditComplete Then
                    Body &= vbCrLf & vbCrLf & "=====DATA=====" & vbCrLf & vbCrLf & _
                        PracticeCode & vbCrLf & vbCrLf & AlcoholBI.SummaryData
                End If
                ' Attached alongside the claim and audit files as a third attachment.
                Dim auditCSV As String = fv_bi_activity.RunBIaudit()
                Dim CHPEmail As String = CHPlist.getEmail(CHP)

                ' The success message, the optional end-of-year launch and the priority add-ons
                ' run only when sendEmail reports success. On failure the form is simply brought
                ' back to the front.
                If sendEmail(CHPEmail, Title, Body, ClaimFile, AuditFile, auditCSV) Then
                    Me.BringToFront()
                    If LaunchEOY Then
                        Dim NewEOY As New EScroSVNew.EOYDownloader(localName)
                        ' The end-of-year tool is launched only when the downloader reports it is
                        ' available; otherwise the plain success message is shown.
                        If NewEOY.Available = True Then
                            MessageBox.Show("Your submission was successfully sent, a copy of your submission file can be found at " & ClaimFile & vbCrLf & vbCrLf & _
                                "A detailed report of your submission was also saved to " & AuditFile & vbCrLf & vbCrLf & _
                                "The end of year tool will launch when you click OK.")
                            NewEOY.RunEOY(False)
                        Else
                            MessageBox.Show("Your submission was successfully sent, a copy of your submission file can be found at " & ClaimFile & vbCrLf & vbCrLf & _
                                "A detailed report of your submission was also saved to " & AuditFile)
                        End If
                    Else
                        MessageBox.Show("Your submission was successfully sent, a copy of your submission file can be found at " & ClaimFile & vbCrLf & vbCrLf & _
                                "A detailed report of your submission was also saved to " & AuditFile)
                    End If
                    If submissionAudit Then
                        ' Runs only when submissionAudit is set, and only after a successful send.
                        Dim addon As New EScroSVNew.Addons(True)
                        addon.runPriorityAddons()
                    End If
                Else
                    Me.BringToFront()
                End If

            End If

        Else
            MessageBox.Show("You must complete email settings and select your CHP before you can make your submission.", _
                            "Please complete settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Counts the claim rows in RcData.Submit by service type and writes the counts to a new XML
    ''' file in SubmissionDir. It returns the file's full path, or "" if no directory is set or
    ''' writing fails.
    ''' </summary>
    Public Function SubmissionXML() As String
        Dim SubmissionFile As String = ""

        Dim FittingCount As Integer = 0
        Dim AnnualCheckCount As Integer = 0
        Dim SixWeekCount As Integer = 0
        Dim MinorInjuryCount As Integer = 0
        Dim IUCDRemovalCount As Integer = 0
        Dim ImplanonInsertionCount As Integer = 0
        Dim ImplanonRemovalCount As Integer = 0
        Dim InjectionCount As Integer = 0
        Dim IncisionCount As Integer = 0
        Dim ExcisionCount As Integer = 0
        Dim RingPessaryCount As Integer = 0
        Dim AntiCoagCount As Integer = 0
        Dim GPPSCount As Integer = 0
        Dim NPTestingCount As Integer = 0
        Dim NPTestingAACount As Integer = 0
        Dim NPTestingImmCount As Integer = 0

        ' Each row of RcData.Submit is classified by the prefix and wording of its Service text,
        ' so the counts depend on the exact wording the services put in that column.
        For Each Rw As DataRow In RcData.Submit.Rows
            Dim Service As String = Rw("Service")
            Dim Amount As Double = Rw("TotalAmount")
            ' For IUCD rows, the words are tested in a fixed order: Annual Check, then Removal,
            ' then 6 Week Check. Any other IUCD row counts as a fitting. For example, "IUCD 6 Week
            ' Check" becomes a six-week check, while "IUCD Fitting" falls through to FittingCount.
            If Service.StartsWith("IUCD") Then
                If Service.Contains("Annual Check") Then
                    AnnualCheckCount += 1
                ElseIf Service.Contains("Removal") Then
                    IUCDRemovalCount += 1
                ElseIf Service.Contains("6 Week Check") Then
                    SixWeekCount += 1
                Else
                    FittingCount += 1
                End If
            End If
            ' Any Contraceptive row without "Insertion" in its text is counted as a removal.
            If Service.StartsWith("Contraceptive") Then
                If Service.Contains("Insertion") Then
                    ImplanonInsertionCount += 1
                Else
                    ImplanonRemovalCount += 1
                End If
            End If
            If Service.StartsWith("Minor Injury") Then
                MinorInjuryCount += 1
            End If
            ' A Minor Surgery row matching none of the four words is not counted anywhere.
            ' Incision is tested first, so a row containing both Incision and Excision counts as
            ' an incision.
            If Service.StartsWith("Minor Surgery") Then
                If Service.Contains("Incision") Then
                    IncisionCount += 1
                ElseIf Service.Contains("Excision") Then
                    ExcisionCount += 1
                ElseIf Service.Contains("Ring Pessary") Then
                    RingPessaryCount += 1
                ElseIf Service.Contains("Injection") Then
                    InjectionCount += 1
                End If
            End If
            ' Near Patient rows containing neither "AA" nor "Imm" are counted only in the overall
            ' total, not in either of the two claim counts written to the file.
            If Service.StartsWith("Near Patient") Then
                NPTestingCount += 1
                If Service.Contains("AA") Then
                    NPTestingAACount += 1
                ElseIf Service.Contains("Imm") Then
                    NPTestingImmCount += 1
                End If
            End If
            If Service.StartsWith("GP Prescribing Service") Then
                GPPSCount += 1
            End If
            If Service.StartsWith("Anti-Coag") Then
                AntiCoagCount += 1
            End If
        Next

        ' The base name is the practice code plus the audit end month in "MMM-yy" form, so
        ' repeated submissions for one month share a base name.
        Dim newFileName As String = PracticeCode & "_Submission_" & AuditEnd.ToString("MMM-yy")

        ' Without a directory nothing is written. The empty return tells exportSubmissionFile and
        ' sendSubmission to skip their success handling.
        If SubmissionDir = "" Then
            MessageBox.Show("You must set your submission directory before you can make a submission")
            SubmissionXML = ""
            Exit Function
        End If

        Dim submitDIR As String = SubmissionDir
        ' TrimEnd removes every trailing backslash, so the "\" joins below never produce a doubled
        ' separator.
        If submitDIR.EndsWith("\") Then
            submitDIR = submitDIR.TrimEnd("\")
        End If
        SubmissionFile = ""

        Try
            ' Directory creation errors are ignored here. If the directory is still missing,
            ' opening the FileStream below throws, and that error is shown and returns "".
            If Not IO.Directory.Exists(submitDIR) Then IO.Directory.CreateDirectory(submitDIR)
        Catch ex As Exception
        End Try

        ' Existing files are never overwritten. If the base name and "_1" already exist, the loop
        ' tries "_1", then "_2", and uses "_2", the first free suffix.
        If Not IO.File.Exists(submitDIR & "\" & newFileName & ".xml") Then
            SubmissionFile = newFileName & ".xml"
        Else
            Dim i As Integer = 1
            Do While SubmissionFile = ""
                If Not IO.File.Exists(submitDIR & "\" & newFileName & "_" & i & ".xml") Then
                    SubmissionFile = newFileName & "_" & i & ".xml"
                End If
                i += 1
            Loop
        End If

        If SubmissionFile <> "" Then
            Dim fs As IO.FileStream = Nothing
            Try
                fs = New IO.FileStream(submitDIR & "\" & SubmissionFile, IO.FileMode.Create)
                ' The file is written in Unicode (UTF-16) with four-space indentation. Elements
                ' appear in the fixed order below under a single root element.
                Dim textWriter As New Xml.XmlTextWriter(fs, System.Text.Encoding.Unicode)

                ' writes to xml file
                textWriter.Formatting = Xml.Formatting.Indented
                textWriter.Indentation = 4

                textWriter.WriteProcessingInstruction("xml", "version='1.0'")
                textWriter.WriteStartElement("root")

                textWriter.WriteStartElement("PracticeCode")
                textWriter.WriteString(PracticeCode)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Audit_Start")
                textWriter.WriteString(AuditStart.ToString("yyyy-MM-dd"))
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Audit_End")
                textWriter.WriteString(AuditEnd.ToString("yyyy-MM-dd"))
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Receipt_Email")
                ' With SMTP mail and no receipt address set, the sender's own address goes into
                ' Receipt_Email. With any other mail route, ReceiptEmail is written even if it is
                ' empty.
                If UseSMTPmail Then
                    If ReceiptEmail = "" Then
                        textWriter.WriteString(UserEmail)
                    Else
                        textWriter.WriteString(ReceiptEmail)
                    End If
                Else
                    textWriter.WriteString(ReceiptEmail)
                End If
                textWriter.WriteEndElement()

                ' The integer counts are converted to text implicitly when written. Each element
                ' holds one count from the loop above.
                textWriter.WriteStartElement("Near-Patient_Imm_Claims")
                textWriter.WriteString(NPTestingImmCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Near-Patient_AA_Claims")
                textWriter.WriteString(NPTestingAACount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Minor_Injury")
                textWriter.WriteString(MinorInjuryCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Minor_Surgery_Incisions")
                textWriter.WriteString(IncisionCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Minor_Surgery_Excisions")
                textWriter.WriteString(ExcisionCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Minor_Surgery_Injections")
                textWriter.WriteString(InjectionCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Minor_Surgery_Ring_Pessary")
                textWriter.WriteString(RingPessaryCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Implanon_Insertion")
                textWriter.WriteString(ImplanonInsertionCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("Implanon_Removal")
                textWriter.WriteString(ImplanonRemovalCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("IUCD_Fittings")
                textWriter.WriteString(FittingCount)
                textWriter.WriteEndElement()

                ' IUCD_Checks holds the annual-check count. Six-week checks have their own element
                ' further down.
                textWriter.WriteStartElement("IUCD_Checks")
                textWriter.WriteString(AnnualCheckCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("IUCD_Removals")
                textWriter.WriteString(IUCDRemovalCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("IUCD_6_Week_Checks")
                textWriter.WriteString(SixWeekCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("GPPS_Claims")
                textWriter.WriteString(GPPSCount)
                textWriter.WriteEndElement()

                textWriter.WriteStartElement("AntiCoag_Claims")
                textWriter.WriteString(AntiCoagCount)
                textWriter.WriteEndElement()

                textWriter.WriteEndElement()

                textWriter.Close()

                ' The full path is set as the result only after the writer has closed. Any
                ' exception above instead shows its message and returns "".
                SubmissionXML = submitDIR & "\" & SubmissionFile
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                SubmissionXML = ""
            Finally
                ' Closes the stream even if writing failed partway, so the file handle is not left
                ' open.
                If fs IsNot Nothing Then fs.Close()
            End Try
        Else
            SubmissionXML = ""
        End If
    End Function

    ''' <summary>
    ''' The service objects are touched only once a run has started. Each one receives the opposite
    ''' of the menu's current Checked state, and then the base handler runs.
    ''' </summary>
    Public Overrides Sub ShowErrorsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If runStarted Then
            If ShowErrors.Checked Then
                AntiCoag.ToggleErrors(False)
                fallsPrevention.ToggleErrors(False)
                IUCD.ToggleErrors(False)
                LearnDis.ToggleErrors(False)
                MinorInjury.ToggleErrors(False)
                MinorSurgery.ToggleErrors(False)
                NPTesting.ToggleErrors(False)
            Else
                AntiCoag.ToggleErrors(True)
                fallsPrevention.ToggleErrors(True)
                IUCD.ToggleErrors(True)
                LearnDis.ToggleErrors(True)
                MinorInjury.ToggleErrors(True)
                MinorSurgery.ToggleErrors(True)
                NPTesting.ToggleErrors(True)
            End If
        End If

        MyBase.ShowErrorsToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens the forced-claim report with all four parameters empty, giving a blank form to fill in
    ''' by hand. The first parameter is looked up as "CHInumber".
    ''' </summary>
    Public Overrides Sub menuPrintBlankClaim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim reportForm As New EScroSVNew.Reports
        Dim claimReport As New fv_ForcedClaim
        reportForm.CrystalReportViewer1.ReportSource = claimReport
        claimReport.ParameterFields("CHInumber").CurrentValues.AddValue("")
        claimReport.ParameterFields("ServiceName").CurrentValues.AddValue("")
        claimReport.ParameterFields("PracticeName").CurrentValues.AddValue("")
        claimReport.ParameterFields("Criteria").CurrentValues.AddValue("")
        reportForm.Show()
    End Sub

    ''' <summary>
    ''' Replaces the seven service objects with new instances on every call, discarding their
    ''' results. This differs from initServices, which only creates missing ones. AlcoholBI and GPPS
    ''' are left as the constructor built them.
    ''' </summary>
    Public Overrides Sub ResetServices()
        AntiCoag = New fv_AntiCoagulation(RcData, AuditDataSet.Tables("AntiCoagPatients"), Me.treeImageList, ShowErrors)
        fallsPrevention = New fv_FallsPrevention(RcData, AuditDataSet.Tables("FallsPrevention"), treeImageList, ShowErrors)
        IUCD = New fv_IUCD(RcData, AuditDataSet.Tables("IUCDPatients"), treeImageList, ShowErrors)
        LearnDis = New fv_LearningDisabilities(RcData, AuditDataSet.Tables("LDpatients"), treeImageList, ShowErrors)
        MinorInjury = New fv_MinorInjury(RcData, AuditDataSet.Tables("MinorInjuryPatients"), treeImageList, ShowErrors)
        MinorSurgery = New fv_MinorSurgery(RcData, AuditDataSet.Tables("MinorSurgeryPatients"), treeImageList, ShowErrors)
        NPTesting = New fv_NearPatientTesting(RcData, AuditDataSet.Tables("NPTestingPatients"), AuditDataSet.Tables("NPresults"), treeImageList, ShowErrors)
    End Sub

End Class
