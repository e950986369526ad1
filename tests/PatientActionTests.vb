''' <summary>
''' What the user does on a service's patient tree: show the error groups, debug a patient and
''' force a claim, and the blank claim form.
''' </summary>
Public Class PatientActionTests

    ''' <summary>
    ''' Right-clicks the node and clicks the context menu item with this text.
    ''' </summary>
    Private Shared Sub ContextAction(ByVal node As TreeNode, ByVal item As String)
        ' The node is selected first, so the menu's handlers act on this patient rather than on
        ' whatever was selected before.
        Dim tree As TreeView = node.TreeView
        tree.SelectedNode = node
        tree.ContextMenuStrip.Show(tree, node.Bounds.Location)
        AppDriver.Pump(0.2)
        ' Single fails the test if no item or more than one item carries the text, so a renamed
        ' item is reported here.
        Dim action As ToolStripItem = tree.ContextMenuStrip.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = item)
        ' Available is checked so that an item hidden for this node fails clearly instead of being
        ' clicked anyway.
        Assert.True(action.Available, item & " is offered")
        action.PerformClick()
        ' Closing the menu after the click keeps a stale open menu from affecting the next action
        ' in the same test.
        tree.ContextMenuStrip.Close()
        AppDriver.Pump(0.3)
    End Sub

    ''' <summary>
    ''' Single throws if no control or several controls of type T carry the name, so a dialog layout
    ''' change fails loudly.
    ''' </summary>
    Private Shared Function Named(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return AppDriver.Controls(Of T)(parent).Single(Function(c) c.Name = name)
    End Function

    Private Shared Function Roots(ByVal page As TabPage) As List(Of String)
        ' Only the texts of the top-level nodes are returned, which is where the error groups
        ' appear.
        Return AppDriver.Tree(page).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToList
    End Function

    <Fact>
    Public Sub ShowErrorsAddsAndRemovesTheErrorGroupsOfEveryService()
        Using d As New AppDriver
            d.RunMonth(11)
            Dim broken() As String = {"Alcohol BI", "Falls Prevention", "IUCD", "Learning Disabilities", "Minor Injury", "Minor Surgery",
                                      "Near-Patient Testing", "Anti-Coagulation"}
            For Each title As String In broken
                ' Before the toggle, no listed service shows the group, which proves it is hidden
                ' by default.
                Assert.DoesNotContain("Unhandled Errors", Roots(d.Tab(title)))
            Next
            d.ClickMenu("View", "Show errors")
            Assert.True(d.Main.ShowErrors.Checked)
            For Each title As String In broken
                Assert.Contains("Unhandled Errors", Roots(d.Tab(title)))
            Next
            Assert.Contains("Trigger Errors", Roots(d.Tab("GP Prescribing Service")))
            d.ClickMenu("View", "Show errors")
            For Each title As String In broken
                Assert.DoesNotContain("Unhandled Errors", Roots(d.Tab(title)))
            Next
            Assert.DoesNotContain("Trigger Errors", Roots(d.Tab("GP Prescribing Service")))
        End Using
    End Sub

    ''' <summary>
    ''' Each row gives a service tab, the surname of a patient on it, and text expected in the
    ''' Criteria column of that patient's debug grid.
    ''' </summary>
    <Theory>
    <InlineData("Minor Injury", "Hamilton", "Diagnosis")>
    <InlineData("IUCD", "Campbell", "Counselling")>
    <InlineData("Minor Surgery", "Johnston", "Consent")>
    <InlineData("Near-Patient Testing", "Murray", "Monitoring")>
    <InlineData("GP Prescribing Service", "Stewart", "SMR")>
    <InlineData("Alcohol BI", "Paterson", "Alcohol Screening")>
    <InlineData("Anti-Coagulation", "Wallace", "Target INR")>
    Public Sub DebugShowsThePatientsCriteria(ByVal service As String, ByVal surname As String, ByVal criterion As String)
        Using d As New AppDriver
            d.RunMonth(11)
            ' The predicate picks a patient node whose info allows debugging, so the Debug item
            ' should be offered on it.
            ContextAction(AppDriver.PatientNode(d.Tab(service), surname, Function(info) info.AllowDebug), "Debug")
            ' The debug form is found by its title prefix; Single requires exactly one such window
            ' to be open.
            Dim window As Form = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text.StartsWith("Debug: " & surname))
            Dim rows = AppDriver.Controls(Of DataGridView)(window).Single.Rows.Cast(Of DataGridViewRow).ToList
            Assert.NotEmpty(rows)
            ' Passing needs only one grid row whose Criteria text contains the expected criterion.
            Assert.Contains(rows, Function(r) CStr(r.Cells("Criteria").Value).Contains(criterion))
        End Using
    End Sub

    <Fact>
    Public Sub ForcedClaimCarriesTheFailedCriteria()
        Using d As New AppDriver
            d.RunMonth(11)
            ' A forced claim for the minor injury patient who lacks a diagnosis must open exactly
            ' one report window.
            ContextAction(AppDriver.Node(d.Tab("Minor Injury"), "Hamilton"), "Print forced claim")
            Dim claim As String = AppDriver.ReportText(AppDriver.OpenReports.Single)
            Assert.Contains("CHINumber: 2512750092", claim)
            Assert.Contains("ServiceName: Minor Injury", claim)
            Assert.Contains("PracticeName: Riverside Medical Practice", claim)
            ' The failed criterion is carried into the claim text, not only the patient's
            ' identifying fields.
            Assert.Contains("Criteria: Invalid or Missing Diagnosis", claim)
        End Using
    End Sub

    <Fact>
    Public Sub NearPatientForcedClaimAsksForTheDetailsFirst()
        Using d As New AppDriver
            d.RunMonth(11)
            Dim treatment As TreeNode = AppDriver.Node(d.Tab("Near-Patient Testing"), "Azathioprine")
            ' DialogAction is set before the click so that the details dialog, when it opens, is
            ' answered by this code; here it cancels.
            d.DialogAction = Sub(f) Named(Of Button)(f, "ButtonCancel").PerformClick()
            ContextAction(treatment, "Print forced claim")
            ' Cancelling the details dialog must stop the claim, so no report window opens.
            Assert.Empty(AppDriver.OpenReports)
            ' The second attempt fills the drug and third-party fields, turns on the optional
            ' monitoring date and picks the first monitoring option before pressing OK.
            d.DialogAction = Sub(f)
                                 Named(Of TextBox)(f, "TextBoxDrug").Text = "Azathioprine 50mg"
                                 Named(Of TextBox)(f, "TextBox3rdParty").Text = "Hospital clinic"
                                 Named(Of DateTimePicker)(f, "DateTimePickerMonitoring").Checked = True
                                 Named(Of ComboBox)(f, "CmboMonitoring1").SelectedIndex = 0
                                 Named(Of Button)(f, "ButtonOk").PerformClick()
                             End Sub
            ContextAction(treatment, "Print forced claim")
            Dim claim As String = AppDriver.ReportText(AppDriver.OpenReports.Single)
            Assert.Contains("ServiceName: Near-Patient Testing", claim)
            ' The text typed into the dialog must reappear in the printed claim.
            Assert.Contains("Patient is being prescribed Azathioprine 50mg", claim)
            Assert.Contains("Last prescription issued by third party: Hospital clinic", claim)
        End Using
    End Sub

    <Fact>
    Public Sub EmailedForcedClaimReachesTheCHP()
        ' Usings dispose in reverse order, so the application is closed before the sink stops
        ' listening.
        Using sink As New MailSink, d As New AppDriver(New Dictionary(Of String, String) From {
                {"MailRoute", "SMTP"}, {"MailServer", sink.Server}, {"UserEmail", "practice@riverside.example"}})
            d.RunMonth(11)
            ContextAction(AppDriver.Node(d.Tab("Minor Injury"), "Hamilton"), "E-mail forced claim")
            Dim window As EScroSVNew.EmailForceClaim = Application.OpenForms.OfType(Of EScroSVNew.EmailForceClaim).Single
            ' The form's accept button is clicked directly to send the mail without reading the
            ' form's own controls.
            window.AcceptButton.PerformClick()
            ' The pump gives the mail time to reach the sink's thread before its list is read;
            ' Single then demands exactly one message.
            AppDriver.Pump(0.3)
            Dim mail As String = sink.Messages.Single
            Assert.Contains("To: test.claims@health.example", mail)
            Assert.Contains("CHI Number: 2512750092", mail)
            Assert.Contains("Invalid or Missing Diagnosis", mail)
        End Using
    End Sub

    <Fact>
    Public Sub BlankClaimHasEmptyFields()
        Using d As New AppDriver
            d.ClickMenu("File", "Print blank claim")
            ' Lines are split on both CRLF and LF and trimmed, so each check matches a whole line
            ' that is just the label, proving every field is left empty.
            Dim lines = AppDriver.ReportText(AppDriver.OpenReports.Single).Split({vbCrLf, vbLf}, StringSplitOptions.None).Select(Function(l) l.Trim)
            For Each field As String In {"CHInumber:", "ServiceName:", "PracticeName:", "Criteria:"}
                Assert.Contains(field, lines)
            Next
        End Using
    End Sub

End Class
