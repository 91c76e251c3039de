Partial Class frmCustomerCall
    Inherits frmBase

End Class
