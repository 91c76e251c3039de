' Fills the goods-received form from the first row of mdsGRN and keeps the related edit and
' navigation helpers. ShowData treats a null DespatchID as a purchase-order receipt and any other
' value as an internal despatch receipt, loads the matching detail grid, and locks the form when
' StatusID1 is 3. LoadGRN fetches the data through Common.oWS, shows it, and then stores the
' last-update timestamp for later concurrency checks. The two CheckLocationStatus functions allow
' editing a product line only while its QTYReceived is not above zero. FinaliseGRN saves with the
' finalise flag and refreshes cached inventory, and the grid helpers move the binding position and
' return a ProductID or -1.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmGRNInternal
    Inherits frmBase


    ''' <summary>
    ''' Only row 0 of the first table is read, so an empty result throws and ends here as an error
    ''' message. No value is ever returned.
    ''' </summary>
    Private Function ShowData()
        Try
            Dim rowMain As DataRow = mdsGRN.Tables(0).Rows(0)
            ' The receipt type is chosen only by whether DespatchID is null. It decides which
            ' columns are read below and which detail loader runs.
            If rowMain.Item("DespatchID") Is DBNull.Value Then
                bIsInternalReceive = False
            Else
                bIsInternalReceive = True
            End If
            iGRNID = rowMain.Item("GRNID")
            If bIsInternalReceive = False Then
                ' Called in both branches, always after bIsInternalReceive has been set.
                SetReleventLableNames()
                '--- GRN PO -------------------------------------------
                iPurchaseOrderID = rowMain.Item("PurchaseOrderID")
                ' Tag holds the ID and Text the display name. The despatched site, PO and employee
                ' labels use the same pairing.
                lblReceivedAt.Tag = rowMain.Item("SiteID")
                lblReceivedAt.Text = rowMain.Item("SiteName")
                ReceivingSite = rowMain.Item("SiteID")
                lblDespatchedSite.Tag = rowMain.Item("SupplierID")
                ' When SupplierName is null the label keeps whatever text it already had.
                If rowMain.Item("SupplierName") IsNot DBNull.Value Then
                    lblDespatchedSite.Text = rowMain.Item("SupplierName")
                End If

                ' These dates are assigned without a null check, so a null here raises a cast
                ' error and skips the rest of the method.
                dtpReceived.Value = rowMain.Item("DateReceived")
                dtpDespatchedDate.Value = rowMain.Item("DateDespatched")
                lblPO.Tag = rowMain.Item("PurchaseOrderID")
                iPurchaseOrderID = rowMain.Item("PurchaseOrderID")
                lblPO.Text = rowMain.Item("POReference")
                ' A null expected date clears the label and unchecks the picker. Otherwise the
                ' label shows a two-digit day, abbreviated month name and four-digit year.
                If IsDBNull(rowMain.Item("DateExpected")) Then
                    lblExpectedDate.Text = ""
                    dtpExpectedDate.Checked = False
                Else
                    lblExpectedDate.Text = Format(Convert.ToDateTime(rowMain.Item("DateExpected")), "dd/MMM/yyyy")
                    dtpExpectedDate.Value = Convert.ToDateTime(rowMain.Item("DateExpected"))
                    dtpExpectedDate.Checked = True
                End If

                lblPONote.Text = IIf(IsDBNull(rowMain.Item("PONote")), "", rowMain.Item("PONote"))
                '--- GRN -------------------------------------------
                If rowMain.Item("Courier") IsNot DBNull.Value Then txtCourier.Text = rowMain.Item("Courier")
                txtCourier.Tag = rowMain.Item("CourierID")

                lblReference.Text = rowMain.Item("Reference")
                ' The status text comes from the bComplete flag, not from a status column.
                lblGRNStatus.Text = IIf(rowMain.Item("bComplete"), strCompleteText, strIncompleteText)

                txtGRNNote.Text = rowMain.Item("Note")
                txtInvoiceNo.Text = rowMain.Item("InvoiceNumber")
                lblEmployee.Tag = rowMain.Item("EmployeeID")
                lblEmployee.Text = rowMain.Item("EmployeeName")
                ' Appending "" turns a DBNull value into an empty string, so these optional
                ' invoice columns never throw.
                txtInvoiceRef.Text = rowMain.Item("SupplierInvoiceRef") & ""
                dtpInvoiceDate.Text = rowMain.Item("SupplierInvoiceDate") & ""
                ' Val of an empty string is 0, so a null amount shows as "0.00". A stored 12.5
                ' shows as "12.50".
                txtPaidAmount.Text = Format(Val(rowMain.Item("PaidAmount") & ""), "#0.00")
                txtDeliveryCharge.Text = Format(Val(rowMain.Item("DeliveryCharge") & ""), "#0.00")
                txtInvoiceNote.Text = rowMain.Item("SupplierInvoiceNote") & ""
                If rowMain.Item("OrderStatus") IsNot DBNull.Value Then lblOrderStatus.Text = rowMain.Item("OrderStatus")
                If rowMain.Item("CourierName") IsNot DBNull.Value Then txtCourier.Text = rowMain.Item("CourierName")
                If rowMain.Item("CourierTrackingNos") IsNot DBNull.Value Then lblCourierTrackingNos.Text = rowMain.Item("CourierTrackingNos")
                If rowMain.Item("DeliveryRef") IsNot DBNull.Value Then txtDeliveryRef.Text = rowMain.Item("DeliveryRef")
                txtInvoiceNo.Text = rowMain.Item("InvoiceNumber")
                ' Shows received over ordered product counts, e.g. 3 and 5 give "3/5".
                lblReceivedProducts.Text = rowMain.Item("ReceivedProduct") & "/" & rowMain.Item("OrderedProduct")
                llblExistingGRN.Text = "Existing GRNs for: " & lblPO.Text

                '-----Load Detail Table--------------------------
                LoadGRNDetail()
            ElseIf bIsInternalReceive = True Then
                SetReleventLableNames()
                '---NEW-------------------------------------------
                lblReceivedAt.Tag = rowMain.Item("SiteID")
                lblReceivedAt.Text = rowMain.Item("SiteName")
                ReceivingSite = rowMain.Item("SiteID")
                lblReference.Text = rowMain.Item("Reference")
                lblGRNStatus.Text = rowMain.Item("GRNStatus")
                dtpReceived.Value = rowMain.Item("DateReceived")
                lblDespatchRef.Text = rowMain.Item("DespatchRef")
                ' In this branch both lblDespatchRef.Tag and lblPO.Tag hold DespatchID, while
                ' lblPO.Text holds the stock-transfer reference.
                lblDespatchRef.Tag = rowMain.Item("DespatchID")
                If rowMain.Item("CourierName") IsNot DBNull.Value Then txtCourier.Text = rowMain.Item("CourierName")
                txtInvoiceNo.Text = rowMain.Item("InvoiceNumber")

                txtGRNNote.Text = rowMain.Item("Note")
                lblEmployee.Tag = rowMain.Item("EmployeeID")
                lblEmployee.Text = rowMain.Item("EmployeeName")

                ' A null despatch date is handled here, unlike the purchase-order branch, which
                ' assigns it directly.
                If IsDBNull(rowMain.Item("DateDespatched")) Then
                    lblDespatchedDate.Text = ""
                    dtpDespatchedDate.Checked = False
                Else
                    lblDespatchedDate.Text = Format(Convert.ToDateTime(rowMain.Item("DateDespatched")), "dd/MMM/yyyy")
                    dtpDespatchedDate.Value = Convert.ToDateTime(rowMain.Item("DateDespatched"))
                    dtpDespatchedDate.Checked = True
                End If
                If rowMain.Item("CourierTrackingNos") IsNot DBNull.Value Then lblCourierTrackingNos.Text = rowMain.Item("CourierTrackingNos")
                If rowMain.Item("DeliveryRef") IsNot DBNull.Value Then txtDeliveryRef.Text = rowMain.Item("DeliveryRef")

                ' These fields keep the despatch, despatching site and stock transfer IDs for use
                ' outside this method.
                DespatchID = rowMain.Item("DespatchID")
                If rowMain.Item("DespatchingSite") IsNot DBNull.Value Then lblDespatchedSite.Text = rowMain.Item("DespatchingSite")
                DispatchSiteID = rowMain.Item("DespatchedSiteID")
                lblPO.Text = rowMain.Item("StockTransferRef")
                iStockTransferID = rowMain.Item("StocktransferID")
                lblPO.Tag = rowMain.Item("DespatchID")
                lblOrderStatus.Text = rowMain.Item("TransferStatusName")

                txtDespatchStatus.Text = rowMain.Item("DespatchStatus")
                txtInvoiceRef.Text = rowMain.Item("SupplierInvoiceRef") & ""
                dtpInvoiceDate.Text = rowMain.Item("SupplierInvoiceDate") & ""
                txtPaidAmount.Text = Format(Val(rowMain.Item("PaidAmount") & ""), "#0.00")
                txtDeliveryCharge.Text = Format(Val(rowMain.Item("DeliveryCharge") & ""), "#0.00")
                txtInvoiceNote.Text = rowMain.Item("SupplierInvoiceNote") & ""
                lblGRNStatus.Text = IIf(rowMain.Item("bComplete"), strCompleteText, strIncompleteText)
                ' Compares received products with despatched rather than ordered products.
                lblReceivedProducts.Text = rowMain.Item("ReceivedProduct") & "/" & rowMain.Item("DespatchedProduct")
                ' The existing-GRN link gets text only when other GRNs exist for this stock
                ' transfer.
                If rowMain.Item("GRNCountForST") > 0 Then
                    llblExistingGRN.Text = "Existing GRNs for: " & lblPO.Text
                Else
                    llblExistingGRN.Text = ""
                End If
                '-----Load Detail Table--------------------------
                LoadDespatchDetail()
            End If

            ' A null value shows as the currency symbol plus "0.00". Otherwise the value is
            ' rounded to two places with Decimal.Round, which rounds halves to even, so 12.345
            ' becomes 12.34.
            If IsDBNull(rowMain.Item("ReceivedValue")) Then
                lblReceivedValue.Text = cSession.CurrencySymbol & "0.00"
            Else
                lblReceivedValue.Text = Format(Decimal.Round(CDec(rowMain.Item("ReceivedValue")), 2), cSession.CurrencySymbol & "#0.00")
            End If
            If IsDBNull(rowMain.Item("ReceivedValue")) Then
                txtTotalAmount.Text = cSession.CurrencySymbol & "0.00"
            Else
                ' The total box gets the raw value with no rounding or formatting, so it can show
                ' more decimals than the label above.
                txtTotalAmount.Text = cSession.CurrencySymbol & rowMain.Item("ReceivedValue")
            End If

            ' Status 3 locks the fields and buttons and marks the GRN as saved and complete.
            If rowMain.Item("StatusID1") = 3 Then
                EnableDataEntryFields(False)
                DisableButtonsForFinalisedGRN()
                bIsSaved = True
                bCurrentCompleteFlag = True
            Else
                ' Only the finalise button is re-enabled here. The other buttons keep their
                ' current state.
                btnStatusFinalise.Enabled = True
                bIsSaved = False
                bCurrentCompleteFlag = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function LoadGRN()
        Try
            ' iGRNID must already be set. ShowData then sets it again from the returned row.
            mdsGRN = Common.oWS.GRNList(iGRNID, cSession.DealerCode)
            ShowData()
            ' The timestamp is taken after the data has been displayed.
            tsOriginalTimeStamp = Common.oWS.ConcurrencyCheckGetLastUpdate(ClsTables.GRN, iGRNID, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Finds the current grid row through the CurrencyManager, looks up its product in
    ''' tblProductList to get the DespatchDetailID, then checks that GRN detail line. No detail row
    ''' means the line can be edited. On any error the message is shown and False is returned.
    ''' </summary>
    Private Function CheckLocationStatus() As Boolean
        'This function will verify if the current product selected has no qty or greater than 0
        Dim bCanEdit As Boolean
        Try
            bCanEdit = False
            Dim cm As CurrencyManager = Me.BindingContext(dgvDetails.DataSource)
            Dim dvProdCurrent As DataRowView = cm.Current
            ' Takes the first product row whose ProductID matches. If none match, indexing the
            ' empty result throws and the catch path returns False.
            Dim rowProduct As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & dvProdCurrent("ProductID"))(0)
            Dim ProdDespatchDetailID As Integer = CType(rowProduct("DespatchDetailID"), Integer)
            Dim rowsDetail As DataRow() = mdtGRNDetail.Select("DespatchDetailID = " & ProdDespatchDetailID)
            If rowsDetail.Length = 0 Then
                bCanEdit = True
            Else
                If rowsDetail(0).Item("QTYReceived") > 0 Then
                    bCanEdit = False
                Else
                    bCanEdit = True
                End If
            End If
            Return bCanEdit
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Matches on ProductID directly and reads only the first matching detail row. A null
    ''' QTYReceived counts as 0, so that line stays editable.
    ''' </summary>
    Public Function CheckLocationStatusByProductID(ByVal iProductID As Integer) As Boolean
        'This function will verify if the current product selected has no qty or greater than 0
        Dim bCanEdit As Boolean
        Try
            bCanEdit = False
            Dim rowsDetail As DataRow() = mdtGRNDetail.Select("ProductID = " & iProductID)
            Dim QTYReceived As Integer
            If rowsDetail.Length = 0 Then
                bCanEdit = True
            Else
                If Not IsDBNull(rowsDetail(0).Item("QTYReceived")) Then
                    QTYReceived = rowsDetail(0).Item("QTYReceived")
                Else
                    QTYReceived = 0
                End If
                If QTYReceived > 0 Then
                    bCanEdit = False
                Else
                    bCanEdit = True
                End If
            End If
            Return bCanEdit
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub FinaliseGRN()
        Try
            ' The second button is the default, so pressing Enter answers No.
            If MessageBox.Show("Once finalised you cannot make changes to this GRN. " & vbCrLf & "Do you wish to proceed?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                ' The finalise flag is set before SaveChanges runs.
                bSetFinalise = True
                If SaveChanges() Then
                    ' The inventory cache is reloaded for the logged-in site only when that table
                    ' is already cached. The table is cleared before merging so old rows are not
                    ' kept.
                    If cSession.dsCache.Tables("tblInventory") IsNot Nothing Then
                        cSession.dsCache.Tables("tblInventory").Clear()
                        cSession.dsCache.Merge(Common.oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode))
                    End If
                    MessageBox.Show("GRN successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    mdsReceivedGoods = Nothing
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns off all seven editing and saving buttons once a GRN is finalised.
    ''' </summary>
    Private Sub DisableButtonsForFinalisedGRN()
        Try
            btnIncreaseQty.Enabled = False
            btnDecreaseQty.Enabled = False
            btnEditPrice.Enabled = False
            btnAddNew.Enabled = False
            btnReceiveProducts.Enabled = False
            btnStatusFinalise.Enabled = False
            btnSave.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub SelectGridRowByProductID(ByVal iProductID As Integer)
        Try
            ' Find returns -1 when no row has that ProductID. Indexing Rows with -1 then throws,
            ' and the exception is shown as a message.
            Me.dgvDetails.Rows(mbsProducts.Find("ProductID", iProductID)).Selected = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Function SelectNextRowOfProductGrid() As Integer
        Try
            ' Stops at the last grid row and returns -1 there. If an exception is caught, 0 is
            ' returned.
            If mbsProducts.Position < dgvDetails.Rows.Count - 1 Then
                dgvDetails.Rows(mbsProducts.Position + 1).Selected = True
                ' The row highlight and the binding position are both moved, so
                ' mbsProducts.Current gives the newly selected product.
                mbsProducts.Position = mbsProducts.Position + 1
                Dim cm As CurrencyManager = Me.BindingContext(dgvDetails.DataSource)
                Dim dvProdCurrent As DataRowView = mbsProducts.Current
                Return dvProdCurrent("ProductID")
            Else
                Return -1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function SelectPreviousRowOfProductGrid() As Integer
        Try
            ' Mirrors the next-row helper. It returns -1 at the first row and 0 after a caught
            ' exception.
            If mbsProducts.Position > 0 Then
                dgvDetails.Rows(mbsProducts.Position - 1).Selected = True
                mbsProducts.Position = mbsProducts.Position - 1
                Dim cm As CurrencyManager = Me.BindingContext(dgvDetails.DataSource)
                Dim dvProdCurrent As DataRowView = mbsProducts.Current
                Return dvProdCurrent("ProductID")
            Else
                Return -1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
