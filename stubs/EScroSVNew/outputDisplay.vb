' Part of the stand-in for the EScroSVNew framework library (not available here): a service's
' summary output. Lines are kept in call order and drawn into the tab's output area by render.
Public Class outputDisplay
    Private Class Line
        Public Text As String
        Public Heading As Boolean
        Public Highlight As Boolean
        Public ToolTip As String = ""
        Public Icon As Integer = -1
    End Class

    Private lines As New List(Of Line)

    Private Sub AddLine(ByVal text As String, Optional ByVal heading As Boolean = False, Optional ByVal highlight As Boolean = False, _
            Optional ByVal toolTip As String = "", Optional ByVal icon As Integer = -1)
        lines.Add(New Line With {.Text = text, .Heading = heading, .Highlight = highlight, .ToolTip = toolTip, .Icon = icon})
    End Sub

    Private Shared Function Money(ByVal amount As Decimal) As String
        Return "£" & amount.ToString("#,##0.00")
    End Function

    Public Sub AddSummary(ByVal header As String)
        AddLine(header, True)
    End Sub

    Public Sub AddSummary(ByVal label As String, ByVal value As Integer)
        AddLine(label & ": " & value)
    End Sub

    Public Sub AddSummary(ByVal label As String, ByVal value As Integer, ByVal highlight As Boolean)
        AddLine(label & ": " & value, False, highlight)
    End Sub

    Public Sub AddSummary(ByVal label As String, ByVal value As Integer, ByVal toolTip As String)
        AddLine(label & ": " & value, False, False, toolTip)
    End Sub

    Public Sub AddSummary(ByVal label As String, ByVal value As Integer, ByVal toolTip As String, ByVal highlight As Boolean)
        AddLine(label & ": " & value, False, highlight, toolTip)
    End Sub

    ''' <summary>
    ''' A fraction, shown as a percentage.
    ''' </summary>
    Public Sub AddSummary(ByVal label As String, ByVal value As Double, ByVal p3 As Decimal)
        AddLine(label & ": " & value.ToString("0.0%"))
    End Sub

    Public Sub AddCriteria(ByVal header As String)
        AddLine(header & " (passed / failed)", True)
    End Sub

    Public Sub AddCriteria(ByVal name As String, ByVal passed As Integer, ByVal failed As Integer, Optional ByVal fullName As String = "")
        AddLine(name & ": " & passed & " passed, " & failed & " failed", False, False, fullName)
    End Sub

    Public Sub AddMoney(ByVal label As String, ByVal amount As Decimal, Optional ByVal highlight As Boolean = False)
        AddLine(label & ": " & Money(amount), False, highlight)
    End Sub

    Public Sub AddMoney(ByVal header As String, ByVal p2 As Boolean)
        AddLine(header, True)
    End Sub

    Public Sub AddPeriodBudget(ByVal value As Decimal, ByVal budget As Decimal)
        AddLine("Value " & Money(value) & " against the period budget of " & Money(budget) & " (" & (value / budget).ToString("0%") & ")", False, value > budget)
    End Sub

    Public Sub AddAnnualBudget(ByVal value As Decimal, ByVal budget As Decimal)
        AddLine("Value " & Money(value) & " against the annual budget of " & Money(budget) & " (" & (value / budget).ToString("0%") & ")", False, value > budget)
    End Sub

    Public Sub AddIcon(ByVal header As String)
        AddLine(header, True)
    End Sub

    Public Sub AddIcon(ByVal icon As SVToolMain.TreeIcon, ByVal label As String, Optional ByVal toolTip As String = "")
        AddLine(label, False, False, toolTip, icon)
    End Sub

    Public Sub render(ByVal tab As ServiceTab)
        Dim panel As FlowLayoutPanel = tab.OutputPanel
        panel.Controls.Clear()
        Dim tips As New ToolTip
        For Each item As Line In lines
            Dim label As New Label
            label.AutoSize = True
            label.Text = item.Text
            If item.Heading Then
                label.Font = New Font(panel.Font, FontStyle.Bold)
                label.Margin = New Padding(3, 10, 3, 3)
            End If
            If item.Highlight Then label.ForeColor = Color.Red
            If item.Icon >= 0 AndAlso tab.Images IsNot Nothing AndAlso item.Icon < tab.Images.Images.Count Then
                label.Image = tab.Images.Images(item.Icon)
                label.ImageAlign = ContentAlignment.MiddleLeft
                label.Text = "      " & item.Text
            End If
            If item.ToolTip <> "" Then tips.SetToolTip(label, item.ToolTip)
            panel.Controls.Add(label)
        Next
    End Sub
End Class
