' Part of the stand-in for the EScroSVNew framework library (not available here).

''' <summary>A patient's identity.</summary>
Public Class Patient
    Public Property PatientKey As String = ""
    Public Property Surname As String = ""
    Public Property Forename As String = ""
    Public Property DateOfBirth As Date
    Public Property CHINumber As String = ""
End Class

''' <summary>
''' The Tag of a service tree node: the patient it stands for, the service, what the node allows
''' (debug, forced claim) and its tooltip.
''' </summary>
Public Class TreeInfo
    Inherits Patient

    Public Property ServiceName As String = ""
    Public Property IsMainNode As Boolean = False
    Public Property AllowDebug As Boolean = False
    Public Property AllowForceClaim As Boolean = False
    Public Property ToolTipTitle As String = ""
    Public Property ToolTipText As String = ""

    Public Sub New(ByVal surname As String, ByVal forename As String, ByVal dateOfBirth As Date, ByVal chiNumber As String, ByVal patientKey As String, ByVal serviceName As String)
        Me.Surname = If(surname, "")
        Me.Forename = If(forename, "")
        Me.DateOfBirth = dateOfBirth
        Me.CHINumber = If(chiNumber, "")
        Me.PatientKey = If(patientKey, "")
        Me.ServiceName = If(serviceName, "")
    End Sub

    Private Sub New()
    End Sub

    ''' <summary>
    ''' "Surname, Forename ; DOB: dd/MM/yyyy ; CHI: x", preceded by "dd/MM/yyyy - " when a date is
    ''' given, and followed by suffix.
    ''' </summary>
    Public Function NodeText(Optional ByVal eventDate As Date = Nothing, Optional ByVal suffix As String = "") As String
        Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Dim text As String = Surname & ", " & Forename & " ; DOB: " & DateOfBirth.ToString("dd/MM/yyyy", culture) & " ; CHI: " & CHINumber
        If eventDate <> Nothing Then text = eventDate.ToString("dd/MM/yyyy", culture) & " - " & text
        Return text & suffix
    End Function

    ''' <summary>A shallow copy, to be changed independently of the original.</summary>
    Public Function Clone() As TreeInfo
        Return DirectCast(MemberwiseClone(), TreeInfo)
    End Function

    ''' <summary>A tag that carries only a tooltip: no patient, no debug, no forced claim.</summary>
    Public Shared Function ToolTipOnly(ByVal text As String, Optional ByVal title As String = "") As TreeInfo
        Return New TreeInfo() With {.ToolTipText = If(text, ""), .ToolTipTitle = If(title, "")}
    End Function
End Class
