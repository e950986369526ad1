' Stand-in for the Crystal Reports runtime (not available here): the report viewer control of
' CrystalDecisions.Windows.Forms. It shows the report's title, each parameter with its value and
' the rows of its data source in a read-only grid; the report's .rpt layout is not drawn.
Option Strict On
Option Explicit On

Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>
    ''' Shows a ReportDocument. Callers set ReportSource and then the report's parameters and data
    ''' source, and only then show the form, so the report is read when the viewer becomes visible
    ''' (and again if ReportSource changes while it is visible), not when ReportSource is set.
    ''' </summary>
    Public Class CrystalReportViewer
        Inherits UserControl

        Private Const DateFormat As String = "dd/MM/yyyy"

        Private ReadOnly _title As New Label
        Private ReadOnly _parameters As New TextBox
        Private ReadOnly _grid As New DataGridView
        Private _reportSource As Object

        Public Sub New()
            _title.Dock = DockStyle.Top
            _title.AutoSize = False
            _title.Height = 32
            _title.TextAlign = ContentAlignment.MiddleLeft
            _title.Padding = New Padding(4, 0, 4, 0)
            _title.Font = New Font(Me.Font.FontFamily, 12.0F, FontStyle.Bold)

            _parameters.Dock = DockStyle.Top
            _parameters.Multiline = True
            _parameters.ReadOnly = True
            _parameters.WordWrap = True
            _parameters.ScrollBars = ScrollBars.Vertical
            _parameters.BackColor = SystemColors.Window

            _grid.Dock = DockStyle.Fill
            _grid.ReadOnly = True
            _grid.AllowUserToAddRows = False
            _grid.AllowUserToDeleteRows = False
            _grid.AutoGenerateColumns = True
            _grid.BackgroundColor = SystemColors.Window
            _grid.Visible = False
            AddHandler _grid.DataBindingComplete, AddressOf Grid_DataBindingComplete

            ' Docking takes the controls from the last added: title at the top, parameters under it,
            ' the grid fills the rest.
            Me.Controls.Add(_grid)
            Me.Controls.Add(_parameters)
            Me.Controls.Add(_title)
        End Sub

        ''' <summary>
        ''' The report to show: a ReportDocument (or Nothing).
        ''' </summary>
        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(value As Object)
                _reportSource = value
                If Me.IsHandleCreated AndAlso Me.Visible Then ShowReport()
            End Set
        End Property

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            ShowReport()
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Me.Visible Then ShowReport()
        End Sub

        Private Sub ShowReport()
            Dim report As ReportDocument = TryCast(_reportSource, ReportDocument)
            If report Is Nothing Then
                _title.Text = If(_reportSource Is Nothing, "", _reportSource.ToString())
                _parameters.Text = ""
                _parameters.Visible = False
                _grid.DataSource = Nothing
                _grid.Visible = False
                Return
            End If

            _title.Text = report.Title

            Dim lines As New List(Of String)
            For Each field As ParameterField In report.AllParameterFields
                lines.Add(field.Name & ": " & FormatValues(field.CurrentValues))
            Next
            ' A multi-line TextBox breaks lines only at CR LF.
            Dim text As String = String.Join(vbLf, lines).Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
            _parameters.Text = text
            _parameters.Visible = lines.Count > 0

            Dim rows As DataTable = report.GetRows()
            _grid.DataSource = rows
            _grid.Visible = rows IsNot Nothing
            FormatDateColumns()
            If rows IsNot Nothing Then
                _grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                _grid.ClearSelection()
            End If

            If rows Is Nothing Then
                _parameters.Dock = DockStyle.Fill
            Else
                _parameters.Dock = DockStyle.Top
                Dim lineCount As Integer = text.Split(New String() {vbCrLf}, StringSplitOptions.None).Length
                Dim wanted As Integer = lineCount * _parameters.Font.Height + 10
                _parameters.Height = Math.Min(wanted, Math.Max(60, Me.ClientSize.Height \ 3))
            End If
            _parameters.Select(0, 0)
        End Sub

        Private Sub Grid_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs)
            FormatDateColumns()
        End Sub

        Private Sub FormatDateColumns()
            For Each column As DataGridViewColumn In _grid.Columns
                If column.ValueType Is GetType(Date) Then column.DefaultCellStyle.Format = DateFormat
            Next
        End Sub

        ''' <summary>
        ''' A parameter's values as text: dates as dd/MM/yyyy, several values joined with ", ".
        ''' </summary>
        Private Shared Function FormatValues(values As ParameterValues) As String
            Dim parts As New List(Of String)
            For i As Integer = 0 To values.Count - 1
                parts.Add(FormatValue(values(i)))
            Next
            Return String.Join(", ", parts)
        End Function

        Private Shared Function FormatValue(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is Date Then Return DirectCast(value, Date).ToString(DateFormat, CultureInfo.InvariantCulture)
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function

    End Class

End Namespace
