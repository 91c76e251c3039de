Partial Public Class frmSupplierSetup

    ''' <summary>The supplier's global catalogue ID, placed on the Advanced tab by the designer.</summary>
    Friend WithEvents txtCalritroGlobalID As callarel.IntegerTextBox

End Class
