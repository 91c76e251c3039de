' Lets the user set a supplier product code for the product selected in the grid, then copies that
' code into the matching despatchable-product row. A modal supplier product dialog runs between
' clearing sSupProCode and reading it back.
Option Compare Text

Partial Public Class frmDespatchDetail
    Inherits frmBase

#Region "Variables"
#Region "Public Variables"
#End Region
#End Region

#Region "Private Functions"
#Region "AddSupplierProductDetails"
    ''' <summary>
    ''' Add one Product in The selected supplier's product list 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddSupplierProductDetails()
        Try
            Dim cmThis As CurrencyManager
            Dim drvThis As DataRowView
            Dim iProductID As Integer
            Dim pfrmDetails As frmSupplierProductDetails
            Dim drProduct() As DataRow

            cmThis = CType(BindingContext(dgProduct.DataSource, dgProduct.DataMember), CurrencyManager)
            ' The grid's current row index is used directly as a position in
            ' mdvDespathebaleProducts, so the grid must show rows in the view's order.
            drvThis = mdvDespathebaleProducts(dgProduct.CurrentRowIndex)

            iProductID = CInt(drvThis("ProductID"))
            ' Cleared first so a code left over from an earlier call never triggers an update.
            sSupProCode = ""
            pfrmDetails = New frmSupplierProductDetails(iSupplierID, iProductID, True, "SupplierProductCode")
            pfrmDetails.CalritroOwner = Me
            pfrmDetails.StartPosition = FormStartPosition.CenterParent
            pfrmDetails.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            pfrmDetails.Dispose()

            If sSupProCode <> "" Then
                ' If no row has this ProductID, nothing changes. If several rows match, only the
                ' first one gets the code.
                drProduct = mdsDespathcableProducts.Tables(0).Select("ProductID=" & CStr(iProductID))

                If drProduct.Length > 0 Then
                    drProduct(0)("SupplierProductCode") = sSupProCode
                End If
            End If
        Catch ex As Exception
            ' Any failure is only reported to the user, with the form caption as the title.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
#End Region
#End Region
End Class
