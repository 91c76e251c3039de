' Option Compare Text makes the string comparisons in this file ignore case. These handlers run
' the frmGRN form's buttons, working on the dataset mdsReceivableProduct and its tables
' tblProductList and tblGRNDetail. The quantity and price buttons act on the product that the
' dgvDetails grid's current row points to. Trackable products go through modal dialogs, and
' non-trackable ones are changed one unit at a time in this form. After a change, the handlers
' refresh the grid and totals through SetOrderQTY and CalculateTotal. mdsPurchaseOrder is fetched
' from oWS the first time a handler needs it and is reused after that; each handler shows any
' exception in a message box.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmGRN
    Inherits frmBase

#Region "Private Member Variables"
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Adds one received unit of the selected product. A trackable product opens frmReceiveSimple;
    ''' otherwise the user's over-receive right is checked, a store location is chosen, and
    ''' ReceiveNonTrackableItem is called with a quantity of 1.
    ''' </summary>
    Private Sub btnIncreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseQty.Click
        Try
            If dgvDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf dgvDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            ' Runs the grid's click handler for the current row before any product is looked up,
            ' passing Nothing as both sender and e.
            dgvDetails_Click(Nothing, Nothing)

            If IsNothing(mdsReceivableProduct.Tables("tblProductList")) Then
                Exit Sub
            End If
            If mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim iProduct As Integer
            Dim drProduct() As DataRow
            ' If the scan box is blank and bClicked is False, only the ProductID of the last grid
            ' row (RowCount - 1) is read. Nothing is received in this branch, and control goes
            ' straight to SetOrderQTY and CalculateTotal.
            If txtScanItem.Text.Trim = "" And bClicked = False Then
                iProduct = CInt(dgvDetails.Item("ProductID", dgvDetails.RowCount - 1).Value.ToString())
            Else
                ' The CurrencyManager's Current is the DataRowView behind the selected grid row,
                ' which links the grid position to its GRN detail data.
                Dim cmb As CurrencyManager = DirectCast(BindingContext(dgvDetails.DataSource), CurrencyManager)
                Dim drvGRNDetail As DataRowView = CType(cmb.Current, DataRowView)
                ' Finds the product by concatenating ProductID into a Select filter. drProduct(0)
                ' expects a match; if there is none, the index error reaches the outer Catch and
                ' is shown as a message.
                drProduct = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNDetail("ProductID"))
                Dim m_dataRow As DataRow = drProduct(0)
                If (Convert.ToBoolean(m_dataRow("bTrackable"))) Then
                    ' Receiving a trackable product needs at least one row in the cached
                    ' tblProductClassTracking table; if the table is empty, the user is told and
                    ' nothing is received.
                    If cSession.dsCache.Tables("tblProductClassTracking").Rows.Count = 0 Then
                        MessageBox.Show("Product class tracking is not defined for the product", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    ' receive trackable products
                    iProduct = CType(drvGRNDetail("ProductID"), Integer)
                    ' The dialog gets the product ID and the shared dataset in its constructor. It
                    ' gets the GRN, purchase order and supplier context through properties, with
                    ' the supplier ID taken from lblSupplier.Tag.
                    Dim frmSimpleReceive As frmReceiveSimple = New frmReceiveSimple("", iProduct, mdsReceivableProduct)
                    frmSimpleReceive.CalritroOwner = Me
                    frmSimpleReceive.iCurrentGRNID = iGRNID
                    frmSimpleReceive.iCurrentPOID = iPurchaseOrderID
                    frmSimpleReceive.iCurrentSupplierID = lblSupplier.Tag
                    frmSimpleReceive.iCurrentSupplier = lblSupplier.Text
                    frmSimpleReceive.StartPosition = FormStartPosition.CenterScreen
                    ' Loads the purchase order only if it has not been loaded yet. The cached copy
                    ' is then reused by this form's other dialogs and handlers.
                    If (mdsPurchaseOrder Is Nothing) Or IsDBNull(mdsPurchaseOrder) Then
                        mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
                    End If
                    frmSimpleReceive.DSPurchaseOrder = mdsPurchaseOrder
                    ' ShowDialog blocks until the dialog closes. The grid quantities and row
                    ' colours are refreshed only after that, so they reflect whatever the dialog
                    ' changed.
                    frmSimpleReceive.ShowDialog()
                    frmSimpleReceive.Dispose()
                    SetOrderQTY()
                    ColourGridRows()
                Else
                    Dim iQuantityReceived As Integer
                    Dim iQTYOutstanding As Integer
                    iQuantityReceived = CType(m_dataRow("QTYReceived"), Integer)
                    ' The outstanding-quantity checks apply only when bNotInPO is 0. Products
                    ' flagged as not on the purchase order go straight to the location lookup.
                    If m_dataRow("bNotInPO") = 0 Then
                        iQTYOutstanding = CType(m_dataRow("QTYOutstanding"), Integer)
                        ' Receiving more when nothing is outstanding requires right 1007, whose
                        ' refusal is reported as no right to over receive. It also requires
                        ' CheckDefaultReturnLocation to succeed.
                        If iQTYOutstanding = 0 Then
                            If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                                MessageBox.Show("User doesn’t have rights to over receive this item.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            Else
                                If CheckDefaultReturnLocation() = False Then
                                    Exit Sub
                                End If
                            End If
                        End If
                        ' A negative outstanding quantity reaches only this block, while zero
                        ' passes both this block and the one above. For example, an outstanding
                        ' quantity of -2 is set to 1 here, and right 1007 is checked again.
                        If iQTYOutstanding < 1 Then
                            iQTYOutstanding = 1
                            If Not frmUserRightsValidate.VerifyUserRight(1007, 2, cSession.LogedInEmployeeID, True) Then
                                MessageBox.Show("User doesn’t have rights to over receive this item", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            Else
                                If CheckDefaultReturnLocation() = False Then
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If

                    Dim iStoreLocationID As Integer
                    ' The store location comes from the product's existing GRN detail row, with a
                    ' DBNull location becoming 0. If there is no detail row, the site default for
                    ' the product is used instead.
                    Dim drvGRNDetail1() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & drvGRNDetail("ProductID"))
                    If drvGRNDetail1.Length > 0 Then
                        Dim drTemp As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("ProductID = " & drvGRNDetail("ProductID"))(0)
                        iStoreLocationID = CInt(IIf(IsDBNull(drTemp("StoreLocationID")), 0, drTemp("StoreLocationID")))
                    Else
                        iStoreLocationID = GetSiteDefaultLocationID(CInt(drvGRNDetail("ProductID")))
                    End If

                    ' A location ID of -1 skips the receive without a message. A location of 0
                    ' taken from a DBNull value still goes ahead.
                    If (iStoreLocationID <> -1) Then
                        ' bFromGRNForm is True only for the length of the ReceiveNonTrackableItem
                        ' call. The called code can use it to tell that the receive started from
                        ' this form.
                        bFromGRNForm = True
                        ' Receives exactly one unit at the product's ProductPrice into the chosen
                        ' location, passing -1 as the last argument.
                        ReceiveNonTrackableItem(1, CDec(m_dataRow("ProductPrice")), iStoreLocationID, -1)
                        bFromGRNForm = False
                    End If

                End If
            End If

            ' Runs after every path that did not exit early, including the last-row branch and a
            ' skipped receive.
            SetOrderQTY()
            CalculateTotal()

        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes one received unit of the selected product. A trackable product opens
    ''' frmReceiveAdvance; a non-trackable one is undone by one unit, subject to the imported-ASN
    ''' setting and its user right.
    ''' </summary>
    Private Sub btnDecreaseQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseQty.Click
        Try
            If dgvDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf dgvDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            If IsNothing(mdsReceivableProduct.Tables("tblProductList")) Then
                Exit Sub
            End If
            If mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim cmb As CurrencyManager = DirectCast(BindingContext(dgvDetails.DataSource), CurrencyManager)
            Dim drvGRNDetail As DataRowView = CType(cmb.Current, DataRowView)
            Dim drProduct() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNDetail("ProductID"))
            Dim m_dataRow As DataRow = drProduct(0)

            If (Convert.ToBoolean(m_dataRow("bTrackable"))) Then
                Dim iProduct As Integer = CType(drvGRNDetail("ProductID"), Integer)
                Dim frmSimpleReceiveAdvance As frmReceiveAdvance = New frmReceiveAdvance(iProduct, mdsReceivableProduct)
                frmSimpleReceiveAdvance.CalritroOwner = Me
                frmSimpleReceiveAdvance.iCurrentGRNID = iGRNID
                frmSimpleReceiveAdvance.iCurrentPOID = iPurchaseOrderID
                frmSimpleReceiveAdvance.iCurrentSupplierID = lblSupplier.Tag
                frmSimpleReceiveAdvance.iCurrentSupplier = lblSupplier.Text
                frmSimpleReceiveAdvance.StartPosition = FormStartPosition.CenterScreen
                If (mdsPurchaseOrder Is Nothing) Or IsDBNull(mdsPurchaseOrder) Then
                    mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
                End If
                frmSimpleReceiveAdvance.DSPurchaseOrder = mdsPurchaseOrder
                frmSimpleReceiveAdvance.ShowDialog()
                frmSimpleReceiveAdvance.Dispose()
                SetOrderQTY()
                ColourGridRows()
            Else
                ' A non-trackable product with no units received is refused with a message. The
                ' order quantities and totals are still refreshed afterwards.
                If m_dataRow("QTYReceived") <= 0 Then
                    MessageBox.Show("Cannot descrease quantity received", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    'get non trackable product from purchase order.
                    Dim sIsImportedASN As String = False
                    ' Makes sure the purchase order is loaded, so its bImportedfromASN flag can be
                    ' read below.
                    If (mdsPurchaseOrder Is Nothing) Or IsDBNull(mdsPurchaseOrder) Then
                        mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
                    End If
                    If (mdsPurchaseOrder Is Nothing) Or IsDBNull(mdsPurchaseOrder) Then
                        sIsImportedASN = False
                    ElseIf mdsPurchaseOrder.Tables("PurchaseOrder").Rows.Count > 0 Then
                        ' Reads bImportedfromASN from the first PurchaseOrder row and treats
                        ' DBNull as "False". If the order has no rows, the flag keeps its starting
                        ' value.
                        sIsImportedASN = IIf(IsDBNull(mdsPurchaseOrder.Tables("PurchaseOrder").Select()(0).Item("bImportedfromASN")), "False", mdsPurchaseOrder.Tables("PurchaseOrder").Select()(0).Item("bImportedfromASN").ToString)
                    End If
                    ' System setting 1046 is read from the session settings, and a DBNull Value
                    ' counts as "False". Select(...)(0) expects that setting row to exist.
                    Dim sCanUndoWhenImportASN As String = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046")(0).Item("Value")), "False", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046")(0).Item("Value").ToString)
                    ' Only when setting 1046 is True and the order was imported from ASN does the
                    ' undo need right 1230; if that right is refused, nothing is undone and no
                    ' message is shown. Every other combination undoes one unit directly.
                    If Convert.ToBoolean(sCanUndoWhenImportASN) Then
                        If Convert.ToBoolean(sIsImportedASN) Then
                            If (frmUserRightsValidate.VerifyUserRight(1230, 2, cSession.LogedInEmployeeID, True)) Then
                                UndoReceiveNonTrackableItem(1, -1)
                            End If
                        Else
                            UndoReceiveNonTrackableItem(1, -1)
                        End If
                    Else
                        UndoReceiveNonTrackableItem(1, -1)
                    End If
                End If
            End If

            SetOrderQTY()
            CalculateTotal()

        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the price editor for the selected product. This needs at least one received unit and
    ''' right 1010; afterwards the outstanding quantity, order quantities and totals are
    ''' recalculated.
    ''' </summary>
    Private Sub btnEditPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditPrice.Click
        Try
            If dgvDetails.CurrentRow Is Nothing Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            ElseIf dgvDetails.CurrentRow.Index < 0 Then
                MessageBox.Show("Please select a product.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            If IsNothing(mdsReceivableProduct.Tables("tblProductList")) Then
                Exit Sub
            End If
            If mdsReceivableProduct.Tables("tblProductList").Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim cmb As CurrencyManager = DirectCast(BindingContext(dgvDetails.DataSource), CurrencyManager)
            Dim drvGRNDetail As DataRowView = CType(cmb.Current, DataRowView)
            Dim drProduct() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvGRNDetail("ProductID"))
            Dim m_dataRow As DataRow = drProduct(0)

            ' A product with nothing received leaves without a message, because there is no
            ' received cost to edit.
            If (m_dataRow("QTYReceived") = 0) Then
                Exit Sub
            End If
            ' The GRN detail row is matched here by PurchaseOrderDetailID, whereas the increase
            ' handler matches by ProductID.
            Dim iPurchaseOrderDetailID As Integer = m_dataRow("PurchaseOrderDetailID")
            Dim iStoreContainerID As Integer = 0
            Dim iStoreLocationID As Integer = 0
            If mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " + iPurchaseOrderDetailID.ToString).Length > 0 Then
                Dim drTemp As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " + iPurchaseOrderDetailID.ToString)(0)
                iStoreLocationID = CInt(IIf(IsDBNull(drTemp("StoreLocationID")), 0, drTemp("StoreLocationID")))
                ' The container ID is read only when mbExpandBinBulk is set; otherwise the dialog
                ' gets 0.
                If mbExpandBinBulk Then
                    iStoreContainerID = CInt(IIf(IsDBNull(drTemp("StoreContainerID")), 0, drTemp("StoreContainerID")))
                End If
            End If
            ' If right 1010 is refused, no dialog opens and nothing is recalculated.
            Dim bEditCost As Boolean = frmUserRightsValidate.VerifyUserRight(1010, 2, cSession.LogedInEmployeeID, True)
            If bEditCost Then
                ' The dialog gets the product row itself, the result of CheckLocationStatus, the
                ' location and container IDs, and the shared dataset, so it can edit them
                ' directly.
                Dim frmGRNEditPrice As frmReceiveEditPrice = _
                    New frmReceiveEditPrice(m_dataRow, CheckLocationStatus, iStoreLocationID, iStoreContainerID, mdsReceivableProduct)
                frmGRNEditPrice.CalritroOwner = Me
                frmGRNEditPrice.StartPosition = FormStartPosition.CenterScreen
                frmGRNEditPrice.ShowDialog()
                frmGRNEditPrice.Dispose()
                ' The outstanding quantity is recalculated first, so SetOrderQTY and
                ' CalculateTotal see the edited row.
                CalculateOutstanding(m_dataRow)
                SetOrderQTY()
                CalculateTotal()
            End If
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try

            ' Calls Undo first; bHasRights is cleared only if Undo does not throw.
            Undo()
            bHasRights = False
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' On a virtual GRN, right 1065 gates saving. The same gate is applied to finalising,
            ' undoing completion and cancelling the order.
            If bVirtual Then
                If Not frmUserRightsValidate.VerifyUserRight(1065, 2, cSession.LogedInEmployeeID, True) Then
                    Exit Sub
                End If
            End If

            ' A grid with no rows means there is nothing to save, so the handler returns without a
            ' message.
            If dgvDetails.RowCount = 0 Then
                Exit Sub
            End If

            ' In invoice mode, the save writes invoice references and invoiced quantities instead
            ' of calling SaveChanges.
            If mbIsInvoice Then

                If ValidateInvoiceData() Then

                    ' After SetValues, each GRN detail row that has a ProductID copies
                    ' SupplierInvoiceReference and InvoicedQty from its matching tblProductList
                    ' row. Rows with no match are left unchanged.
                    SetValues()
                    For Each row As DataRow In mdsReceivableProduct.Tables("tblGRNDetail").Rows
                        If Not row("ProductID") Is DBNull.Value Then
                            Dim iProductID As Integer = CInt(row("ProductID"))
                            Dim drProduct() As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & iProductID)
                            If drProduct.Length <> 0 Then
                                row("SupplierInvoiceReference") = drProduct(0)("SupplierInvoiceReference")
                                row("InvoicedQty") = drProduct(0)("InvoicedQty")
                            End If
                        End If
                    Next
                    Dim dsChanges As DataSet = mdsReceivableProduct.GetChanges
                    ' Only changed detail rows are checked, and nulls count as 0. For example, 3
                    ' received plus 1 disregarded is 4, which is less than 5 invoiced, so the save
                    ' is blocked.
                    Dim drError() As DataRow = dsChanges.Tables("tblGRNDetail").Select("IsNull(QTYReceived, 0) + IsNull(QtyDisregarded, 0) < IsNull(InvoicedQty, 0)")
                    If drError.Length > 0 Then
                        MessageBox.Show("Invoiced qty cannot be greater than the sum of received and disregard qty.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    ' The detail changes are saved first, and the returned dataset replaces
                    ' mdsReceivableProduct. The GRN header changes are saved next, and the form
                    ' then switches to mode 2 and reloads.
                    mdsReceivableProduct = oWS.GRNDetailSave(dsChanges, iGRNID, cSession.DealerCode)

                    mdsGRN = oWS.SaveGRNInvoicePaymentUpdate(mdsGRN.GetChanges, cSession.DealerCode)
                    MessageBox.Show("Invoice payment successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    iCurrentMode = 2
                    Call ChangeMode()
                    Call LoadGRN()
                    ' The GRN ID is read back from the first row of the reloaded tblGRN table, so
                    ' later prints and history use the saved record.
                    iGRNID = CInt(mdsGRN.Tables("tblGRN").Rows(0)("GRNID"))
                    bIsSaved = True
                End If
            Else
                ' After a successful normal save, the session's tblInventory cache is cleared and
                ' refilled for the logged-in site. This happens only if that table is already
                ' cached.
                If SaveChanges() Then
                    If Not cSession.dsCache.Tables("tblInventory") Is Nothing Then
                        cSession.dsCache.Tables("tblInventory").Clear()
                        cSession.dsCache.Merge(oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode))
                    End If
                    MessageBox.Show("GRN successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Printing and finalising become available only after a save. Clearing
                    ' mdsReceivedGoods means it has to be built again the next time it is used.
                    btnPrint.Enabled = True
                    btnStatusFinalise.Enabled = True
                    NoVATVisibilityWithUserRight()
                    mdsReceivedGoods = Nothing
                End If
            End If

        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the GRN search dialog. Afterwards, the labels button is enabled only if right 311 is
    ''' granted and a receivable dataset is loaded. If the right is granted but nothing is loaded,
    ''' the button keeps its current state.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim frmSearch As New frmGRNSearch
            frmSearch.Text = mCommon.GetResourceString("frmGRNSearch_text")
            frmSearch.CalritroOwner = Me
            frmSearch.StartPosition = FormStartPosition.CenterScreen
            frmSearch.ShowDialog()
            frmSearch.Dispose()
            Dim bIsAuthorised As Boolean = False
            If mCommon.CheckUserRight(311, bIsAuthorised, False) Then
                If Not mdsReceivableProduct Is Nothing Then
                    btnLabels.Enabled = True
                End If
            Else
                btnLabels.Enabled = False
            End If
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub llblExistingGRN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llblExistingGRN.Click
        Try
            Dim frmSearch As frmGRNSearch = New frmGRNSearch
            ' The search is pre-filtered to this purchase order's reference, so it lists the GRNs
            ' that already exist for it.
            frmSearch.POReference = lblPO.Text.Trim
            frmSearch.Text = "calritro connect - " & mCommon.GetResourceString("frmGRNSearch_text")
            frmSearch.CalritroOwner = Me
            frmSearch.StartPosition = FormStartPosition.CenterScreen
            frmSearch.ShowDialog()
            frmSearch.Dispose()
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' The busy cursor is put back in the Finally block, so it is restored even if the
            ' print dialog throws.
            Me.Cursor = cSession.BusyMousePointer
            Dim frmPrint As frmGRNPrint = New frmGRNPrint()
            frmPrint.GRNID = iGRNID
            frmPrint.DeliveryRef = txtDeliveryRef.Text
            frmPrint.CalritroOwner = Me
            frmPrint.ShowDialog()
            frmPrint.Dispose()
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnStatusFinalise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatusFinalise.Click
        Try
            If bVirtual Then
                If Not frmUserRightsValidate.VerifyUserRight(1065, 2, cSession.LogedInEmployeeID, True) Then
                    Exit Sub
                End If
            End If
            ' FinaliseGRN runs first; bHasRights is reset only if it completes without an
            ' exception.
            FinaliseGRN()
            bHasRights = False
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnUndoComplete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndoComplete.Click
        Try
            If bVirtual Then
                If Not frmUserRightsValidate.VerifyUserRight(1065, 2, cSession.LogedInEmployeeID, True) Then
                    Exit Sub
                End If
            End If
            ' After UndoComplete, the purchase order is loaded if it is still missing, so later
            ' quantity edits have it to hand.
            UndoComplete()
            If (mdsPurchaseOrder Is Nothing) Or IsDBNull(mdsPurchaseOrder) Then
                mdsPurchaseOrder = oWS.PurchaseOrderSelect(iPurchaseOrderID, cSession.DealerCode)
            End If
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancelOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelOrder.Click
        Try
            If bVirtual Then
                If Not frmUserRightsValidate.VerifyUserRight(1065, 2, cSession.LogedInEmployeeID, True) Then
                    Exit Sub
                End If
            End If
            ' CancelOrder runs first; bHasRights is reset only if it completes without an
            ' exception.
            CancelOrder()
            bHasRights = False
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            ' Opens the history view for this GRN, passing 8, the GRN ID, the reference label's
            ' text and an empty string.
            Dim frmHistory As frmHistory = New frmHistory(8, iGRNID, lblReference.Text, "")
            frmHistory.CalritroOwner() = Me
            frmHistory.StartPosition = FormStartPosition.CenterScreen
            frmHistory.ShowDialog()
            frmHistory.Dispose()
        Catch oException As Exception
            MessageBox.Show(oException.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
