' Part of the stand-in for the EScroSVNew framework library (not available here).

''' <summary>
''' Counters keyed by name; names compare ignoring case. An unknown name reads as 0, and
''' incrementing it creates it.
''' </summary>
Public Class CountObject
    Private ReadOnly _counts As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal ParamArray names() As String)
        If names Is Nothing Then Return
        For Each name As String In names
            If name IsNot Nothing AndAlso Not _counts.ContainsKey(name) Then _counts(name) = 0
        Next
    End Sub

    Public Sub Incriment(ByVal name As String)
        If name Is Nothing Then name = ""
        Dim value As Integer = 0
        _counts.TryGetValue(name, value)
        _counts(name) = value + 1
    End Sub

    Public Function GetCount(ByVal name As String) As Integer
        Dim value As Integer = 0
        If name IsNot Nothing Then _counts.TryGetValue(name, value)
        Return value
    End Function
End Class

''' <summary>An integer counter.</summary>
Public Class CountItem
    Private _value As Integer

    Public Sub Incriment(Optional ByVal Amount As Integer = 1)
        _value += Amount
    End Sub

    Public ReadOnly Property Value As Integer
        Get
            Return _value
        End Get
    End Property

    Friend Sub Reset()
        _value = 0
    End Sub
End Class

''' <summary>A running average; Average is -1 while no value has been added.</summary>
Public Class AverageItem
    Private _count As Integer
    Private _total As Decimal

    Public Sub AddValue(ByVal value As Decimal)
        _count += 1
        _total += value
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _count
        End Get
    End Property

    Public ReadOnly Property Average As Decimal
        Get
            If _count = 0 Then Return -1D
            Return _total / _count
        End Get
    End Property

    Friend Sub Reset()
        _count = 0
        _total = 0D
    End Sub
End Class
