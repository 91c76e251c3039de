Partial Public Class frmProductSetup

    ''' <summary>
    ''' The product's global catalogue ID (tblProduct.CalritroProductID), which the designer does
    ''' not place: the form reads and clears it with the other fields.
    ''' </summary>
    Friend txtCalritroGlobalID As New System.Windows.Forms.TextBox

End Class
