Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Global.Calritro.Reports
    ''' <summary>The Goods Received Note report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class crptGRN
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptGRN.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Goods Received Note")))
        End Sub
    End Class

    ''' <summary>The Goods Received Note report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class crptGRNAlternative
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptGRNAlternative.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Goods Received Note")))
        End Sub
    End Class

    ''' <summary>The Goods Received Note report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class crptGRNWithTax
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptGRNWithTax.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Goods Received Note")))
        End Sub
    End Class

    ''' <summary>The Goods Received Note report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class crptGRNWithTaxAlternative
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptGRNWithTaxAlternative.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Goods Received Note")))
        End Sub
    End Class

    ''' <summary>The Price Protection report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class crptPriceProtection
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptPriceProtection.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Price Protection")))
        End Sub
    End Class

    ''' <summary>The Purchase Order report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class crptPurchaseOrder
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptPurchaseOrder.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Purchase Order")))
        End Sub
    End Class

    ''' <summary>The Purchase Order report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class crptPurchaseOrderAlternative
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptPurchaseOrderAlternative.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Purchase Order")))
        End Sub
    End Class

    ''' <summary>The Returned Stock Received report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class rptReceiveReturnedPrint
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptReceiveReturnedPrint.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Returned Stock Received")))
        End Sub
    End Class

    ''' <summary>The Stock Transfer report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class rptStockTransferPrint
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptStockTransferPrint.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Stock Transfer")))
        End Sub
    End Class

    ''' <summary>The Supplier Despatch Note report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class rptSupplierDespatchNote
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptSupplierDespatchNote.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Supplier Despatch Note")))
        End Sub
    End Class

    ''' <summary>The Supplier Return Note report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class rptSupplierReturnNote
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptSupplierReturnNote.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Supplier Return Note")))
        End Sub
    End Class

    ''' <summary>The Stock Reorder report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class crptStockReorder
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "crptStockReorder.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Stock Reorder")))
        End Sub
    End Class

End Namespace

Namespace Global.Salestar.Reports
    ''' <summary>The Head Office Return report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class rptHeadOfficeReturn
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptHeadOfficeReturn.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Head Office Return")))
        End Sub
    End Class

    ''' <summary>The Supplier Credit Note report of the stock and purchasing screens: its rows are the data source the screen sets.</summary>
    Public Class rptSupplierCreditNote
        Inherits ReportClass

        Public Sub New()
            MyBase.New()
            ResourceName = "rptSupplierCreditNote.rpt"
            ReportDefinition.Sections.Add(New Section("ReportHeaderSection1", AreaSectionKind.ReportHeader, New TextObject("txtTitle", "Supplier Credit Note")))
        End Sub
    End Class

End Namespace
