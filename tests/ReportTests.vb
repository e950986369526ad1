''' <summary>
''' Every report button and Reports-menu item of the services, and the fails reports.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' Each row gives a service tab, a report button on it, a parameter text the report must show,
    ''' and a surname expected among its rows.
    ''' </summary>
    <Theory>
    <InlineData("IUCD", "Payment", "PaymentFit: 79.92", "Campbell")>
    <InlineData("Minor Surgery", "Payment", "AuditStart: ", "Johnston")>
    <InlineData("Near-Patient Testing", "Payment", "ImmPayment: 7.99", "Murray")>
    <InlineData("Near-Patient Testing", "Register", "PracticeCode: 12345", "Neilson")>
    <InlineData("GP Prescribing Service", "Payment/Audit", "Payment: 87.5", "Stewart")>
    <InlineData("GP Prescribing Service", "Register", "PracticeName: Riverside Medical Practice", "Thomson")>
    <InlineData("Alcohol BI", "Follow-Ups", "PracticeName: Riverside Medical Practice", "Paterson")>
    Public Sub ReportButtonShowsItsParametersAndRows(ByVal service As String, ByVal button As String, ByVal parameter As String, ByVal row As String)
        Using d As New AppDriver
            d.RunMonth(11)
            ' Each button must open exactly one report window, and that window's text is then
            ' searched.
            d.ClickButton(service, button)
            Dim report As String = AppDriver.ReportText(AppDriver.OpenReports.Single)
            Assert.Contains(parameter, report)
            Assert.Contains(row, report)
        End Using
    End Sub

    <Fact>
    Public Sub ReportsMenuOffersEachServicesReports()
        Using d As New AppDriver
            d.RunMonth(11)
            ' Only the top-level service menus under Reports are taken; each one's sub-items are
            ' the reports to open.
            Dim menus = d.Main.ReportsMenu.DropDownItems.OfType(Of ToolStripMenuItem).ToList
            For Each service As String In {"Alcohol BI", "GP Prescribing Service", "IUCD", "Minor Surgery", "Near-Patient Testing", "Anti-Coagulation"}
                ' Ampersand mnemonic markers are removed before matching the menu text to the
                ' service name.
                Dim menu As ToolStripMenuItem = menus.Single(Function(m) m.Text.Replace("&", "") = service)
                For Each item As ToolStripMenuItem In menu.DropDownItems
                    item.PerformClick()
                    ' Each report is given time to open before the next one is clicked, so the
                    ' windows add up.
                    AppDriver.Pump(0.2)
                Next
            Next
            ' At least eleven windows must be open across the six services; the actual count goes
            ' into the failure message.
            Assert.True(AppDriver.OpenReports.Count >= 11, AppDriver.OpenReports.Count & " report windows")
        End Using
    End Sub

    <Fact>
    Public Sub FailsReportShowsOnlyItsServicesFails()
        Using d As New AppDriver
            d.RunMonth(11)
            ' The fails report of one service must list only its own failing patient and leave out
            ' failures that belong to other services.
            d.ClickButton("IUCD", "Fails")
            Dim report As String = AppDriver.ReportText(AppDriver.OpenReports.Single)
            Assert.Contains("Duncan", report)
            Assert.DoesNotContain("Hamilton", report)
            Assert.DoesNotContain("Kerr", report)
        End Using
    End Sub

End Class
