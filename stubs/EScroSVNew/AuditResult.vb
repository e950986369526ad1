' Part of the stand-in for the EScroSVNew framework library (not available here).

''' <summary>The outcome of one audit check.</summary>
Public Class AuditResult
    Public pass As Boolean = False
    Public ResultDate As Date = Nothing
    Public ReadCode As String = ""
    Public value As String = ""
    Public FailReason As String = ""
    Public ResultNode As TreeNode = Nothing

    ''' <summary>ResultDate as dd/MM/yyyy.</summary>
    Public ReadOnly Property ResultDateString As String
        Get
            Return ResultDate.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        End Get
    End Property
End Class
