Option Compare Text

''' <summary>
''' The main window's dashboard tabs (frmMain tbDashBoard): a tab control whose pages frmMain
''' fills by the employee's role.
''' </summary>
Public Class CustomTabControl
    Inherits TabControl
End Class
