' Part of the stand-in for the EScroSVNew framework library (not available here): a service's tab,
' with its "group by" buttons and report buttons above the result tree and the summary output.
' The tree's context menu offers "Debug" and the forced claims for nodes that allow them.
Public Class ServiceTab
    Private page As New TabPage
    Private WithEvents tree As New TreeView
    Private groupPanel As New FlowLayoutPanel
    Private reportPanel As New FlowLayoutPanel
    Friend OutputPanel As New FlowLayoutPanel
    Private tips As New ToolTip
    Private WithEvents menu As New ContextMenuStrip
    Private WithEvents menuDebug As New ToolStripMenuItem("Debug")
    Private WithEvents menuPrintClaim As New ToolStripMenuItem("Print forced claim")
    Private WithEvents menuEmailClaim As New ToolStripMenuItem("E-mail forced claim")
    Private menuNode As TreeNode

    Public Sub New(ByVal title As String, ByVal images As ImageList)
        page.Text = title
        tree.Dock = DockStyle.Fill
        tree.ImageList = images
        tree.ShowNodeToolTips = True
        tree.ContextMenuStrip = menu
        menu.Items.AddRange(New ToolStripItem() {menuDebug, menuPrintClaim, menuEmailClaim})
        groupPanel.Dock = DockStyle.Top
        groupPanel.Height = 30
        reportPanel.Dock = DockStyle.Top
        reportPanel.Height = 34
        OutputPanel.Dock = DockStyle.Fill
        OutputPanel.FlowDirection = FlowDirection.TopDown
        OutputPanel.WrapContents = False
        OutputPanel.AutoScroll = True
        Dim treeSide As New Panel With {.Dock = DockStyle.Fill}
        treeSide.Controls.AddRange(New Control() {tree, groupPanel})
        Dim outputSide As New Panel With {.Dock = DockStyle.Fill}
        outputSide.Controls.AddRange(New Control() {OutputPanel, reportPanel})
        Dim layout As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 1}
        layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 55))
        layout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 45))
        layout.Controls.Add(treeSide, 0, 0)
        layout.Controls.Add(outputSide, 1, 0)
        page.Controls.Add(layout)
    End Sub

    Friend ReadOnly Property Images() As ImageList
        Get
            Return tree.ImageList
        End Get
    End Property

    Public Function GetTab() As TabPage
        Return page
    End Function

    Public Sub addNode(ByVal node As TreeNode)
        If node.TreeView IsNot Nothing Then node.Remove()
        tree.Nodes.Add(node)
    End Sub

    Public Sub removeNode(ByVal node As TreeNode)
        If tree.Nodes.Contains(node) Then tree.Nodes.Remove(node)
    End Sub

    Public Sub clearTree()
        tree.Nodes.Clear()
    End Sub

    Public Sub AddReportButtons(ByVal ParamArray buttons() As Button)
        For Each b As Button In buttons
            b.AutoSize = True
            reportPanel.Controls.Add(b)
        Next
    End Sub

    Public Sub AddGroupButtons(ByVal ParamArray buttons() As RadioButton)
        For Each b As RadioButton In buttons
            b.AutoSize = True
            groupPanel.Controls.Add(b)
        Next
    End Sub

    ''' <summary>
    ''' A right click selects the node under the mouse before the context menu opens.
    ''' </summary>
    Private Sub tree_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tree.MouseDown
        If e.Button = MouseButtons.Right Then tree.SelectedNode = tree.GetNodeAt(e.Location)
    End Sub

    Private Sub tree_NodeMouseHover(ByVal sender As Object, ByVal e As TreeNodeMouseHoverEventArgs) Handles tree.NodeMouseHover
        Dim info As TreeInfo = TryCast(e.Node.Tag, TreeInfo)
        If info IsNot Nothing AndAlso info.ToolTipText <> "" Then
            tips.ToolTipTitle = info.ToolTipTitle
            tips.SetToolTip(tree, info.ToolTipText)
        Else
            tips.SetToolTip(tree, "")
        End If
    End Sub

    Private Sub menu_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles menu.Opening
        menuNode = tree.SelectedNode
        Dim info As TreeInfo = If(menuNode Is Nothing, Nothing, TryCast(menuNode.Tag, TreeInfo))
        Dim main As SVToolMain = SVToolMain.MainWindow
        menuDebug.Available = info IsNot Nothing AndAlso info.AllowDebug
        menuPrintClaim.Available = info IsNot Nothing AndAlso info.AllowForceClaim AndAlso main.EnablePrintForcedClaims
        menuEmailClaim.Available = info IsNot Nothing AndAlso info.AllowForceClaim AndAlso main.EnableEmailForcedClaims
        e.Cancel = Not (menuDebug.Available Or menuPrintClaim.Available Or menuEmailClaim.Available)
    End Sub

    Private Sub menuDebug_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuDebug.Click
        SVToolMain.MainWindow.DebugNode(CType(menuNode.Tag, TreeInfo))
    End Sub

    Private Sub menuPrintClaim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuPrintClaim.Click
        SVToolMain.MainWindow.forceClaim(menuNode)
    End Sub

    Private Sub menuEmailClaim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuEmailClaim.Click
        SVToolMain.MainWindow.EmailForceClaim(menuNode)
    End Sub
End Class
