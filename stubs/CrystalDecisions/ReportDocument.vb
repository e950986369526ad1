' Stand-in for the Crystal Reports runtime (not available here): the report document classes of
' CrystalDecisions.CrystalReports.Engine. A report holds its parameter fields and its data source;
' the stand-in viewer (CrystalReportViewer.vb) shows them. Only the members the program calls.
Option Strict On
Option Explicit On

Imports System.Collections.ObjectModel
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>
    ''' A report: named parameter fields (created on first use, names compared ignoring case) and a
    ''' data source (a DataTable or a DataView).
    ''' </summary>
    Public Class ReportDocument

        Private ReadOnly _fieldsByName As New Dictionary(Of String, ParameterField)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _fields As New List(Of ParameterField)
        Private _dataSource As Object

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The report's resource, e.g. "fv_IUCDpayment.rpt". The project's report classes override it.
        ''' </summary>
        Public Overridable Property ResourceName As String

        ''' <summary>
        ''' The parameter field of that name. Names compare ignoring case; a field is created the first
        ''' time its name is used and keeps that spelling.
        ''' </summary>
        Public ReadOnly Property ParameterFields(name As String) As ParameterField
            Get
                Dim field As ParameterField = Nothing
                If Not _fieldsByName.TryGetValue(name, field) Then
                    field = New ParameterField With {.Name = name}
                    _fieldsByName.Add(name, field)
                    _fields.Add(field)
                End If
                Return field
            End Get
        End Property

        ''' <summary>
        ''' Every parameter field, in the order of first use (read back by the viewer).
        ''' </summary>
        Friend ReadOnly Property AllParameterFields As ReadOnlyCollection(Of ParameterField)
            Get
                Return _fields.AsReadOnly()
            End Get
        End Property

        ''' <summary>
        ''' Binds the report to a DataTable or a DataView. The rows are read when the report is
        ''' shown; a DataView's row filter and sort are kept.
        ''' </summary>
        Public Sub SetDataSource(dataSource As Object)
            _dataSource = dataSource
        End Sub

        ''' <summary>
        ''' The report's title: ResourceName without ".rpt", or else the class name.
        ''' </summary>
        Friend ReadOnly Property Title As String
            Get
                Dim name As String = ResourceName
                If String.IsNullOrEmpty(name) Then Return Me.GetType().Name
                If name.EndsWith(".rpt", StringComparison.OrdinalIgnoreCase) Then name = name.Substring(0, name.Length - 4)
                Return name
            End Get
        End Property

        ''' <summary>
        ''' A copy of the data source's current rows (a DataView's filter and sort applied), or
        ''' Nothing when there is none. A copy, so the shown report does not follow later changes.
        ''' </summary>
        Friend Function GetRows() As DataTable
            Dim view As DataView = TryCast(_dataSource, DataView)
            If view IsNot Nothing Then Return view.ToTable()
            Dim table As DataTable = TryCast(_dataSource, DataTable)
            If table IsNot Nothing Then Return New DataView(table).ToTable()
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Base of the project's report classes (their generated code-behind inherits it).
    ''' </summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Sub New()
            MyBase.New()
        End Sub

    End Class

End Namespace
