''' <summary>
''' Saving and sending the monthly submission, and how the submission file counts claims.
''' </summary>
Public Class SubmissionTests

    Private Shared Function Count(ByVal file As String, ByVal element As String) As Integer
        ' The root's child element holds a count as text; Element returns Nothing for a missing
        ' name, so a missing element throws rather than reading as zero.
        Return CInt(XDocument.Load(file).Root.Element(element).Value)
    End Function

    <Fact>
    Public Sub SaveSubmissionCountsTheExportedClaimsAndNeverOverwrites()
        Using d As New AppDriver
            d.RunMonth(11)
            d.ClickMenu("File", "Save submission")
            d.ClickMenu("File", "Save submission")
            ' The file name is the practice code, the word Submission and the audit end month
            ' formatted as short month and year with a hyphen.
            Dim name As String = "12345_Submission_" & EScroSVNew.SVToolMain.AuditEnd.ToString("MMM-yy")
            Dim first As String = IO.Path.Combine(d.SubmissionFolder, name & ".xml")
            Assert.True(IO.File.Exists(IO.Path.Combine(d.SubmissionFolder, name & "_1.xml")))
            Assert.Equal(1, Count(first, "IUCD_Fittings"))
            Assert.Equal(1, Count(first, "IUCD_Checks"))
            Assert.Equal(1, Count(first, "Minor_Injury"))
            Assert.Equal(1, Count(first, "Minor_Surgery_Excisions"))
            Assert.Equal(1, Count(first, "Near-Patient_Imm_Claims"))
            Assert.Equal(1, Count(first, "GPPS_Claims"))
            Assert.Equal(1, Count(first, "AntiCoag_Claims"))
            ' The message names the first file's full path, not the suffixed one.
            Assert.Contains(d.Messages, Function(m) m.StartsWith("Your submission file was saved to " & d.SubmissionFolder & "\" & name & ".xml"))
        End Using
    End Sub

    <Fact>
    Public Sub SubmissionFileClassifiesEachClaimByItsServiceText()
        Using d As New AppDriver
            d.RunMonth(11)
            ' Submit is cleared and refilled with one row per service text, each with the value 1,
            ' so each element's count shows how that text was classified.
            d.Main.RcData.Submit.Clear()
            For Each service As String In {"IUCD Removal", "IUCD 6 Week Check", "IUCD Fitted", "Contraceptive Insertion", "Contraceptive Removal",
                                           "Minor Surgery: Ring Pessary", "Minor Surgery: Injection", "Near Patient:  AA - Olanzapine",
                                           "Near Patient:  Imm - Methotrexate", "Anti-Coagulation"}
                d.Main.RcData.Submit.Rows.Add(service, 1.0)
            Next
            ' SubmissionXML returns the path of the file it writes, which Count then loads.
            Dim file As String = d.Main.SubmissionXML()
            For Each element As String In {"IUCD_Removals", "IUCD_6_Week_Checks", "IUCD_Fittings", "Implanon_Insertion", "Implanon_Removal",
                                           "Minor_Surgery_Ring_Pessary", "Minor_Surgery_Injections", "Near-Patient_AA_Claims",
                                           "Near-Patient_Imm_Claims", "AntiCoag_Claims"}
                Assert.Equal(1, Count(file, element))
            Next
            ' The 6-week-check text counts only under IUCD_6_Week_Checks, so IUCD_Checks stays at
            ' zero here.
            Assert.Equal(0, Count(file, "IUCD_Checks"))
        End Using
    End Sub

    <Fact>
    Public Sub SendSubmissionMailsTheCHPWithTheFilesAttached()
        Using sink As New MailSink, d As New AppDriver(New Dictionary(Of String, String) From {
                {"MailRoute", "SMTP"}, {"MailServer", sink.Server}, {"UserEmail", "practice@riverside.example"}})
            d.RunMonth(11)
            d.ClickMenu("File", "Send submission")
            Dim mail As String = sink.Messages.Single
            Assert.Contains("To: test.claims@health.example", mail)
            ' The subject is built from the audit month's name, the practice name and the practice
            ' number.
            Assert.Contains("Subject: EScro November Submission from Riverside Medical Practice, Practice Number: 12345", mail)
            Assert.Contains("Number of IUCD fitting claims: 1", mail)
            Assert.Contains("GP Prescribing Service summary for quarter", mail)
            Assert.Contains("Number of patients registered with learning disabilities: 3", mail)
            Assert.Contains("=====DATA=====", mail)
            Dim month As String = EScroSVNew.SVToolMain.AuditEnd.ToString("MMM-yy")
            ' Each attachment is found by the name= parameter in its MIME header; the file names
            ' reuse the practice code and the audit month.
            For Each attached As String In {"12345_Submission_" & month & ".xml", "12345_Audit_" & month & ".xml", "12345_BI_Activity_" & month & ".csv"}
                Assert.Contains("name=" & attached, mail)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SendingAMarchSubmissionLaunchesTheEndOfYearTool()
        ' A fresh temporary folder named with a GUID keeps parallel or repeated runs apart.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath, "drarolio-eoy-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim tool As String = IO.Path.Combine(folder, "eoy.sh")
        IO.File.WriteAllText(tool, "#!/bin/sh" & vbLf & "touch " & folder & "/ran" & vbLf)
        ' The script is made executable and WaitForExit makes sure the mode change is finished
        ' before the tool is needed.
        Process.Start("chmod", "+x " & tool).WaitForExit()
        Using d As New AppDriver(New Dictionary(Of String, String) From {{"EOYProgram", tool}})
            ' A March run ends the financial year, so sending should launch the configured tool.
            d.RunMonth(3)
            d.ClickMenu("File", "Send submission")
            Assert.EndsWith("The end of year tool will launch when you click OK.", d.Messages.Last)
            ' The launched process gets two seconds to create its marker file before the check.
            AppDriver.Pump(2)
            Assert.True(IO.File.Exists(IO.Path.Combine(folder, "ran")))
        End Using
        ' The folder is removed only after the application has been disposed.
        IO.Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub SendWithoutACHPAsksForTheSettingsAndSendsNothing()
        Using sink As New MailSink, d As New AppDriver(New Dictionary(Of String, String) From {
                {"CHP", Nothing}, {"MailRoute", "SMTP"}, {"MailServer", sink.Server}, {"UserEmail", "practice@riverside.example"}})
            d.RunMonth(11)
            d.ClickMenu("File", "Send submission")
            Assert.Contains(d.Messages, Function(m) m.StartsWith("You must complete email settings and select your CHP"))
            Assert.Empty(sink.Messages)
            ' Refusing happens before anything is saved, so the submission folder is not even
            ' created.
            Assert.False(IO.Directory.Exists(d.SubmissionFolder))
        End Using
    End Sub

    <Fact>
    Public Sub SaveWithoutASubmissionFolderAsksForIt()
        ' With no submission directory configured, saving must stop and ask for one.
        Using d As New AppDriver(New Dictionary(Of String, String) From {{"SubmissionDir", Nothing}})
            d.RunMonth(11)
            d.ClickMenu("File", "Save submission")
            Assert.Contains("You must set your submission directory before you can make a submission", d.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ActivityFileListsTheAlcoholBIRowsWithoutNamesAndIsLeftOutWhenNotAudited()
        ' With the Alcohol BI service switched off, RunBIaudit returns an empty string instead of
        ' a file path.
        Using d As New AppDriver(New Dictionary(Of String, String) From {{"Service:Alcohol BI", "False"}})
            d.RunMonth(11)
            Assert.Equal("", fv_bi_activity.RunBIaudit())
        End Using
        Using d As New AppDriver
            d.RunMonth(11)
            ' With the service on, RunBIaudit returns the path of a CSV holding a header and three
            ' rows.
            Dim lines() As String = IO.File.ReadAllLines(fv_bi_activity.RunBIaudit())
            Assert.Equal(4, lines.Length)
            Assert.StartsWith("StartDate,Sex,AgeBand,Screened", lines(0))
            ' One row must start with the second day of the audit month, then sex, age band and
            ' screened flag.
            Assert.Contains(lines, Function(l) l.StartsWith(EScroSVNew.SVToolMain.AuditEnd.ToString("yyyy-MM-") & "02,M,25-44,True"))
            ' Neither the sample patient's surname nor the CHI number may appear in any line.
            Assert.DoesNotContain(lines, Function(l) l.Contains("Paterson") Or l.Contains("0505850171"))
        End Using
    End Sub

End Class
