' Code-behind of the report fv_IUCDpayment.rpt (its layout is not available here).
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Public Class fv_IUCDpayment
    Inherits ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "fv_IUCDpayment.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property

End Class
