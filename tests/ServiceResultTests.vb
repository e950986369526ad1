''' <summary>
''' Each service's audit of the sample practice, read from its tab after a month run, and the rules
''' the audits rest on.
''' </summary>
Public Class ServiceResultTests

    ''' <summary>
    ''' Each row gives a service tab and two lines expected in its output summary after a run of
    ''' month 11.
    ''' </summary>
    <Theory>
    <InlineData("Falls Prevention", "Number of patients who completed TUAG: 1", "Number of patients who received a falls assessment: 1")>
    <InlineData("IUCD", "Fittings which have met the payment criteria: 1", "Fittings which did NOT meet the payment criteria: 1")>
    <InlineData("Minor Injury", "Number of minor injuries recorded this period: 2", "Number of minor injuries which are missing a diagnosis: 1")>
    <InlineData("Minor Surgery", "Incidents which meet the payment criteria: 1", "Incidents which are eligible but do NOT meet the payment criteria: 1")>
    <InlineData("Near-Patient Testing", "Number of claims: 1", "Number of fails: 1")>
    <InlineData("GP Prescribing Service", "Number of patients who qualify for payment: 1", "Number of patients who do not qualify for payment: 1")>
    <InlineData("Anti-Coagulation", "Patients who meet all the criteria (claims): 1", "Patients who do not meet all the criteria: 1")>
    <InlineData("Learning Disabilities", "Number of patients on the register: 3", "Moderate: 1")>
    <InlineData("Alcohol BI", "Number screened positive: 2", "Number followed-up: 1")>
    Public Sub MonthRunSummarisesEachServicesPatients(ByVal service As String, ByVal first As String, ByVal second As String)
        Using d As New AppDriver
            d.RunMonth(11)
            Dim summary As String = AppDriver.Output(d.Tab(service))
            Assert.Contains(first, summary)
            Assert.Contains(second, summary)
        End Using
    End Sub

    <Fact>
    Public Sub AlcoholBIGroupsPatientsByStage()
        Using d As New AppDriver
            d.RunMonth(11)
            ' A patient's stage is read from the text of the parent node that groups it in the
            ' tree.
            Dim stage As Func(Of String, String) = Function(surname) AppDriver.Node(d.Tab("Alcohol BI"), surname).Parent.Text
            Assert.Equal("Brief Intervention Provided and Awaiting Follow-Up", stage("Paterson"))
            Assert.Equal("No Screening", stage("Quinn"))
            Assert.Equal("Follow-Up Provided", stage("Reid"))
        End Using
    End Sub

    <Fact>
    Public Sub LearningDisabilityRegisterListsEachPatientOnce()
        Using d As New AppDriver
            d.RunMonth(11)
            Dim register As TreeNode = AppDriver.Tree(d.Tab("Learning Disabilities")).Nodes(0)
            ' The first root holds the register; the surname is the text before the first comma,
            ' and Assert.Equal also checks the order, so any duplicate or reordering fails.
            Assert.Equal({"Anderson", "Baxter", "Cunningham"}, register.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text.Split(","c)(0)).ToArray)
            ' The second patient's child nodes must include the severity line.
            Assert.Contains(AppDriver.Nodes(register.Nodes(1).Nodes), Function(n) n.Text.StartsWith("Severity: Severe"))
        End Using
    End Sub

    <Fact>
    Public Sub GPPrescribingWindowsFollowTheQuarterOfTheRun()
        Using d As New AppDriver
            d.RunMonth(11)
            ' The quarter label covers October to December of the audit year, each month formatted
            ' as short month and two-digit year, because month 11 falls in that quarter.
            Dim quarter As String = New Date(EScroSVNew.SVToolMain.AuditEnd.Year, 10, 1).ToString("MMM yy") & " - " &
                                    New Date(EScroSVNew.SVToolMain.AuditEnd.Year, 12, 1).ToString("MMM yy")
            Assert.Contains("Payment currently available for " & quarter, AppDriver.Output(d.Tab("GP Prescribing Service")))
            ' The patient under the Failed group must also show a failed SMR node with the fail
            ' icon.
            Dim failed As TreeNode = AppDriver.Node(d.Tab("GP Prescribing Service"), "Failed")
            Assert.Contains(failed.Nodes.Cast(Of TreeNode), Function(n) n.Text.Contains("Thomson"))
            Dim smr As TreeNode = AppDriver.Nodes(AppDriver.Node(d.Tab("GP Prescribing Service"), "Thomson").Nodes).First(Function(n) n.Text.Contains("SMR"))
            Assert.Equal(CInt(EScroSVNew.SVToolMain.TreeIcon.Fail), smr.ImageIndex)
        End Using
    End Sub

    <Fact>
    Public Sub GPPrescribingLeavesOutEntriesDatedAfterTheAuditEnd()
        Using d As New AppDriver
            ' The sample practice data is changed before the run: ReportsDB is set first so that
            ' RunMonth audits the altered copy.
            d.Main.ReportsDB = d.Practice(AppDriver.SamplePractice,
                Sub(data)
                    Dim codes As DataTable = data.Tables("ReadCodes")
                    ' The existing attendance row serves as a template; copying ItemArray carries
                    ' every other column over, then only the patient, code and date are changed.
                    Dim attended As DataRow = codes.Select("PatientKey = 'P701' AND ReadCode = '9No5.'").Single
                    ' The added entries are dated thirty days after the attendance, so the run
                    ' must leave them out and the counts stay as if they had not been added.
                    Dim later As Date = CDate(attended("StartDate")).AddDays(30)
                    For Each entry As String() In {({"P701", "9HC3."}), ({"P701", "9k50."}), ({"P702", "9G2.."})}
                        Dim row As DataRow = codes.NewRow
                        row.ItemArray = attended.ItemArray
                        row("PatientKey") = entry(0)
                        row("ReadCode") = entry(1)
                        row("StartDate") = later
                        codes.Rows.Add(row)
                    Next
                    ' The second patient's only script is moved to the same later date, so that
                    ' criterion fails for that patient.
                    data.Tables("Scripts").Select("PatientKey = 'P702'").Single()("DateIssued") = later
                End Sub)
            d.RunMonth(11)
            Dim summary As String = AppDriver.Output(d.Tab("GP Prescribing Service"))
            ' The expected counts show the later-dated code and script were ignored: nobody
            ' completes the service, and one patient fails SMR and prescribing.
            Assert.Contains("Number of patients who completed the enhanced service this quarter: 0", summary)
            Assert.Contains("SMR: 1 passed, 1 failed", summary)
            Assert.Contains("Management Plan: 2 passed, 0 failed", summary)
            Assert.Contains("Subs. Medication Prescribing: 1 passed, 1 failed", summary)
        End Using
    End Sub

    <Fact>
    Public Sub NearPatientTestingExclusionCountsOnlyInsideEachDrugsScriptWindow()
        Using d As New AppDriver
            d.Main.ReportsDB = d.Practice(AppDriver.SamplePractice,
                Sub(data)
                    Dim codes As DataTable = data.Tables("ReadCodes")
                    ' The start row for this patient is copied twice to build entries around its
                    ' date.
                    Dim started As DataRow = codes.Select("PatientKey = 'P501' AND ReadCode = '66P5.'").Single
                    Dim older As DataRow = codes.NewRow
                    older.ItemArray = started.ItemArray
                    ' The first copy is ten days earlier and names the drug in its Value column.
                    older("StartDate") = CDate(started("StartDate")).AddDays(-10)
                    older("Value") = "Azathioprine"
                    codes.Rows.Add(older)
                    Dim elsewhere As DataRow = codes.NewRow
                    elsewhere.ItemArray = started.ItemArray
                    ' The second copy uses another code and is dated a year later.
                    elsewhere("ReadCode") = "9bG5."
                    elsewhere("StartDate") = CDate(started("StartDate")).AddYears(1)
                    codes.Rows.Add(elsewhere)
                    ' The patient's only script is deleted, so the drug has no script window of
                    ' its own.
                    data.Tables("Scripts").Select("PatientKey = 'P501'").Single.Delete()
                End Sub)
            d.RunMonth(11)
            Dim murray As TreeNode = AppDriver.Node(d.Tab("Near-Patient Testing"), "Murray")
            ' Exactly one node with this text must appear under the patient, so the extra entries
            ' added above must not be counted a second time.
            Assert.Single(AppDriver.Nodes(murray.Nodes), Function(n) n.Text = "Prescription issued elsewhere")
        End Using
    End Sub

    <Fact>
    Public Sub MinorInjuryPassFailViewShowsDespiteABrokenRow()
        Using d As New AppDriver
            d.RunMonth(11)
            Dim roots = AppDriver.Tree(d.Tab("Minor Injury")).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToList
            ' The roots must be exactly the Passed and Failed groups with their counts, one
            ' patient in each, in that order.
            Assert.Equal({"Passed (1)", "Failed (1)"}, roots.ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub AntiCoagulationClaimReachesTheExportAndTheEmail()
        Using d As New AppDriver
            d.RunMonth(11)
            ' The Export table must hold one row whose Service starts with the anti-coagulation
            ' prefix; the asterisk is the LIKE wildcard.
            Dim claim As DataRow = d.Main.RcData.Tables("Export").Select("Service LIKE 'Anti-Coag*'").Single
            Assert.Equal("Wallace", claim("Surname"))
            d.ClickMenu("File", "Send submission")
            ' With no SMTP settings, sending leaves exactly one .eml file in the submission
            ' folder, and its text is checked.
            Dim mail As String = IO.File.ReadAllText(IO.Directory.GetFiles(d.SubmissionFolder, "*.eml").Single)
            Assert.Contains("Number of Anti-Coagulation claims: 1", mail)
            Assert.Contains("Number of current fails: 1", mail)
        End Using
    End Sub

End Class
