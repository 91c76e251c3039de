Imports CrystalDecisions.CrystalReports.Engine

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The connection application (agent's copy) layouts that mCommon.PrintConnectionApplication
    ''' and frmSaleReprint choose by the network's format (one row a connection of tblCreditCheck;
    ''' parameters CustomCurrencySymbol, DealerCode ...), and the cash back voucher layouts.
    ''' </summary>
    Public Class rptConnectionAgent
        Inherits ReportClass
        Public Sub New()
            ResourceName = "rptConnectionAgent.rpt"
        End Sub
    End Class

    Public Class rptConnectionAgentFormat2
        Inherits ReportClass
        Public Sub New()
            ResourceName = "rptConnectionAgentFormat2.rpt"
        End Sub
    End Class

    Public Class rptConnectionAgentFormat2T_CP1
        Inherits ReportClass
        Public Sub New()
            ResourceName = "rptConnectionAgentFormat2T_CP1.rpt"
        End Sub
    End Class

    Public Class rptConnectionAgentFormat3
        Inherits ReportClass
        Public Sub New()
            ResourceName = "rptConnectionAgentFormat3.rpt"
        End Sub
    End Class

    Public Class rptConnectionAgentFormat4
        Inherits ReportClass
        Public Sub New()
            ResourceName = "rptConnectionAgentFormat4.rpt"
        End Sub
    End Class

    ''' <summary>
    ''' The cash back voucher; the breakdown layout (system setting 10) lists its parts in the
    ''' rptCashBackBreakdownSubReport.rpt subreport.
    ''' </summary>
    Public Class rptCashBackVoucher
        Inherits ReportClass
        Public Sub New()
            ResourceName = "rptCashBackVoucher.rpt"
        End Sub
    End Class

    Public Class rptCashBackVoucherBreakdown
        Inherits ReportClass
        Public Sub New()
            ResourceName = "rptCashBackVoucherBreakdown.rpt"
        End Sub
    End Class
End Namespace
