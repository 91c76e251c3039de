Option Compare Text

''' <summary>
''' The application scope that frmDBUpdate checks the database-update right in: this client's
''' application number, the one mCommon.Main checks the update right (1006) in.
''' </summary>
Public Enum wsFunctionScope
    UpdateDB = 2
End Enum
