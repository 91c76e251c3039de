Option Compare Text

''' <summary>
''' The kinds of file that the import and export templates (ImportExportTemplates) serve. The
''' forms that open the import name some kinds otherwise than the import presenter reads them:
''' those names share the value of the kind that is imported (the price book commission screen's
''' file is the product commission import, the combination commission screen's the matrix import
''' that the presenter reads as VendorPriceBookProductCommission, the B2B connecting screen's the
''' B2B connect tree).
''' </summary>
Public Enum ImportExportTypes
    Product = 1
    PriceBookProductCommission = 5
    VendorPriceBookProductCommission = 6
    SellingPriceBookProduct = 7
    B2BConnectTree = 8
    ImportPriceBookCommission = PriceBookProductCommission
    PriceBookCombinationCommission = VendorPriceBookProductCommission
    B2BConnection = B2BConnectTree
End Enum
