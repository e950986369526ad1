' Part of the stand-in for the EScroSVNew framework library (not available here): the window that
' shows a report in the (stand-in) Crystal Reports viewer, and the library's own fails report.
Public Class Reports
    Inherits Form

    Public CrystalReportViewer1 As New CrystalDecisions.Windows.Forms.CrystalReportViewer

    Public Sub New()
        Size = New Size(900, 600)
        CrystalReportViewer1.Dock = DockStyle.Fill
        Controls.Add(CrystalReportViewer1)
    End Sub

    Public Sub New(ByVal title As String, ByVal report As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        Me.New()
        Text = title
        CrystalReportViewer1.ReportSource = report
    End Sub
End Class

''' <summary>
''' The fails report that ShowFailsReport opens on the Fails table.
''' </summary>
Public Class FailsReport
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "Fails.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
