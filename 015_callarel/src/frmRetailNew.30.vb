' Clears the address and layaway bindings and keeps an edited line's quantity in step with the
' edit box. A changed quantity is passed to OnIncreaseQty or OnDecreaseQty as a difference, then
' iQty is updated and the edit total recalculated.
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports System.Security.Cryptography
Imports Calritro.View.Stock

Partial Public Class frmRetailNew
    Inherits frmBase

    Private Sub ResetAddress()
        Try
            ' Reset all address fields
            Me.cmbInvoiceAddress.DataSource = Nothing
            Me.txtInvoiceAddress.Text = String.Empty
            Me.cmbDeliveryAddress.DataSource = Nothing
            Me.txtDeliveryAddress.Text = String.Empty
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ResetLayaway()
        Try
            ' Reset Layaway Grid
            Me.dgvLayaway2.DataSource = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub OnQuantityChanged()
        Try
            Dim iCurrentQty As Integer
            ' TryParse leaves 0 for non-numeric text, so such an entry reduces the line by the
            ' whole stored quantity.
            Dim iOldQty As Integer : Integer.TryParse(Me.txtEditQty.Text.ToString(), iOldQty)
            ' Stored 5 and entered 8 gives 3, so OnIncreaseQty(3); entered 2 gives -3, so
            ' OnDecreaseQty(3).
            iCurrentQty = (iOldQty - Me.iQty)
            ' Exit Try skips both the iQty update and the recalculation when nothing changed.
            If iCurrentQty = 0 Then Exit Try

            If iCurrentQty > 0 Then
                OnIncreaseQty(iCurrentQty)
            Else
                OnDecreaseQty(Math.Abs(iCurrentQty))
            End If

            ' The stored quantity always follows the adjustment just applied to the line.
            Me.iQty = iOldQty
            CalculateEditTotal()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub InitializeEditQty()
        Try
            ' Reads Quantity from the dvSOD row that the form's CurrencyManager currently points
            ' at.
            Me.txtEditQty.Text = CStr(CType(CType(Me.BindingContext(dvSOD), CurrencyManager).Current, DataRowView)("Quantity"))
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
