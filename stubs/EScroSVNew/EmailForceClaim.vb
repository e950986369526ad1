' Part of the stand-in for the EScroSVNew framework library (not available here): the window that
' e-mails a forced claim to the chosen CHP's claims address, by the mail route in settings.
Public Class EmailForceClaim
    Inherits Form

    Private serviceBox As New TextBox
    Private chiBox As New TextBox
    Private criteriaBox As New TextBox
    Private chpBox As New ComboBox
    Private WithEvents sendButton As New Button
    Private WithEvents closeButton As New Button

    Public Sub New(ByVal serviceName As String, ByVal chiNumber As String, ByVal criteria As String)
        Text = "E-mail forced claim"
        Size = New Size(520, 420)
        serviceBox.Text = serviceName
        chiBox.Text = chiNumber
        criteriaBox.Text = criteria
        criteriaBox.Multiline = True
        criteriaBox.ScrollBars = ScrollBars.Vertical
        serviceBox.ReadOnly = True
        chiBox.ReadOnly = True
        chpBox.DropDownStyle = ComboBoxStyle.DropDownList
        chpBox.Items.AddRange(SVToolMain.MainWindow.CHPlist.Names)
        chpBox.SelectedItem = SVToolMain.MainWindow.CHP
        sendButton.Text = "Send"
        closeButton.Text = "Cancel"
        Dim fields As Control() = {New Label With {.Text = "Service"}, serviceBox, New Label With {.Text = "CHI number"}, chiBox, _
            New Label With {.Text = "CHP"}, chpBox, New Label With {.Text = "Criteria"}, criteriaBox}
        For i As Integer = 0 To fields.Length - 1 Step 2
            fields(i).SetBounds(10, 14 + i * 16, 90, 20)
            fields(i + 1).SetBounds(105, 10 + i * 16, 390, 22)
        Next
        criteriaBox.Height = 220
        sendButton.SetBounds(330, 350, 75, 25)
        closeButton.SetBounds(415, 350, 75, 25)
        Controls.AddRange(fields)
        Controls.AddRange(New Control() {sendButton, closeButton})
        AcceptButton = sendButton
        Me.CancelButton = closeButton
    End Sub

    Private Sub sendButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sendButton.Click
        Dim main As SVToolMain = SVToolMain.MainWindow
        If chpBox.SelectedItem Is Nothing Then
            MessageBox.Show("Choose the CHP the claim goes to.")
            Exit Sub
        End If
        Dim body As String = "Forced claim" & vbCrLf & _
            "Practice Name: " & SVToolMain.PracticeName & vbCrLf & _
            "Practice Number: " & SVToolMain.PracticeCode & vbCrLf & _
            "Service: " & serviceBox.Text & vbCrLf & _
            "CHI Number: " & chiBox.Text & vbCrLf & vbCrLf & _
            "Criteria:" & vbCrLf & criteriaBox.Text
        If main.sendEmail(main.CHPlist.getEmail(CStr(chpBox.SelectedItem)), "EScro forced claim: " & serviceBox.Text & " from " & SVToolMain.PracticeName, body, "", "", "") Then
            MessageBox.Show("The forced claim was sent.")
            Close()
        End If
    End Sub

    Private Sub closeButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles closeButton.Click
        Close()
    End Sub
End Class
