' Stand-in for the Crystal Reports runtime (not available here): the parameter classes of
' CrystalDecisions.Shared. A parameter field has a name and the values added to it. Only the
' members the program calls, and what the stand-in viewer reads back.
Option Strict On
Option Explicit On

Namespace CrystalDecisions.Shared

    ''' <summary>
    ''' One parameter field of a report.
    ''' </summary>
    Public Class ParameterField

        Public Property Name As String

        ''' <summary>
        ''' The values given to the parameter.
        ''' </summary>
        Public ReadOnly Property CurrentValues As New ParameterValues

    End Class

    ''' <summary>
    ''' The values of a parameter field, in the order added.
    ''' </summary>
    Public Class ParameterValues

        Private ReadOnly _values As New List(Of Object)

        Public Sub New()
        End Sub

        Public Sub AddValue(value As Object)
            _values.Add(value)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _values.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Object
            Get
                Return _values(index)
            End Get
        End Property

    End Class

End Namespace
