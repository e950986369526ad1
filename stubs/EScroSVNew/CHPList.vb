' Part of the stand-in for the EScroSVNew framework library (not available here): the CHPs a
' submission can go to, with their claims e-mail addresses. Its names are the CHP choices in
' settings.
Public Class CHPList
    Private emails As New Dictionary(Of String, String)

    Public Sub addCHP(ByVal name As String, ByVal email As String)
        emails(name) = email
    End Sub

    Public Function IsInList(ByVal name As String) As Boolean
        Return name IsNot Nothing AndAlso emails.ContainsKey(name)
    End Function

    Public Function getEmail(ByVal name As String) As String
        Return emails(name)
    End Function

    Friend ReadOnly Property Names() As String()
        Get
            Return New List(Of String)(emails.Keys).ToArray
        End Get
    End Property
End Class
