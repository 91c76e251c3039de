Option Compare Text

''' <summary>
''' The kinds of file that the import and export templates (ImportExportTemplates) serve.
''' </summary>
Public Enum ImportExportTypes
    Product = 1
    B2BConnection = 2
    ImportPriceBookCommission = 3
    PriceBookCombinationCommission = 4
    PriceBookProductCommission = 5
    VendorPriceBookProductCommission = 6
    SellingPriceBookProduct = 7
    B2BConnectTree = 8
End Enum
