Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The till receipt (mInvoicePrinting): one row an invoice line, the payments in the
    ''' InvoicePayments subreport, parameters CompanyName, Currency, VatNumber, ReceiptGreeting,
    ''' VatText and PromotionDiscount.
    ''' </summary>
    Public Class rptInvoicePrinting
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptInvoicePrinting.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Receipt")))
        End Sub
    End Class

    ''' <summary>The petty cash voucher: its rows, parameters CompanyName, Currency, PrintedOnDate, Total.</summary>
    Public Class rptPettyCashPrinting
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptPettyCashPrinting.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Petty Cash")))
        End Sub
    End Class

    ''' <summary>The cash drawer's shift open slip: the opening float and the last shift end.</summary>
    Public Class rptCashDrawerShiftOpenPrinting
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCashDrawerShiftOpenPrinting.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Shift Open")))
        End Sub
    End Class

    ''' <summary>The cash drawer's shift end slip: expected, counted and discrepancy of cash, cheques, cards and vouchers.</summary>
    Public Class rptCashDrawerShiftEndPrinting
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptCashDrawerShiftEndPrinting.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Shift End")))
        End Sub
    End Class
    ''' <summary>The repair order's token slip: the order row, subreports crptRepairItems, crptRepairLoanItems, crptRepairCharges.</summary>
    Public Class rptRepairToken
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptRepairToken.rpt"
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Repair Token")))
        End Sub
    End Class
End Namespace
