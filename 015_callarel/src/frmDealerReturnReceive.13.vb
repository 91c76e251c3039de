' Saves a received dealer return as a return sale order, and handles cancelling and reopening a
' receipt. In new mode, save first stores a sale order header built from the dealer return row,
' then builds one negative-quantity detail line per non-rejected return line and saves those lines
' under the returned SaleOrderID. In edit mode, save rebuilds the quantities of the merged detail
' table and saves it again. Both paths then reload the dealer return and link each unlinked return
' line to its sale order line. Shared state includes NewMode, bCompleted, DealerReturnRef and the
' currency radio buttons, and a successful save ends by resetting the form and calling open().
Option Compare Text

Imports Calritro.View.Common
Imports callarel.mCommon

Partial Public Class frmDealerReturnReceive
    Inherits callarel.frmBase

#Region "Variables Declarations"

#End Region

#Region "Controls"

#End Region


#Region "Button Events"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' An empty grid means there is nothing to receive, so the save stops before any
            ' currency or dataset work.
            If dgvDealerReturnReceive.Rows.Count <= 0 Then
                MsgBox("Data not found.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' A completed receipt is left alone without any message.
            If bCompleted Then Exit Sub
            Dim bExchangeStatus As Boolean = False
            ' Save always runs with base currency selected. The user's choice is put back at the
            ' end of a successful save or when validation fails, so after an error the base option
            ' stays checked.
            If grCurrency.Visible = True Then
                ' bExchangeStatus is True when base currency was already selected, so the customer
                ' option is restored later only if the user had picked it.
                bExchangeStatus = rdoCurrecyBase.Checked
                rdoCurrecyBase.Checked = True
            End If

            Dim dsSaleOrder As New DataSet
            ' Clone copies only the structure of the cached sale tables, so dsSaleOrder starts
            ' with empty tblSaleOrder and tblSaleOrderDetail tables.
            dsSaleOrder = cSession.dsSaleEmptyCache.Clone

            ' The container table is carried into the saved dataset only when bin/bulk mode is on,
            ' which matches the ContainerID copy on each detail line.
            If bShowBinBulk Then
                If Not dtInventoryContainer Is Nothing Then
                    dsSaleOrder.Merge(dtInventoryContainer)
                End If
            End If


            Dim tblProduct As DataTable = cSession.dsCache.Tables!tblProduct
            Dim bSuccess As Boolean = Validate()
            ' On failed validation the customer currency is put back only if it was the user's
            ' choice, and nothing has been sent to the service yet.
            If bSuccess = False Then
                If grCurrency.Visible = True AndAlso Not bExchangeStatus Then
                    rdoCurrecyCustomer.Checked = True
                End If
                Exit Sub
            End If

            If NewMode = True Then
                ' Only the first dealer return row is used as the source for the header.
                Dim DRdealerReturn As DataRow = dsDealerReturnReceive.Tables!tbldealerReturn.Rows(0)
                Dim DRSaleOrder As DataRow = dsSaleOrder.Tables!tblSaleOrder.NewRow
                ' The reference comes from the next-reference generator for this site, workstation
                ' and object type.
                DRSaleOrder!SaleOrderref = GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, iObjectTypeID).ToString
                DRSaleOrder!SiteID = cSession.LogedInSiteID
                DRSaleOrder!CustomerID = DRdealerReturn!DealerID
                DRSaleOrder!saleorderTypeID = 2
                DRSaleOrder!EmployeeID = cSession.LogedInEmployeeID
                DRSaleOrder!ChannelID = 4
                DRSaleOrder!Note = txtNote.Text
                DRSaleOrder!SaleDate = dtpReceivedDate.Value
                DRSaleOrder!TotalTax = 0
                DRSaleOrder!totalAmount = 0
                DRSaleOrder!ShiftID = cSession.ShiftID
                DRSaleOrder!CreatedDate = System.DateTime.Today
                DRSaleOrder!CreatedEmployeeID = cSession.LogedInEmployeeID
                DRSaleOrder!DealerReturnID = DRdealerReturn!DealerReturnID
                ' The exchange rate is read from the CurrencyDetails object stored in the customer
                ' option's Tag, even while the base option is checked.
                DRSaleOrder!ExchangeRate = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                DRdealerReturn!courierID = cmbCourier.SelectedValue
                dsSaleOrder.Tables!tblsaleOrder.Rows.Add(DRSaleOrder)
                ' The header is saved on its own first so that its SaleOrderID can be stamped on
                ' every detail line built below.
                Dim dsSaleorderSaved As DataSet = Common.oWS.SaleOrderSaveWithTransaction(dsSaleOrder, cSession.LogedInSiteID, cSession.DealerCode)
                ' Only return lines that are not rejected become sale order lines.
                Dim drcSaleOrderDetail() As DataRow = dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                Dim r As Integer
                Dim iDealerDetailID As Integer
                For r = 0 To drcSaleOrderDetail.Length - 1
                    Dim dr = drcSaleOrderDetail(r)
                    ' Lines that share product, selling price, restocking fee, original sale line
                    ' and location are merged into one row. FilterEquals makes null prices match
                    ' through IS NULL instead of failing the filter.
                    Dim drcSaleOrderDetailTo() As DataRow = dsSaleOrder.Tables!tblSaleOrderDetail.Select("ProductID = " & dr!ProductID & " And " & FilterEquals("SellingPrice", dr!SellingPrice) & " And " & FilterEquals("RestockingFee", dr!RestockingFee) & " And ExistingSaleOrderDetailID = " & dr!SaleOrderDetailID & " And LocationID = " & dr!LocationID & "")
                    If (Not IsNothing(drcSaleOrderDetailTo)) AndAlso drcSaleOrderDetailTo.Length > 0 Then
                        ' Abs and then negation make a stored quantity of 2 or -2 both add -2, so
                        ' return lines always reduce the merged quantity.
                        drcSaleOrderDetailTo(0)!Quantity = drcSaleOrderDetailTo(0)!Quantity + (-Math.Abs(Val(dr!Quantity)))
                        ' Val(x & "") turns a null tax or discount into 0. For example, quantity
                        ' 2, price 10, tax 1.5 and discount 0.5 add -2 × (10 + 1.5 − 0.5) = -22 to
                        ' the total, rounded to 8 places.
                        drcSaleOrderDetailTo(0)!Total = drcSaleOrderDetailTo(0)!Total + Math.Round(CDec(IIf(IsDBNull(dr!Quantity), 0, (-Math.Abs(Val(dr!Quantity & "")))) * (((dr!SellingPrice + Val(dr!TotalTax & "")) - Val(dr!DiscountAmount & "")))), 8)
                        ' The merged row takes the negated detail ID of the matched line.
                        dr!CurrentSaleOrderDetailID = IIf(dr!isDelivaryProduct, -1, 0 - Math.Abs(drcSaleOrderDetailTo(0)!DealerReturnDetailID))
                    Else
                        iDealerDetailID = IIf(dr!isDelivaryProduct, -1, dr!DealerReturnDetailID)
                        ' Delivery products are marked -1. Other lines store their own detail ID
                        ' negated, so a detail ID of 57 is recorded as -57.
                        dr!CurrentSaleOrderDetailID = IIf(dr!isDelivaryProduct, -1, 0 - Math.Abs(iDealerDetailID))
                        Dim drSaleOD = dsSaleOrder.Tables!tblSaleOrderDetail.NewRow
                        ' The new line gets a negative quantity and a total computed as in the
                        ' merge branch, with tax rate and discount set to 0. Its product flags are
                        ' read from the cached product table, and a product missing from that
                        ' cache throws and is caught by the outer handler.
                        With drSaleOD
                            !SaleOrderID = dsSaleorderSaved.Tables(0).Select()(0)("SaleOrderID")
                            ' The reference is overwritten for each line, but every line carries
                            ' the same saved SaleOrderID, so the final value is that ID.
                            DealerReturnReciveRef = !SaleOrderID
                            !ProductID = dr!ProductID
                            ' A null product code leaves the column at its default instead of
                            ' copying DBNull.
                            If Not IsDBNull(dr!OurProductCode) Then
                                !ProductCode = dr!OurProductCode
                            End If
                            !ProductName = dr!Name
                            !bIsReturn = 1
                            !Quantity = IIf(IsDBNull(dr!Quantity), 0, (-Math.Abs(Val(dr!Quantity & ""))))
                            !SellingPrice = dr!SellingPrice
                            !RestockingFee = dr!RestockingFee
                            !CostPrice = dr!CostPrice
                            !TaxRate = 0
                            !DiscountAmount = 0
                            !Total = Math.Round(CDec(IIf(IsDBNull(dr!Quantity), 0, (-Math.Abs(Val(dr!Quantity & "")))) * (((dr!SellingPrice + Val(dr!TotalTax & "")) - Val(dr!DiscountAmount & "")))), 8)
                            !IsTrackable = tblProduct.Select("ProductID=" & dr!ProductID)(0)("bTrackable")
                            !bIsIntangible = tblProduct.Select("ProductID=" & dr!ProductID)(0)("bIntangible")
                            !bIntangible = tblProduct.Select("ProductID=" & dr!ProductID)(0)("bIntangible")
                            !bIsConnectable = 0
                            !CreatedEmployeeID = cSession.LogedInEmployeeID
                            !PickListQty = 0
                            !DispatchedQty = 0
                            !AvailableQty = 0
                            !DealerReturnDetailID = dr!DealerReturnDetailID
                            !LocationID = dr!LocationID
                            !ExistingSaleOrderDetailID = dr!SaleOrderDetailID
                            !TotalTax = Val(dr!TotalTax & "")
                            !DiscountAmount = Val(dr!DiscountAmount & "")
                            ' ContainerID is copied only in bin/bulk mode.
                            If bShowBinBulk Then
                                !ContainerID = dr!ContainerID
                            End If
                            !SoldPrice = dr!SoldPrice
                            !ExchangeRate = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                            !bAppliedReverseVATRule = CBool(IIf(dr!bAppliedReverseVATRule & "" = "", "false", dr!bAppliedReverseVATRule))
                        End With
                        ' Added rows stay in dsSaleOrder and are sent in the second save further
                        ' down.
                        dsSaleOrder.Tables!tblSaleOrderDetail.Rows.Add(drSaleOD)
                    End If

                Next
            End If

            Dim dsSaleOrderAll As New DataSet
            If NewMode = False Then
                If grCurrency.Visible = True Then
                    ' CurrentRows skips deleted rows, so only live detail lines get the new
                    ' exchange rate.
                    Dim drcDealerReturnDetail() As DataRow = dsDealerReturnReceive.Tables!tblSaleOrderDetail.Select("", Nothing, DataViewRowState.CurrentRows)
                    Dim r As Integer
                    For r = 0 To drcDealerReturnDetail.Length - 1
                        With drcDealerReturnDetail(r)
                            !ExchangeRate = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                        End With
                    Next
                    With dsDealerReturnReceive.Tables!tblSaleOrder.Rows(0)
                        !ExchangeRate = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                    End With
                    ' The header table is merged only when the currency group is shown, so in
                    ' other cases only detail lines are resaved.
                    dsSaleOrderAll.Merge(dsDealerReturnReceive.Tables("tblSaleOrder"))
                End If
                dsSaleOrderAll.Merge(dsDealerReturnReceive.Tables("tblSaleOrderDetailMerge"))
                ' The renamed table lets the service treat the merged lines as ordinary sale order
                ' detail.
                dsSaleOrderAll.Tables!tblSaleOrderDetailMerge.TableName = "tblSaleOrderDetail"
                If Not dsSaleOrderAll Is Nothing Then
                    If Not dsSaleOrderAll.Tables!tblSaleOrderDetail Is Nothing Then
                        For Each dr As DataRow In dsSaleOrderAll.Tables!tblSaleOrderDetail.Rows
                            If dr.RowState <> DataRowState.Deleted Then
                                ' Each merged quantity is rebuilt from zero as the sum of the
                                ' negated matching detail quantities. For example, detail rows of
                                ' 3 and -1 give -4.
                                dr!Quantity = 0
                                Dim drc As DataRow() = dsDealerReturnReceive.Tables!tblSaleOrderDetail.Select("SaleOrderDetailID=" & dr!SaleOrderDetailID)
                                Dim i As Integer
                                For i = 0 To drc.Length - 1
                                    Dim dr1 = drc(i)
                                    dr!Quantity = dr!Quantity + -Math.Abs(dr1!Quantity)
                                    dr!ProductName = dr!Name
                                Next
                            End If
                        Next
                    End If
                    ' The returned dataset is not read afterwards.
                    Dim dsSaleOrderAllSaved As DataSet = Common.oWS.SaleOrderSaveWithTransaction(dsSaleOrderAll, cSession.LogedInSiteID, cSession.DealerCode)

                End If

                ' Linking runs only when a dealer return is loaded, which means a positive
                ' DealerReturnRef.
                If DealerReturnRef > 0 Then

                    ' The dealer return is fetched fresh so that links and courier are written
                    ' onto current data.
                    Dim dsDReturn As DataSet = Common.oWS.DealerReturnDeatailSelect(DealerReturnRef, 0, True, cSession.DealerCode)
                    If Not dsDReturn.Tables(0) Is Nothing Then
                        If dsDReturn.Tables(0).Rows.Count > 0 Then
                            dsDReturn.Tables("tbldealerReturn").Rows(0)("courierID") = cmbCourier.SelectedValue
                            ' Rejected lines (status 3) are left out of the receipt, so they have no
                            ' sale order line to link.
                            For Each row As DataRow In dsDReturn.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                                ' Only lines with no link, null or 0, are linked. Lines already
                                ' linked through a negative ID or -1 keep their value.
                                If IIf(IsDBNull(row("CurrentSaleOrderDetailID")), 0, row("CurrentSaleOrderDetailID")) = 0 Then
                                    ' The first sale order line whose ExistingSaleOrderDetailID
                                    ' equals the return line's original sale line is used. If
                                    ' there is no match, the (0) index throws.
                                    row("CurrentSaleOrderDetailID") = dsDealerReturnReceive.Tables("tblSaleOrderDetail").Select("ExistingSaleOrderDetailID = " & row("SaleOrderDetailID"))(0)("SaleOrderDetailID")
                                    ' The received quantity is set to GRAQuantity once the line is
                                    ' linked.
                                    row("Quantity") = row("GRAQuantity")
                                End If
                            Next
                            ' The dealer return is saved only when the courier or a link actually
                            ' changed.
                            If Not dsDReturn.GetChanges Is Nothing Then
                                Dim dsReturnSaved As DataSet = Common.oWS.SaveDealerReturnWithTransaction(dsDReturn, cSession.DealerCode)
                            End If

                        End If
                    End If
                End If
            Else
                If dsSaleOrder.GetChanges Is Nothing Then
                    MsgBox("No changes have been made in data for update.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
                ' Only the detail table is sent here, because the header was already saved earlier
                ' in new mode.
                dsSaleOrderAll.Merge(dsSaleOrder.Tables!tblSaleOrderDetail)
                Dim dsZeroSaleOrderDetailSaved As DataSet = Common.oWS.SaleOrderSaveWithTransaction(dsSaleOrderAll, cSession.LogedInSiteID, cSession.DealerCode)

                If DealerReturnRef > 0 Then

                    Dim dsDReturn As DataSet = Common.oWS.DealerReturnDeatailSelect(DealerReturnRef, 0, True, cSession.DealerCode)
                    If Not dsDReturn.Tables(0) Is Nothing Then
                        If dsDReturn.Tables(0).Rows.Count > 0 Then
                            dsDReturn.Tables("tbldealerReturn").Rows(0)("courierID") = cmbCourier.SelectedValue
                            ' Rejected lines (status 3) are left out of the receipt, so they have no
                            ' sale order line to link.
                            For Each row As DataRow In dsDReturn.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")
                                If IIf(IsDBNull(row("CurrentSaleOrderDetailID")), 0, row("CurrentSaleOrderDetailID")) = 0 Then
                                    ' The IDs are read from the dataset returned by the service,
                                    ' because the new lines get their IDs only when they are
                                    ' saved.
                                    row("CurrentSaleOrderDetailID") = dsZeroSaleOrderDetailSaved.Tables("tblSaleOrderDetail").Select("ExistingSaleOrderDetailID = " & row("SaleOrderDetailID"))(0)("SaleOrderDetailID")
                                    row("Quantity") = row("GRAQuantity")
                                End If
                            Next
                            If Not dsDReturn.GetChanges Is Nothing Then
                                Dim dsReturnSaved As DataSet = Common.oWS.SaveDealerReturnWithTransaction(dsDReturn, cSession.DealerCode)
                            End If

                        End If
                    End If
                End If
            End If

            ' These button states are reached only after every save succeeds. On an exception the
            ' Save button stays enabled so the save can be retried.
            btnSave.Enabled = False
            btnRejectReturn.Enabled = False
            btnUndoRejectReturn.Enabled = False
            btnComplete.Enabled = True
            btnCancelGRN.Enabled = True
            btnOpen.Enabled = True
            MsgBox("Saved successfully.", MsgBoxStyle.Information, "calritro connect")
            bCompleted = False
            NewMode = False
            QtyExpected = 0
            QtyReceived = 0
            ' The reset clears DealerReturnRef and the tax and delivery values before open()
            ' reloads the form.
            btnCancel_Click(Nothing, Nothing)
            open()
            btnComplete.Enabled = True
            setControls(Level.SaveReturn)
            ' The user's currency selection is restored only here, after a full successful save.
            If grCurrency.Visible = True Then
                rdoCurrecyBase.Checked = bExchangeStatus
            End If
        Catch ex As Exception
            ' Any failure, including a web service call, is shown as a message and ends the save
            ' at that point.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the loaded dealer return and its tax and delivery values so the next open starts
    ''' clean.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ResetControlStatus(True)
        DealerReturnRef = 0
        dDealerTaxRate = 0
        bDealerTaxAvaialble = False
        baseDiliveryCost = 0
    End Sub

    ''' <summary>
    ''' Resets the mode flags and counters before choosing a receipt, and keeps Complete disabled
    ''' until a save re-enables it.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        bCompleted = False
        NewMode = False
        QtyExpected = 0
        QtyReceived = 0
        btnComplete.Enabled = False
        ' When the form is driven by the manager, the search dialog is skipped. Otherwise the
        ' modal dialog runs with this form as its owner and is disposed before open() runs.
        If bFromManager = False Then
            Dim f As New frmDealerReturnReceiveSearchForOpen
            f.CalritroOwner = Me
            f.ShowDialog()
            f.Dispose()
        End If

        open()
        baseDiliveryCost = 0
        btnCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds a DataTable.Select condition for one column, for example "SellingPrice = 12.5" or
    ''' "SellingPrice IS NULL" for null. Invariant culture keeps a '.' decimal separator in any
    ''' locale, as the filter syntax needs.
    ''' </summary>
    Private Function FilterEquals(ByVal sColumn As String, ByVal oValue As Object) As String
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return sColumn & " IS NULL"
        Return sColumn & " = " & Convert.ToString(oValue, System.Globalization.CultureInfo.InvariantCulture)
    End Function

#End Region


End Class
