' Handles the grid and button events of the channel product search form; Option Compare Text makes
' string comparisons in this file case-insensitive. Cell validation checks typed quantities
' against stock for distribution sales and keeps local and foreign-currency prices in step for FC
' dealers. The availability and supplier-code buttons act on the row current in mdvResult's
' currency manager, and may open the supplier product details dialog first so that a supplier code
' exists before availability is checked. UpdateLocalProductPrice writes a new price into the
' cached product tables and commits it there.
Option Compare Text
Option Explicit On
Imports Calritro.View.Common.cSession
Partial Public Class frmProductSearchForChannels
    Inherits frmBase

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Double-click reuses the Select button's handler, so it behaves like pressing Select; in
    ''' multi-select mode it does nothing, and any error is silently ignored.
    ''' </summary>
    Private Sub dgvDetails_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellDoubleClick
        Try
            If mbWithMultipleSelect = False Then
                btnSelect_Click(sender, e)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sorting reorders the rows, so the editable-cell colouring is reapplied after every sort.
    ''' </summary>
    Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted
        Try
            mCommon.GridStylingSetEditableColor(dgvDetails)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs before the edited value is committed, so the typed text is read from EditingControl;
    ''' setting e.Cancel keeps the user in the cell until the value is changed.
    ''' </summary>
    Private Sub dgvDetails_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvDetails.CellValidating
        Try
            If mdsProductDetails Is Nothing Then Exit Sub
            Dim dgCell As DataGridViewCell = dgvDetails.Item(e.ColumnIndex, e.RowIndex)

            Dim dvSearch As DataView = mdsProductDetails.Tables("tblProductSearch").DefaultView
            If dvSearch Is Nothing Then Exit Sub
            ' An empty table exits here, before cm.Current is read below.
            If dvSearch.Table.Rows.Count = 0 Then Exit Sub
            ' ProductID comes from the current position of the search table's default view, not
            ' from e.RowIndex, so it names the edited row only when that view's current row is the
            ' row being edited.
            Dim cm As CurrencyManager = CType(BindingContext(dvSearch), CurrencyManager)
            Dim intProductID As Integer = CType(CType(cm.Current, DataRowView)("ProductID"), Integer)

            Dim EditingControl As Control = dgvDetails.EditingControl
            If dgCell.IsInEditMode = True Then
                If mbDisallowBackOrderSales = True Then
                    If miSaleChannel = mCommon.SaleOrderChannel.Distribution Then
                        If e.RowIndex >= 0 Then
                            Dim drSearch As DataRow = Nothing
                            ' Takes the first row with that ProductID; if none matches, the index
                            ' throws and the catch below shows the message.
                            drSearch = mdsProductDetails.Tables("tblProductSearch").Select("ProductID=" + intProductID.ToString)(0)
                            If Not EditingControl Is Nothing Then
                                If EditingControl.Text.Trim <> "" Then
                                    ' Val reads only the leading number of the text, so "5abc"
                                    ' gives 5 and non-numeric text gives 0; with QtyInStock 3, an
                                    ' entry of 5 is cancelled and 2 passes.
                                    If drSearch.Item("QtyInStock") < Val(IIf(IsDBNull(EditingControl.Text), 0, EditingControl.Text)) Then
                                        MessageBox.Show("Do not allow back order sales.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        e.Cancel = True
                                    ElseIf drSearch.Item("QtyInStock") <= 0 Then
                                        ' Reached when the entry fits the stock, yet still rejects
                                        ' every entry when stock is zero or below, e.g. stock 0
                                        ' and entry 0.
                                        MessageBox.Show("Do not allow back order sales.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        e.Cancel = True
                                    End If
                                End If
                            End If
                        End If

                    End If
                End If

                'Price converter
                If mIsFCDealer = True AndAlso (e.ColumnIndex = 7 Or e.ColumnIndex = 8) Then
                    If e.RowIndex >= 0 Then
                        If Not EditingControl Is Nothing Then
                            If EditingControl.Text.Trim <> "" Then
                                ' Column 7 holds the local price and column 8 the foreign-currency
                                ' price; editing one rewrites the other, so with a rate of 2,
                                ' typing 10 in column 7 sets FCPrice to 20, and typing 20 in
                                ' column 8 sets SellingPrice to 10.
                                If e.ColumnIndex = 7 Then
                                    dgvDetails.Item("FCPrice", e.RowIndex).Value = Val(IIf(IsDBNull(EditingControl.Text), 0, EditingControl.Text)) * mExchangeRate
                                ElseIf e.ColumnIndex = 8 Then
                                    dgvDetails.Item("SellingPrice", e.RowIndex).Value = Val(IIf(IsDBNull(EditingControl.Text), 0, EditingControl.Text)) / mExchangeRate
                                End If
                            End If

                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            ' e.Cancel is not set on this path, so the edit is still accepted after the message.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCheckAvailability_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAvailability.Click
        Try
            If dgvDetails.RowCount = 0 Then
                Exit Sub
            End If

            ' Owners other than the two fulfilment forms get no dialog; only the cursor is reset.
            If TypeOf SalestarOwner Is frmSaleFulfillment Or TypeOf SalestarOwner Is frmCallCentreFullfillmentConnectionWizard Then
                Dim cmR As CurrencyManager = CType(Me.BindingContext(mdvResult), CurrencyManager)
                ' Appending "" turns DBNull into an empty string, which then fails the Integer
                ' conversion and lands in the catch.
                Dim intProductID As Integer = CType(CType(cmR.Current, DataRowView)("ProductID") & "", Integer)

                If mbFulfillments Then
                    Dim cm As CurrencyManager = CType(Me.BindingContext(mdvResult), CurrencyManager)
                    ' A missing code, empty or DBNull, opens the supplier dialog; the row is read
                    ' again afterwards, and if the code is still missing the availability window
                    ' is not opened.
                    If CType(cm.Current, DataRowView)("SupplierProductCode").Equals("") Or CType(cm.Current, DataRowView)("SupplierProductCode").Equals(DBNull.Value) Then
                        AddSupplierProductDetails()
                        If CType(cm.Current, DataRowView)("SupplierProductCode").Equals("") Or CType(cm.Current, DataRowView)("SupplierProductCode").Equals(DBNull.Value) Then
                            Exit Sub
                        End If
                    End If
                End If

                Me.Cursor = Cursors.WaitCursor

                Dim frmCheckAvalibility As New frmCheckAvalibilty(mTPointSupplierID, intProductID, -1)
                frmCheckAvalibility.SalestarOwner = Me
                ' CallCentre maps to "CALLCENTRE"; every other channel is sent as "RETAIL".
                If miSaleChannel = mCommon.SaleOrderChannel.CallCentre Then
                    frmCheckAvalibility.Channel = "CALLCENTRE"
                Else
                    frmCheckAvalibility.Channel = "RETAIL"
                End If
                frmCheckAvalibility.StartPosition = FormStartPosition.CenterParent
                frmCheckAvalibility.ShowDialog()
                ' The modal dialog is disposed explicitly once it closes.
                frmCheckAvalibility.Dispose()
            End If
            ' The catch resets the cursor as well, so the wait cursor is not left behind on either
            ' path.
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub
    Private Sub btnChangeSupplierCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeSupplierCode.Click
        Try

            If dgvDetails.RowCount = 0 Then
                Exit Sub
            End If

            ' The dialog opens for fulfilment owners only when mbFulfillments is set; otherwise it
            ' opens for distribution sales with a supplier ID above zero.
            If TypeOf SalestarOwner Is frmSaleFulfillment Or TypeOf SalestarOwner Is frmCallCentreFullfillmentConnectionWizard Then
                Dim cmR As CurrencyManager = CType(Me.BindingContext(mdvResult), CurrencyManager)
                Dim intProductID As Integer = CType(CType(cmR.Current, DataRowView)("ProductID") & "", Integer)

                If mbFulfillments Then
                    Dim cm As CurrencyManager = CType(Me.BindingContext(mdvResult), CurrencyManager)
                    AddSupplierProductDetails()


                End If

            ElseIf miSaleChannel = mCommon.SaleOrderChannel.Distribution And mTPointSupplierID > 0 Then
                Dim cm As CurrencyManager = CType(Me.BindingContext(mdvResult), CurrencyManager)
                AddSupplierProductDetails()

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the modal supplier details dialog for the current row of mdvResult; errors are
    ''' reported here rather than passed back, so callers continue and must re-read the row
    ''' themselves.
    ''' </summary>
    Private Sub AddSupplierProductDetails()
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(mdvResult), CurrencyManager)
            Dim intProductID As Integer = CInt(CType(cm.Current, DataRowView)("ProductID"))
            Dim frm As New frmSupplierProductDetails(mTPointSupplierID, intProductID, False, "SupplierProductCode")
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub UpdateLocalProductPrice(ByVal intProductID As Integer, ByVal decPrice As Decimal)
        Try
            Dim tblProduct As DataTable = dsCache.Tables("tblProduct")
            Dim drProduct As DataRow
            Dim drProductArray As DataRow()
            Dim idx As Integer
            ' Every cached product row with this ID is updated, not just the first one.
            drProductArray = tblProduct.Select("ProductID =" & intProductID)
            For idx = 0 To drProductArray.Length - 1
                drProduct = drProductArray(idx)
                ' Consumer pricing also overwrites RetailPrice, while SellingPrice is set for
                ' every price type.
                If miPriceTypeID = mCommon.PriceType.Consumer Then
                    drProduct.Item("RetailPrice") = decPrice
                End If
                drProduct.Item("SellingPrice") = decPrice
            Next
            ' AcceptChanges marks the edited rows as unchanged, so these cache updates do not show
            ' up as pending changes.
            tblProduct.AcceptChanges()

            Dim drProductPrice As DataRow
            Dim drProductPriceArray As DataRow()
            Dim idx2 As Integer
            drProductPriceArray = dsCache.Tables("tblProductPrice").Select("ProductID =" & intProductID)
            For idx2 = 0 To drProductPriceArray.Length - 1
                drProductPrice = drProductPriceArray(idx2)

                ' Only the column that matches the current price type changes, e.g. DealerSpecial
                ' updates DealerSpecialPrice alone; any other price type leaves these rows as they
                ' were before they are accepted.
                Select Case miPriceTypeID
                    Case mCommon.PriceType.Consumer
                        drProductPrice.Item("RetailPrice") = decPrice

                    Case mCommon.PriceType.DealerSpecial
                        drProductPrice.Item("DealerSpecialPrice") = decPrice

                    Case mCommon.PriceType.DealerStandard
                        drProductPrice.Item("DealerStandardPrice") = decPrice

                End Select

            Next
            dsCache.Tables("tblProductPrice").AcceptChanges()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
