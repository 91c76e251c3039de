' Loads a goods received note through the web service into mdsGRN, copies its first header row
' into the form's controls, and sets which buttons and fields are usable from the status code in
' StatusID1 (3 locks the note with save and undo still possible, 4 locks everything, any other
' value leaves it open for entry). LoadGRN must fill mdsGRN before ShowData runs. ShowData sets
' iGRNID and iPurchaseOrderID before calling LoadGRNDetail, and calls CalculateTotal before adding
' the stored VAT override to mdReceivedValue for the displayed totals. The remaining methods
' decide whether a product already has received quantity, lock the form for a closed note, and
' finalise a note: a count check, a confirmation, delivery validation, a save and an inventory
' cache refresh. Option Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text
Imports System.Xml.XPath
Imports Calritro.View.Common

Partial Public Class frmGRN
    Inherits frmBase

    ''' <summary>
    ''' Every exception is caught and shown in a message box, so a failure partway through leaves
    ''' the controls set so far and skips the rest.
    ''' </summary>
    Private Function ShowData()
        Try
            Dim row As DataRow

            Dim rowVat As DataRow
            Dim dRowVatAmount As Decimal

            Dim rowVatNotAllowed As DataRow
            Dim dNoVatVatAmount As Decimal

            ' Only the first row is read; with no rows the indexer throws and the catch reports
            ' it.
            row = mdsGRN.Tables(0).Rows(0)
            ' A non-null DespatchID marks an internal receive, which skips the whole supplier,
            ' purchase order and invoice block below; only value, detail, status and VAT handling
            ' run for it.
            If row("DespatchID") Is DBNull.Value Then
                bIsInternalReceive = False
            Else
                bIsInternalReceive = True
            End If

            If bIsInternalReceive = False Then
                SetReleventLableNames()
                lblReceivedAt.Tag = row("SiteID")
                lblReceivedAt.Text = row("SiteName")
                ReceivingSite = row("SiteID")
                lblSupplier.Tag = row("SupplierID")
                If Not row("SupplierName") Is DBNull.Value Then lblSupplier.Text = row("SupplierName")
                dReceivedDate = row("DateReceived")
                dtpReceived.Value = row("DateReceived")
                dtpDespatchedDate.Value = row("DateDespatched")
                dDespatchedDate = row("DateDespatched")
                lblPO.Tag = row("PurchaseOrderID")
                iPurchaseOrderID = CType(row("PurchaseOrderID"), Integer)
                lblPO.Text = row("POReference")
                dPOLastUpdatedDate = row("POLastUpdatedDate")
                txtInvoiceRef.Text = row("SupplierInvoiceRef") & ""
                ' Appending "" turns DBNull into an empty string, so a null invoice date clears
                ' the picker text instead of assigning DBNull to Value.
                If row("SupplierInvoiceDate") & "" = "" Then dtpInvoiceDate.Text = "" Else dtpInvoiceDate.Value = row("SupplierInvoiceDate")
                ' Val of the concatenated text turns a null amount into 0, so a null PaidAmount
                ' shows as "0.00".
                txtPaidAmount.Text = Format(Val(row("PaidAmount") & ""), "#0.00")
                txtDeliveryCharge.Text = Format(Val(row("DeliveryCharge") & ""), "#0.00")
                txtInvoiceNote.Text = row("SupplierInvoiceNote") & ""
                If IsDBNull(row("bPaid")) Then
                    chkInvoicePaid.Checked = False
                Else
                    chkInvoicePaid.Checked = row("bPaid")
                End If

                If IsDBNull(row("DateExpected")) Then
                    lblExpectedDate.Text = ""
                    dtpExpectedDate.Checked = False
                Else
                    lblExpectedDate.Text = Format(Convert.ToDateTime(row("DateExpected")), "dd/MMM/yyyy")
                    dtpExpectedDate.Value = Convert.ToDateTime(row("DateExpected"))
                    dtpExpectedDate.Checked = True

                End If

                lblPONote.Text = IIf(IsDBNull(row("PONote")), "", row("PONote"))
                lblPOInternalNote.Text = IIf(IsDBNull(row("InternalNote")), "", row("InternalNote"))
                txtPONote.Text = IIf(IsDBNull(row("PONote")), "", row("PONote"))
                txtPOInternalNote.Text = IIf(IsDBNull(row("InternalNote")), "", row("InternalNote"))
                If Not row("Courier") Is DBNull.Value Then txtCourier.Text = row("Courier")
                txtCourier.Tag = row("CourierID")
                lblReference.Text = row("Reference")
                ' bComplete picks the complete or incomplete text, then a StatusID1 of 4 replaces
                ' either with the cancel text.
                lblGRNStatus.Text = IIf(row("bComplete"), mCommon.TranslateText(mCommon.mstrCompleteText, ""), mCommon.TranslateText(mCommon.mstrIncompleteText, ""))
                If row("StatusID1") = 4 Then
                    lblGRNStatus.Text = mCommon.TranslateText(mCommon.mstrConcelText, "")
                End If

                txtGRNNote.Text = row("Note")
                txtInvoiceNo.Text = row("InvoiceNumber")
                lblEmployee.Tag = row("EmployeeID")
                lblEmployee.Text = row("EmployeeName")
                If Not (row("OrderStatus") Is DBNull.Value) Then
                    lblOrderStatus.Text = row("OrderStatus")
                End If
                If Not (row("CourierName") Is DBNull.Value) Then txtCourier.Text = row("CourierName")
                If Not (row("CourierTrackingNos") Is DBNull.Value) Then
                    lblCourierTrackingNos.Text = row("CourierTrackingNos")
                End If
                If Not (row("DeliveryRef") Is DBNull.Value) Then
                    txtDeliveryRef.Text = row("DeliveryRef")
                End If
                txtInvoiceNo.Text = row("InvoiceNumber")
                ' Shows received over ordered product counts, for example 3 and 5 give "3/5".
                lblReceivedProducts.Text = row("ReceivedProduct") & "/" & row("OrderedProduct")
                ' The existing-GRN link text appears only when the purchase order already has at
                ' least one GRN; otherwise it is blanked.
                If row("GRNCountForPO") > 0 Then
                    llblExistingGRN.Text = mCommon.TranslateText("Existing GRNs for:", "") & " " & lblPO.Text
                Else
                    llblExistingGRN.Text = ""
                End If
                bPOReserved = IIf(IsDBNull(row("bReserved")), False, row("bReserved"))
                lblReservedBy.Text = IIf(IsDBNull(row("ReservedEmployee")), "", row("ReservedEmployee"))
                txtReservedComment.Text = IIf(IsDBNull(row("ReserveComments")), "", row("ReserveComments"))

                chkNoVAT.Checked = IIf(IsDBNull(row("bVATNotApplicable")), False, row("bVATNotApplicable"))


                TxtTotalTax.Text = Format(Val(row("VatOverrideAmount") & ""), "#0.00")


                'calculate devilery vat
                If dDefaultDeliveryVatRate <> 0 Then
                    Dim DeliveryCharge As Decimal = IIf(IsDBNull(row("DeliveryCharge")), 0.0, row("DeliveryCharge"))
                    ' The arithmetic runs in Double and the result is converted back to Decimal on
                    ' assignment.
                    Dim dDeliveryVat As Decimal = (Convert.ToDouble(DeliveryCharge) / 100) * Convert.ToDouble(dDefaultDeliveryVatRate)
                    If dDeliveryVat <> IIf(IsDBNull(row("DeliveryVatAmount")), 0.0, row("DeliveryVatAmount")) Then
                        TxtDeliveryVat.Text = Format(Val(row("DeliveryVatAmount") & ""), "#0.00")
                        TxtTotalDelivery.Text = Format(Val(row("TotalDeliveryChargeWithVat") & ""), "#0.00")
                    Else
                        TxtDeliveryVat.Text = Format(Val(dDeliveryVat), "#0.00")
                        TxtTotalDelivery.Text = Format(Val(DeliveryCharge + dDeliveryVat), "#0.00")
                    End If
                Else
                    TxtDeliveryVat.Text = Format(Val(row("DeliveryVatAmount") & ""), "#0.00")
                    TxtTotalDelivery.Text = Format(Val(row("TotalDeliveryChargeWithVat") & ""), "#0.00")
                End If

                EnableReservedDetails()
            End If


            ' These two values are provisional: whichever VAT block runs below overwrites both.
            ' Decimal.Round here uses the default midpoint-to-even rounding.
            If IsDBNull(row("ReceivedValue")) Then
                lblReceivedValue.Text = cSession.CurrencySymbol & "0.00"
                txtTotalAmount.Text = "0.00"
            Else
                lblReceivedValue.Text = Format(Decimal.Round(row("ReceivedValue"), 2), cSession.CurrencySymbol & "#0.00")
                txtTotalAmount.Text = Format(Decimal.Round(row("ReceivedValue"), 2), "#0.00")
            End If


            ' Set for every note, internal or not, ahead of LoadGRNDetail; for an internal receive
            ' this is the only place iPurchaseOrderID is set.
            iGRNID = CType(row("GRNID"), Integer)
            iPurchaseOrderID = CType(row("PurchaseOrderID"), Integer)
            LoadGRNDetail()
            ' The order matters here: DisableButtonsForFinalisedGRN turns btnSave off, and the
            ' lines below turn it back on, so the invoice details can still be saved on a closed
            ' note.
            If row("StatusID1") = 3 Then

                EnableDataEntryFields(False)
                DisableButtonsForFinalisedGRN()
                bIsSaved = False
                mbIsInvoice = True

                ' Navigation buttons are set up only while the invoice is unpaid.
                If chkInvoicePaid.Checked = True Then

                Else
                    SetNavigationbuttons()
                End If
                btnSave.Enabled = True
                bCurrentCompleteFlag = True
                If row("OrderStatusID") = 12 Or row("OrderStatusID") = 13 Then 'Goods Returned or Credit Note Raised. Await Re-Order
                    btnUndoComplete.Enabled = False
                Else
                    btnUndoComplete.Enabled = True
                End If


                btnCancelOrder.Enabled = False

            Else
                ' The cancelled state locks everything, including save, undo and cancel, and marks
                ' the form as saved.
                If row("StatusID1") = 4 Then
                    '4 = Concel
                    EnableDataEntryFields(False)
                    DisableButtonsForFinalisedGRN()
                    bIsSaved = True
                    mbIsInvoice = False
                    btnSave.Enabled = False
                    bCurrentCompleteFlag = True
                    btnUndoComplete.Enabled = False
                    btnCancelOrder.Enabled = False


                Else

                    ' Open note: finalising is allowed, and undo-complete is not.
                    btnStatusFinalise.Enabled = True

                    NoVATVisibilityWithUserRight()
                    bIsSaved = False
                    mbIsInvoice = False
                    SetNavigationbuttons()
                    bCurrentCompleteFlag = False
                    btnUndoComplete.Enabled = False
                    ' Counts detail rows with QtyReceived above zero; the order can be cancelled
                    ' only when that count is 0.
                    Dim dQty As Integer = mdsReceivableProduct.Tables("tblGRNDetail").Select("QtyReceived>0").Length
                    If dQty > 0 Then
                        btnCancelOrder.Enabled = False
                    Else
                        btnCancelOrder.Enabled = True
                    End If
                End If
            End If
            CalculateTotal()

            ' Exactly one of the two blocks runs. Each adds the stored VatOverrideAmount (null
            ' counts as 0) to mdReceivedValue and rounds away from zero, so 100.00 + 20.005 shows
            ' 120.01. Only the second block also fills lblTotalTax.
            If bAlloowUsersToEditVat = True Then
                rowVat = mdsGRN.Tables("tblGRN").Rows(0)

                TxtTotalTax.Text = Format(Val(rowVat("VatOverrideAmount") & ""), "#0.00")
                dRowVatAmount = IIf(IsDBNull(rowVat("VatOverrideAmount")), 0.0, rowVat("VatOverrideAmount"))
                lblReceivedValue.Text = Format(Decimal.Round(mdReceivedValue + dRowVatAmount, 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")
                txtTotalAmount.Text = Format(Decimal.Round(mdReceivedValue + dRowVatAmount, 2, MidpointRounding.AwayFromZero), "#0.00")

            End If

            If bAlloowUsersToEditVat = False Then
                rowVatNotAllowed = mdsGRN.Tables("tblGRN").Rows(0)
                TxtTotalTax.Text = Format(Val(rowVatNotAllowed("VatOverrideAmount") & ""), "#0.00")
                dNoVatVatAmount = IIf(IsDBNull(rowVatNotAllowed("VatOverrideAmount")), 0.0, rowVatNotAllowed("VatOverrideAmount"))
                lblReceivedValue.Text = Format(Decimal.Round(mdReceivedValue + dNoVatVatAmount, 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")
                txtTotalAmount.Text = Format(Decimal.Round(mdReceivedValue + dNoVatVatAmount, 2, MidpointRounding.AwayFromZero), "#0.00")
                lblTotalTax.Text = Format(Decimal.Round(dNoVatVatAmount, 2, MidpointRounding.AwayFromZero), "#0.00")
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' If GRNList throws, neither ShowData nor the timestamp fetch runs. ShowData handles its own
    ''' errors, so the concurrency timestamp (type 8 for this GRNID) is still recorded after a
    ''' display failure.
    ''' </summary>
    Private Function LoadGRN()
        Try
            mdsGRN = oWS.GRNList(iGRNID, cSession.DealerCode)
            ShowData()
            tsOriginalTimeStamp = oWS.ConcurrencyCheckGetLastUpdate(8, iGRNID, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Returns True when the product in the grid's current row has no receiving yet. It maps
    ''' ProductID through tblProductList to PurchaseOrderDetailID, then looks that up in
    ''' mdtGRNDetail. If anything throws, the message is shown and the caller gets False.
    ''' </summary>
    Private Function CheckLocationStatus() As Boolean

        Try
            Dim bFound As Boolean = False
            Dim bm As CurrencyManager = Me.BindingContext(dgvDetails.DataSource)
            Dim rowView As DataRowView = bm.Current

            Dim rowProduct As DataRow
            ' The filter is built by string concatenation, and (0) throws when the product is
            ' missing from tblProductList.
            rowProduct = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & rowView("ProductID"))(0)

            Dim iPurchaseorderDetailID As Integer = rowProduct("PurchaseOrderDetailID")
            Dim rowsGRN() As DataRow = mdtGRNDetail.Select("PurchaseorderDetailID = " & iPurchaseorderDetailID)

            ' No GRN detail row means nothing has been received, so True.
            If rowsGRN.Length = 0 Then
                bFound = True
            Else
                Dim iQty As Integer
                ' Only the first matching detail row is examined; a null QTYReceived counts as 0,
                ' which gives True.
                If IsDBNull(rowsGRN(0)("QTYReceived")) = True Then
                    iQty = 0
                Else
                    iQty = rowsGRN(0)("QTYReceived")
                End If
                If iQty > 0 Then
                    bFound = False
                Else
                    bFound = True
                End If

            End If
            Return bFound
        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Applies the same rule keyed directly on ProductID in mdtGRNDetail, with no product list
    ''' lookup: QTYReceived of 2 gives False, while null, 0 or no row gives True.
    ''' </summary>
    Public Function CheckLocationStatusByProductID(ByVal iProductID As Integer) As Boolean

        Try
            Dim bFound As Boolean = False
            Dim rowsGRN() As DataRow = mdtGRNDetail.Select("ProductID = " & iProductID)

            If rowsGRN.Length = 0 Then
                bFound = True
            Else
                Dim iQty As Integer
                If IsDBNull(rowsGRN(0)("QTYReceived")) = True Then
                    iQty = 0
                Else
                    iQty = rowsGRN(0)("QTYReceived")
                End If

                If iQty > 0 Then
                    bFound = False
                Else
                    bFound = True
                End If

            End If
            Return bFound
        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Steps run in a fixed order, and each must pass before the next: at least one quantity, a
    ''' confirmation defaulting to No, then ValidateDeliveryReference, then SaveChanges.
    ''' bSetFinalise is set before validation and save run.
    ''' </summary>
    Private Sub FinaliseGRN()
        Try
            Dim bIsReceivedProduct As Boolean = CheckReceivedProductCount()
            If bIsReceivedProduct = True Then
                Dim bIsDeliveryVerified As Boolean
                If MessageBox.Show("Once completed you cannot make changes to this GRN. " & vbCrLf & "Do you wish to proceed?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    bSetFinalise = True
                    bIsDeliveryVerified = ValidateDeliveryReference()
                    If bIsDeliveryVerified = True Then
                        Dim bResult As Boolean
                        bResult = SaveChanges()
                        If bResult = True Then

                            MessageBox.Show("GRN successfully updated.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' After a successful save, the received-goods data is dropped.
                            mdsReceivedGoods = Nothing
                            ' The cached inventory table is refreshed only if it is already
                            ' cached. Clearing it before the merge removes rows the fresh list no
                            ' longer returns, which a merge alone would keep.
                            If cSession.dsCache.Tables("tblInventory") IsNot Nothing Then
                                Dim dsInventory = oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode)
                                cSession.dsCache.Tables("tblInventory").Clear()
                                cSession.dsCache.Merge(dsInventory)
                            End If
                        End If
                    End If
                End If
            Else
                MessageBox.Show("Please receive atleast one item to complete the GRN.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when any product row has a received, rejected or disregarded quantity above
    ''' zero, and False for an empty list. The loop keeps going after a match without changing the
    ''' result; on an exception the message is shown and False is returned.
    ''' </summary>
    Private Function CheckReceivedProductCount() As Boolean
        Try
            Dim bResult As Boolean = False
            Dim row As DataRow
            If mdsReceivableProduct.Tables("tblProductList").Rows.Count > 0 Then

                For Each row In mdsReceivableProduct.Tables("tblProductList").Rows
                    If row("QTYReceived") > 0 Or row("QtyRejected") > 0 Or row("QtyDisregarded") > 0 Then
                        bResult = True
                    End If
                Next
            Else
                Return False
            End If
            Return bResult
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Turns off every editing, receiving and finalising control, including save and the No-VAT
    ''' box. Callers that still need saving re-enable btnSave afterwards.
    ''' </summary>
    Private Sub DisableButtonsForFinalisedGRN()
        Try
            btnIncreaseQty.Enabled = False
            btnDecreaseQty.Enabled = False
            btnEditPrice.Enabled = False
            btnAddNew.Enabled = False
            btnReceiveProducts.Enabled = False
            btnReceiveFromFile.Enabled = False
            btnStatusFinalise.Enabled = False
            btnSave.Enabled = False


            chkNoVAT.Enabled = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' mbsProducts.Find returns the index of the first row with that ProductID, or -1 when there is
    ''' none; Rows(-1) then throws and the message is shown.
    ''' </summary>
    Public Sub SelectGridRowByProductID(ByVal iProductID As Integer)


        Try
            dgvDetails.Rows(mbsProducts.Find("ProductID", iProductID)).Selected = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
