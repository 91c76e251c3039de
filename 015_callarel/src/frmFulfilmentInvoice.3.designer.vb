Partial Class frmFulfilmentInvoice
    Inherits callarel.frmBase

End Class
