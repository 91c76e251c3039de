Partial Class frmProductSetup
    Inherits callarel.frmBase

End Class
