' Keeps the purchase-order detail grid consistent as the user edits it. When a row's select
' checkbox, chosen quantity or price changes, the row's line total is recomputed, the selection
' follows the quantity, and the order total is recalculated by CalculatePOTotalByVATRule or
' CalculatePOTotal, chosen by mbVATRule. For suppliers whose row has IsPOIntegratedSupplier set,
' iSupResponseID limits which quantity edits are allowed and resets the ones it rejects. Checkbox
' edits are committed at once, so CellValueChanged fires on the click itself.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.Reports
Imports mCommon = Calritro.View.Common.mCommon
Imports Calritro.View.Utility

Partial Public Class frmPurchaseOrder
    Inherits callarel.ReportPageBase

#Region "Declaration"
#End Region

    Private Sub dgvDetails_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellValueChanged
        Try
            ' Detached so that values written back into the grid below do not re-enter this
            ' handler; the Finally block reattaches it even when an exception occurs.
            RemoveHandler Me.dgvDetails.CellValueChanged, AddressOf Me.dgvDetails_CellValueChanged

            ' Header cells report -1 for their row or column, so those events are ignored.
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then

                'Calculate total when checkbox checked/unchecked
                If Me.dgvDetails.Columns(e.ColumnIndex).Name = "bActionSelect" Then
                    If mbVATRule = True Then
                        Call CalculatePOTotalByVATRule()
                    Else
                        Call CalculatePOTotal()
                    End If
                End If

                'Validate SupResponse and ChosenQty
                If Me.cmbSupplier.SelectedItem IsNot Nothing AndAlso CType(Me.cmbSupplier.SelectedItem, System.Data.DataRowView).Row("IsPOIntegratedSupplier") = True Then

                    Select Case iSupResponseID
                        Case 2, 4
                            ' Response codes 2 and 4 act on the grid's current row rather than
                            ' e.RowIndex: a row with an allocated quantity is forced to be
                            ' selected.
                            If Me.dgvDetails.CurrentRow.Cells("SupplierAllocatedQty").Value > 0 AndAlso _
                               Me.dgvDetails.CurrentRow.Cells("BactionSelect").Value = False Then
                                Me.dgvDetails.CurrentRow.Cells("BactionSelect").Value = True
                                Me.dgvDetails.RefreshEdit()
                            End If

                            ' A saved row (one with a PurchaseOrderDetailID) is reset to back
                            ' order plus allocated when nothing is back ordered or the chosen
                            ' quantity drops below the allocation. For example, with back order 5,
                            ' allocated 3 and chosen 2, a message is shown and the chosen quantity
                            ' becomes 8.
                            If Me.dgvDetails.CurrentRow.Cells("SupplierBackOrderQty").Value = 0 OrElse _
                               Me.dgvDetails.CurrentRow.Cells("SupplierAllocatedQty").Value > Me.dgvDetails.CurrentRow.Cells("ChosenOrderQty").Value Then
                                If Not IsDBNull(Me.dgvDetails.CurrentRow.Cells("PurchaseOrderDetailID").Value) Then
                                    mCommon.MsgBox("Only back ordered products can be changed and order quantity should not lower than supplier allocated Quantity.", MsgBoxStyle.Information, "calritro connect")
                                    Me.dgvDetails.CurrentRow.Cells("ChosenOrderQty").Value = Me.dgvDetails.CurrentRow.Cells("SupplierBackOrderQty").Value + Me.dgvDetails.CurrentRow.Cells("SupplierAllocatedQty").Value
                                    Me.dgvDetails.RefreshEdit()
                                End If
                            Else

                            End If
                        ' Codes 1 and 3 lock a saved row: its quantity is reset to the supplier
                        ' allocation and the row is selected.
                        Case 1, 3

                            If Not IsDBNull(Me.dgvDetails.CurrentRow.Cells("PurchaseOrderDetailID").Value) Then
                                mCommon.MsgBox("Supplier confirmed and allocated, cannot change order quantity.", MsgBoxStyle.Information, "calritro connect")
                                Me.dgvDetails.CurrentRow.Cells("ChosenOrderQty").Value = Me.dgvDetails.CurrentRow.Cells("SupplierAllocatedQty").Value
                                Me.dgvDetails.CurrentRow.Cells("BactionSelect").Value = True
                                Me.dgvDetails.RefreshEdit()
                            End If
                    End Select

                    Call colorGridRows()
                End If

                If Me.dgvDetails.Columns(e.ColumnIndex).Name = "ChosenOrderQty" Or Me.dgvDetails.Columns(e.ColumnIndex).Name = "ProductPrice" Then
                    ' The line total is quantity times price, with DBNull counted as 0; for
                    ' example, 4 at 2.50 gives 10.00.
                    Me.dgvDetails.Rows(e.RowIndex).Cells("decTotal").Value = CDec(IIf(IsDBNull(Me.dgvDetails.Rows(e.RowIndex).Cells("ChosenOrderQty").Value), 0, Me.dgvDetails.Rows(e.RowIndex).Cells("ChosenOrderQty").Value)) * CDec(IIf(IsDBNull(Me.dgvDetails.Rows(e.RowIndex).Cells("ProductPrice").Value), 0, Me.dgvDetails.Rows(e.RowIndex).Cells("ProductPrice").Value))
                    If CBool(Me.dgvDetails.Rows(e.RowIndex).Cells("bActionSelect").Value) = True Then
                        If Me.dgvDetails.Columns(e.ColumnIndex).Name = "ProductPrice" Then
                            If mbVATRule Then
                                Call CalculatePOTotalByVATRule()
                            Else
                                Call CalculatePOTotal()
                            End If
                        ElseIf Me.dgvDetails.Columns(e.ColumnIndex).Name = "ChosenOrderQty" Then
                            ' Because the handler is detached, clearing the selection here does
                            ' not re-run the checkbox branch above, so the total is recalculated
                            ' explicitly.
                            If CInt(IIf(IsDBNull(Me.dgvDetails.Rows(e.RowIndex).Cells("ChosenOrderQty").Value), 0, Me.dgvDetails.Rows(e.RowIndex).Cells("ChosenOrderQty").Value)) = 0 Then
                                Me.dgvDetails.Rows(e.RowIndex).Cells("bActionSelect").Value = 0
                                If mbVATRule Then
                                    Call CalculatePOTotalByVATRule()
                                Else
                                    Call CalculatePOTotal()
                                End If
                            Else
                                If mbVATRule Then
                                    Call CalculatePOTotalByVATRule()
                                Else
                                    Call CalculatePOTotal()
                                End If
                            End If
                        End If
                    Else
                        ' An unselected row whose quantity becomes positive is selected
                        ' automatically, and the total is recalculated for the same reason.
                        If CInt(IIf(IsDBNull(Me.dgvDetails.Rows(e.RowIndex).Cells("ChosenOrderQty").Value), 0, Me.dgvDetails.Rows(e.RowIndex).Cells("ChosenOrderQty").Value)) > 0 Then
                            Me.dgvDetails.Rows(e.RowIndex).Cells("bActionSelect").Value = 1
                            If mbVATRule Then
                                Call CalculatePOTotalByVATRule()
                            Else
                                Call CalculatePOTotal()
                            End If
                        End If
                    End If
                End If

                If Me.dgvDetails.Columns(e.ColumnIndex).Name = "ProductPrice" Then
                    ' The edited price (the current cell) is compared with decOriginalPrice: a
                    ' different price sets bActionPricePermanent to 1, and a matching price sets
                    ' it back to 0. The integrated and non-integrated branches both end with the
                    ' flag at 1.
                    If CDec(IIf(IsDBNull(Me.dgvDetails.CurrentCell.Value), 0, Me.dgvDetails.CurrentCell.Value)) <> CDec(IIf(IsDBNull(Me.dgvDetails.Rows(e.RowIndex).Cells("decOriginalPrice").Value), 0, Me.dgvDetails.Rows(e.RowIndex).Cells("decOriginalPrice").Value)) Then
                        If Me.cmbSupplier.SelectedItem IsNot Nothing AndAlso CType(Me.cmbSupplier.SelectedItem, System.Data.DataRowView).Row("IsPOIntegratedSupplier") = True Then
                            Me.dgvDetails.Rows(e.RowIndex).Cells("bActionPricePermanent").Value = 1
                        Else
                            If CBool(Me.dgvDetails.Rows(e.RowIndex).Cells("bActionPricePermanent").Value) = False Then
                                Me.dgvDetails.Rows(e.RowIndex).Cells("bActionPricePermanent").Value = 1
                            End If
                        End If
                    Else
                        Me.dgvDetails.Rows(e.RowIndex).Cells("bActionPricePermanent").Value = 0
                    End If
                End If
            End If

        Catch ex As Exception
            ' Errors are reported to the user and not rethrown, so the grid stays usable.
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            AddHandler Me.dgvDetails.CellValueChanged, AddressOf Me.dgvDetails_CellValueChanged
        End Try
    End Sub

    Private Sub dgvDetails_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvDetails.CurrentCellDirtyStateChanged
        Try
            ' Only Boolean cells are committed on becoming dirty; text cells still raise
            ' CellValueChanged when the edit ends.
            If Me.dgvDetails.CurrentCell.ValueType Is Type.GetType("System.Boolean") Then
                Me.dgvDetails.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
