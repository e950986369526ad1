''' <summary>
''' Month runs, single-service runs and the practice data they load.
''' </summary>
Public Class AuditRunTests

    <Fact>
    Public Sub MonthRunAuditsEveryEnabledServiceAndListsItsClaims()
        Using d As New AppDriver
            ' The November button names the current year only once November is over, otherwise the
            ' previous year, so in May 2027 it reads "Run for November 2026"; December always
            ' names the previous year.
            Assert.Equal("Run for November " & If(Now.Month > 11, Now.Year, Now.Year - 1), d.Main.btnRunNov.Text)
            Assert.Equal("Run for December " & (Now.Year - 1), d.Main.btnRunDec.Text)
            ' RunMonth clicks btnRunNov and pumps events until the background worker is idle, so
            ' the tabs and the Export table below are read only after the audit ends.
            d.RunMonth(11)
            For Each title As String In {"Alcohol BI", "Falls Prevention", "GP Prescribing Service", "IUCD", "Learning Disabilities",
                                         "Minor Injury", "Minor Surgery", "Near-Patient Testing"}
                Assert.NotNull(d.Tab(title))
            Next
            ' Each Export row carries a Service name. The checks use Contains, so they hold
            ' whatever number of claims each service adds.
            Dim services = d.Main.RcData.Tables("Export").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Service"))).ToList
            Assert.Contains("IUCD Fitted", services)
            Assert.Contains("GP Prescribing Service", services)
            Assert.Contains(services, Function(s) s.StartsWith("Minor Surgery: Excision"))
            ' This text is collected by the driver's timer, which closes the box with OK. Without
            ' it, the modal box would stall the run.
            Assert.Contains(d.Messages, Function(m) m.StartsWith("Audit for November"))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsDialogSavesAndARunOnlyItemAuditsThatOneService()
        ' With Service:IUCD set to False, the month run builds no IUCD tab.
        Using d As New AppDriver(New Dictionary(Of String, String) From {{"Service:IUCD", "False"}})
            d.RunMonth(11)
            Assert.Null(d.Tab("IUCD"))
            ' The timer hands this action the settings dialog while it is open modally. It must be
            ' set before the menu click that opens the dialog.
            d.DialogAction = Sub(f)
                                 AppDriver.Controls(Of CheckBox)(f).Single(Function(c) c.Text = "IUCD").Checked = True
                                 AppDriver.Controls(Of Button)(f).Single(Function(b) b.Text = "OK").PerformClick()
                             End Sub
            d.ClickMenu("File", "Settings...")
            Dim saved As XElement = XElement.Load(IO.Path.Combine(d.Folder, "config", "DraroLio", "settings.xml"))
            Assert.Equal("True", saved.Elements("setting").Single(Function(e) e.@name = "Service:IUCD").Value)
            ' The claim count is taken before the single-service run. Two more rows afterwards,
            ' with the Minor Injury tab still present, show that the run adds to the earlier
            ' results rather than replacing them.
            Dim claims As Integer = d.Main.RcData.Tables("Export").Rows.Count
            d.ClickMenu("Run", "IUCD")
            d.WaitForAudit()
            Assert.NotNull(d.Tab("IUCD"))
            Assert.NotNull(d.Tab("Minor Injury"))
            Assert.Equal(claims + 2, d.Main.RcData.Tables("Export").Rows.Count)
            ' Once IUCD has been run on its own, its Run menu item is disabled.
            Assert.False(d.Main.MainMenuStrip.Items.OfType(Of ToolStripMenuItem).Single(Function(m) m.Text = "R&un").DropDownItems.OfType(Of ToolStripMenuItem).Single(Function(m) m.Text = "IUCD").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub MissingReportingDatabaseIsReportedAndImportedDataServesTheNextRunOnly()
        ' ReportsDB names a file that does not exist, so the run reports it and leaves the service
        ' tabs hidden.
        Using d As New AppDriver(New Dictionary(Of String, String) From {{"ReportsDB", "/nowhere/practice.xml"}})
            d.RunMonth(11)
            Assert.Contains(d.Messages, Function(m) m.StartsWith("The reporting database /nowhere/practice.xml does not exist"))
            Assert.False(d.Main.TabControlServices.Visible)
            ' Passing a change, even an empty one, makes Practice write a new copy under the
            ' driver's folder.
            Dim extract As String = d.Practice(AppDriver.SamplePractice, Sub(data) Return)
            d.DialogAction = Sub(f)
                                 ' The first editable combo box takes the file path, and Open then
                                 ' confirms it.
                                 AppDriver.Controls(Of ComboBox)(f).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = extract
                                 AppDriver.Controls(Of Button)(f).Single(Function(b) b.Text = "Open").PerformClick()
                             End Sub
            d.ClickMenu("File", "Import debug data...")
            d.RunMonth(11)
            Assert.NotNull(d.Tab("Minor Injury"))
            ' Clearing the messages lets the check below see only the third run's messages. That
            ' run goes back to the missing database, so the imported data served one run only.
            d.Messages.Clear()
            d.RunMonth(11)
            Assert.Contains(d.Messages, Function(m) m.StartsWith("The reporting database /nowhere/practice.xml does not exist"))
        End Using
    End Sub

End Class
