Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>
    ''' The A4 invoice and credit note layouts (one row an invoice line, parameters CompanyName,
    ''' SiteName, VatText ...). Their Section2 heads the page: Text4 carries the document's title
    ''' and the restocking box, text and lines are shown only where a return charged a restocking
    ''' fee (the callers set their EnableSuppress).
    ''' </summary>
    Public MustInherit Class InvoiceReport
        Inherits ReportClass

        ''' <summary>
        ''' The same sTitle fills both txtTitle and Text4, so a layout's two headings always match.
        ''' </summary>
        Protected Sub New(ByVal sResourceName As String, ByVal sTitle As String)
            MyBase.New()
            ResourceName = sResourceName
            ReportDefinition.Sections.Add(New Section("Section1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", sTitle)))
            ' The restocking box, text and two lines are always created, so callers can always
            ' find them in Section2.
            ReportDefinition.Sections.Add(New Section("Section2", AreaSectionKind.PageHeader, New TextObject("Text4", sTitle), New BoxObject("boxRestocking"), New TextObject("txtRestocking", "Restocking Fee"), New LineObject("lnRestok1"), New LineObject("lnRestok2")))
        End Sub

        ''' <summary>
        ''' Looks the section up by its name each time, so renaming "Section2" in the constructor
        ''' would break every caller of this property.
        ''' </summary>
        Public ReadOnly Property Section2() As Section
            Get
                Return ReportDefinition.Sections("Section2")
            End Get
        End Property
    End Class

    Public Class rptInvoice
        Inherits InvoiceReport
        Public Sub New()
            ' The invoice subclasses differ only in the resource file; each constructor is
            ' otherwise identical.
            MyBase.New("rptInvoice.rpt", "Invoice")
        End Sub
    End Class

    Public Class rptInvoiceWithDiscount
        Inherits InvoiceReport
        Public Sub New()
            MyBase.New("rptInvoiceWithDiscount.rpt", "Invoice")
        End Sub
    End Class

    Public Class rptInvoiceAlternateFormat1
        Inherits InvoiceReport
        Public Sub New()
            MyBase.New("rptInvoiceAlternateFormat1.rpt", "Invoice")
        End Sub
    End Class

    Public Class rptInvoiceAlternateFormat2
        Inherits InvoiceReport
        Public Sub New()
            MyBase.New("rptInvoiceAlternateFormat2.rpt", "Invoice")
        End Sub
    End Class

    Public Class rptInvoiceAlternateFormat4
        Inherits InvoiceReport
        Public Sub New()
            MyBase.New("rptInvoiceAlternateFormat4.rpt", "Invoice")
        End Sub
    End Class

    Public Class rptInvoiceWithDiscountAlternateFormat1
        Inherits InvoiceReport
        Public Sub New()
            MyBase.New("rptInvoiceWithDiscountAlternateFormat1.rpt", "Invoice")
        End Sub
    End Class

    Public Class rptInvoiceWithDiscountAlternateFormat2
        Inherits InvoiceReport
        Public Sub New()
            MyBase.New("rptInvoiceWithDiscountAlternateFormat2.rpt", "Invoice")
        End Sub
    End Class

    Public Class rptInvoicePrePrinted_01
        Inherits InvoiceReport
        Public Sub New()
            MyBase.New("rptInvoicePrePrinted_01.rpt", "Invoice")
        End Sub
    End Class

    Public Class rptInvoicePrePrinted_02
        Inherits InvoiceReport
        Public Sub New()
            MyBase.New("rptInvoicePrePrinted_02.rpt", "Invoice")
        End Sub
    End Class

    Public Class crptCreditNotePrePrinted_01
        Inherits InvoiceReport
        Public Sub New()
            ' This is the only subclass titled "Credit Note", so both of its headings read "Credit
            ' Note" instead of "Invoice".
            MyBase.New("crptCreditNotePrePrinted_01.rpt", "Credit Note")
        End Sub
    End Class
End Namespace
