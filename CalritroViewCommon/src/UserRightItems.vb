Option Compare Text

''' <summary>
''' User rights (function IDs) that the product screens check with VerifyUserRight and
''' CheckUserRight. The first commit holds no table of these IDs; they are numbered here apart from
''' the IDs the screens use as plain numbers.
''' </summary>
Public Enum UserRightItems
    ExportProducts = 1101
    ImportProduct = 1102
    ViewFinancialData = 1103
End Enum
