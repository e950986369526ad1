' Part of the stand-in for the EScroSVNew framework library (not available here): the end-of-year
' tool and the add-ons runner have no server here. The end-of-year tool is available only when
' its program is found at the path in settings; no add-ons are run.
Public Class EOYDownloader
    Private program As String

    Public Sub New(ByVal toolName As String)
        program = AppSettings.Current.Item("EOYProgram")
    End Sub

    Public ReadOnly Property Available() As Boolean
        Get
            Return program <> "" AndAlso IO.File.Exists(program)
        End Get
    End Property

    Public Sub RunEOY(ByVal p As Boolean)
        Process.Start(program)
    End Sub
End Class

Public Class Addons
    Public Sub New(ByVal p As Boolean)
    End Sub

    Public Sub runPriorityAddons()
    End Sub
End Class
