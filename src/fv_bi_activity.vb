''' <summary>
''' Writes the alcohol brief-intervention activity of the run as a CSV file in the submission
''' folder, for the submission e-mail. One line per patient listed in the Alcohol BI tab (included
''' and enabled rows): the dates and flags fv_AlcoholBI set, sex and age band at the Sign 74 date.
''' No names or CHI numbers are written. Returns the file's path, or "" when Alcohol BI was not
''' audited or no submission folder is set.
''' </summary>
Module fv_bi_activity

    Public Function RunBIaudit() As String
        Dim main As FVMain = Application.OpenForms.OfType(Of FVMain)().FirstOrDefault
        If main Is Nothing OrElse Not main.AlcoholBI.AuditComplete OrElse main.SubmissionDir = "" Then Return ""

        Dim columns() As String = {"StartDate", "Sex", "AgeBand", "Screened", "ScreeningDeclined", "BIOffered", "BIOfferedDate", "BIDeclined", _
            "BriefInterventionProvided", "BriefInterventionDate", "FollowUpProvided", "FollowUpRecommendedDate", "FollowUpExpired"}
        Dim csv As New Text.StringBuilder(String.Join(",", columns) & vbCrLf)
        For Each patient As AuditData.AlcoholBIPatientsRow In main.AuditDataSet.AlcoholBIPatients.Select("Included = True AND Enabled = True", "StartDate")
            Dim fields As New List(Of String)
            For Each column As String In columns
                If column = "AgeBand" Then
                    fields.Add(AgeBand(EScroSVNew.SVToolMain.GetAge(patient.DateOfBirth, patient.StartDate)))
                ElseIf IsDBNull(patient(column)) Then
                    fields.Add("")
                ElseIf TypeOf patient(column) Is Date Then
                    fields.Add(CDate(patient(column)).ToString("yyyy-MM-dd"))
                Else
                    fields.Add(patient(column).ToString)
                End If
            Next
            csv.AppendLine(String.Join(",", fields.ToArray))
        Next

        Dim path As String = IO.Path.Combine(main.SubmissionDir.TrimEnd("\"c), EScroSVNew.SVToolMain.PracticeCode & "_BI_Activity_" & EScroSVNew.SVToolMain.AuditEnd.ToString("MMM-yy") & ".csv")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        IO.File.WriteAllText(path, csv.ToString)
        Return path
    End Function

    ''' <summary>
    ''' The age bands of fv_AlcoholBI's counts.
    ''' </summary>
    Private Function AgeBand(ByVal age As Integer) As String
        Select Case age
            Case Is <= 15
                Return "15 and under"
            Case Is <= 24
                Return "16-24"
            Case Is <= 44
                Return "25-44"
            Case Is <= 64
                Return "45-64"
            Case Else
                Return "65 and over"
        End Select
    End Function

End Module
