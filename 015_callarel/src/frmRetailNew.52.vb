' Handles the retail sale form's advanced navigation bar and context toolbar. Each click is turned
' into a call on the form's sale-order routines (complete, cancel, layaway, pricing, cash back,
' cost, notes, connections, salesperson), and the grids and edit boxes are refreshed afterwards.
' Shared form state is read or reset here before those routines run: dvSOD and the sale-order
' tables, iSalePersonID, miCurrentElement with iConnectionIDs, and the connection context fields.
' Price, discount, cash back and average-cost editors stay locked until a user-rights check
' passes. Most handlers catch errors and show them in a message box. Option Compare Text makes
' string equality here case-insensitive.
Option Compare Text
Imports Calritro.View.Common.ClsUserRight
Imports Calritro.View.Common.wsUtilityAPI
Imports callarel.mCommon
Imports Calritro.View.UserControls

Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Nevigation Bar : Sale Menu"

#Region "Nevigate Advanced"
    Private Sub btnReceiveBuyback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceiveBuyback.Click
        Try
            ' The search dialog is modal, so the code after ShowDialog runs only once it closes,
            ' and by then any buyback product it added is already in dvSOD.
            Dim frm As New frmProductSearch(19)
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.addbuybackproduct = True
            frm.ShowDialog()
            ' The four action buttons and the invoice checkbox are refreshed only when the order
            ' has at least one detail row; an empty order leaves them as they were.
            If dvSOD.Count > 0 Then
                ChangeButtonState(True, True, True, True)
                InvoiceCheckBox()
            End If
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        Try
            ' The welcome-letter grid is unbound and its columns dropped before the order is
            ' completed, then rebuilt by SetWelcomeLetterGrid, so it never shows columns left over
            ' from the previous order.
            dgvWelcomeLetter.DataSource = Nothing
            dgvWelcomeLetter.Columns.Clear()

            OnSaleOrderComplete()
            SetWelcomeLetterGrid()

        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
            ' A failure while completing closes the whole form after the message, unlike the other
            ' handlers, which keep the form open.
            Close()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Setting DialogResult to Abort before closing lets a caller that opened this form
            ' with ShowDialog tell a close apart from an OK result.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message(), MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnApplyPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyPrice.Click
        Try
            Dim row() As DataRow = dtSaleOrderItem.Select("SaleOrderDetailID=1")
            OnApplyPrice()
            dgvProducts.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnApplyAvgCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyAvgCost.Click
        Try
            OnApplyAvgCost()
            ' Gross profit is recalculated after the new average cost is applied, and the cost
            ' editor is re-initialised afterwards from the updated figures.
            CalculateGP()
            InitializeAverageCost()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnApplyCB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyCB.Click

        Try

            ' The payment term is applied before the cash-back amount, and CalculateGP runs only
            ' after both, so the profit figure reflects both changes.
            OnApplyCBPaymentTerm()
            OnApplyCashBack()
            CalculateGP()
            CashBackCheckBox()
            InitializeAverageCost()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnSaveNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNotes.Click
        Try
            OnApplySaleNote()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Sub btnLayaway1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayaway1.Click
        Try
            Layaway(True, False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnReceiveLayaway_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceiveLayaway.Click
        Try
            ShowLayaway()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancelLayaway1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelLayaway1.Click
        Try
            OnCancelLayaway()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnApplyLayaway_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyLayaway.Click
        Try
            OnApplyLayaway()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub tsbtnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnNew.Click
        Try
            dgvWelcomeLetter.DataSource = Nothing
            dgvWelcomeLetter.Columns.Clear()

            ' This follows the same unbind, initialise and rebuild pattern as completing a sale,
            ' leaving the welcome-letter grid built for the fresh order.
            InitializeNewSale()
            SetWelcomeLetterGrid()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub

    Private Sub btnAllowEditCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowEditCost.Click
        Try
            ' Auto-hide on the advanced bar is blocked while the rights check may prompt, and the
            ' Finally block unblocks it even if the check throws.
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(True)
            ' Rights are checked for the assigned salesperson, or for the logged-in employee when
            ' iSalePersonID is 0. Passing both checks unlocks price and discount. Passing only the
            ' price check unlocks price with discount disabled, and passing only the discount
            ' check unlocks discount with price disabled. Failing both changes nothing, and the
            ' allow button stays visible.
            If frmUserRightsValidate.VerifyUserRight(RightsEnum.AddEditPrice, RightLevel.AddOrEdit, IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID), True) Then
                If frmUserRightsValidate.VerifyUserRight(RightsEnum.EditDiscount, RightLevel.AddOrEdit, IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID), True) Then
                    btnApplyPrice.Enabled = True
                    btnApplyPrice.Visible = True
                    chkVat.Enabled = True
                    txtEditPrice.Enabled = True
                    txtEditDiscount.Enabled = True
                    Dim cm As CurrencyManager = CType(BindingContext.Item(dvSOD), CurrencyManager)
                    ' Quantity is read-only when the current detail row is flagged connectable or
                    ' trackable, because those flags are combined with Or. For example, an
                    ' ordinary product with both flags False stays editable.
                    txtEditQty.ReadOnly = CType((CType(cm.Current, DataRowView)("bIsConnectable") Or CType(cm.Current, DataRowView)("IsTrackable")), Boolean)
                    ' In special mode the quantity box is disabled outright, which overrides the
                    ' read-only setting just made.
                    If bSpecialMode Then
                        txtEditQty.Enabled = False
                    End If
                    btnAllowEditCost.Visible = False
                Else
                    btnApplyPrice.Enabled = True
                    btnApplyPrice.Visible = True
                    chkVat.Enabled = True
                    txtEditPrice.Enabled = True
                    txtEditDiscount.Enabled = False
                    Dim cm As CurrencyManager = CType(BindingContext.Item(dvSOD), CurrencyManager)
                    txtEditQty.ReadOnly = CType((CType(cm.Current, DataRowView)("bIsConnectable") Or CType(cm.Current, DataRowView)("IsTrackable")), Boolean)
                    If bSpecialMode Then
                        txtEditQty.Enabled = False
                    End If
                    btnAllowEditCost.Visible = False
                End If

            Else
                If frmUserRightsValidate.VerifyUserRight(RightsEnum.EditDiscount, RightLevel.AddOrEdit, IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID), True) Then
                    btnApplyPrice.Enabled = True
                    btnApplyPrice.Visible = True
                    chkVat.Enabled = True
                    txtEditPrice.Enabled = False
                    txtEditDiscount.Enabled = True
                    Dim cm As CurrencyManager = CType(BindingContext.Item(dvSOD), CurrencyManager)
                    txtEditQty.ReadOnly = CType((CType(cm.Current, DataRowView)("bIsConnectable") Or CType(cm.Current, DataRowView)("IsTrackable")), Boolean)
                    If bSpecialMode Then
                        txtEditQty.Enabled = False
                    End If
                    btnAllowEditCost.Visible = False
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(False)
        End Try
    End Sub

    Private Sub btnAllowEditCashBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowEditCashBack.Click
        Try
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(True)
            ' Only a passed CashBack right unlocks the amount box, the payment-term grid and the
            ' apply button. Hiding the allow button means the check is not asked again while the
            ' editors are open.
            If frmUserRightsValidate.VerifyUserRight(RightsEnum.CashBack, RightLevel.AddOrEdit, IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID), True) Then
                btnApplyCB.Enabled = True
                btnApplyCB.Visible = True
                txtEditCashBack.Enabled = True
                dgvCBPaymentTerm.Enabled = True
                btnAllowEditCashBack.Visible = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(False)
        End Try
    End Sub

    Private Sub btnAllowEditAvgCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowEditAvgCost.Click
        Try
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(True)
            ' Average cost uses the separate EditCost right, so a user may be able to edit price
            ' but not cost, or the reverse.
            If frmUserRightsValidate.VerifyUserRight(RightsEnum.EditCost, RightLevel.AddOrEdit, IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID), True) Then
                btnApplyAvgCost.Enabled = True
                btnApplyAvgCost.Visible = True
                txtEditAvgCost.Enabled = True
                btnAllowEditAvgCost.Visible = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(False)
        End Try
    End Sub

    Private Sub btnIncrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncrease.Click
        Dim bFoundProduct As Boolean
        Try
            ' Nothing changes unless ValidateQtyOnEditPrice allows it; after that, the grid row
            ' rather than the edit box is treated as the source of the quantity.
            bFoundProduct = ValidateQtyOnEditPrice()

            If bFoundProduct Then
                nbarAdvanced.IsNaviPopUpAutoHideBlocked(True)
                OnIncreaseQty(1)
                ' After OnIncreaseQty(1) the quantity is read back from the current grid row, so
                ' the edit box and total show whatever the shared routine stored there, not a
                ' locally added value.
                If dgvProducts.CurrentRow IsNot Nothing AndAlso dgvProducts.CurrentRow.Cells("Quantity") IsNot Nothing Then
                    bFoundProduct = True
                Else
                    bFoundProduct = False
                End If
                If bFoundProduct Then
                    iQty = CType(dgvProducts.CurrentRow.Cells("Quantity").Value, Integer)
                    txtEditQty.Text = iQty
                    CalculateEditTotal()
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(False)
        End Try
    End Sub

    Private Sub btnDecrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecrease.Click
        Dim bFoundProduct As Boolean
        Try
            ' This mirrors the increase handler: validate, call OnDecreaseQty(1), then copy the
            ' grid's Quantity cell into iQty and txtEditQty and recalculate the edit total.
            bFoundProduct = ValidateQtyOnEditPrice()
            If bFoundProduct Then
                nbarAdvanced.IsNaviPopUpAutoHideBlocked(True)
                OnDecreaseQty(1)
                If dgvProducts.CurrentRow IsNot Nothing AndAlso dgvProducts.CurrentRow.Cells("Quantity") IsNot Nothing Then
                    bFoundProduct = True
                Else
                    bFoundProduct = False
                End If
                If bFoundProduct Then
                    iQty = CType(dgvProducts.CurrentRow.Cells("Quantity").Value, Integer)
                    txtEditQty.Text = iQty
                    CalculateEditTotal()
                End If


            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            nbarAdvanced.IsNaviPopUpAutoHideBlocked(False)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            dgvWelcomeLetter.DataSource = Nothing
            dgvWelcomeLetter.Columns.Clear()
            ' Layaway orders take the layaway-specific cancel path, and all other orders are
            ' cancelled as normal sale orders.
            If mbLayawaySaleOrder Then
                OnCancelLayawayCancelButton()
            Else
                OnSaleOrderCancelled()
            End If
            SetWelcomeLetterGrid()
            ' Site data is cleared only when a fulfillment site was actually chosen. The site ID
            ' is then reset to 0, and the combo returns to the logged-in user's site in either
            ' case.
            If iFullfilmentSiteID > 0 Then
                ClearSiteDataForFulfillmentSite()
            End If
            iFullfilmentSiteID = 0
            cboFulfillmentSite.SelectedValue = Calritro.View.Common.cSession.LogedInSiteID
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub NaviAdvanced_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nbarAdvanced.SizeChanged
        Try
            ' The right panel follows the navigation bar's width plus 2; for example, a bar 250
            ' wide gives a panel 252 wide.
            pnlRight.Width = nbarAdvanced.Width + 2
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub ngPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ngrPrice.Click
        Try

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub ngrCashBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ngrCashBack.Click
        Try

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub ngrCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ngrCost.Click
        Try

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub nvbndNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvbndNotes.Click
        Try
            InitializeSaleNote()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub nvbndLayaway_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvbndLayaway.Click
        Try
            InitializeReceiveLayaway()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#Region " Navigate Context "
    Private Sub tsbtnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnOpen.Click
        ' If a sale search window is already open, nothing happens, so at most one search window
        ' is opened from here.
        If FormLoaded("frmSaleSearchForChannels") Then
            Exit Sub
        Else
            Try
                ' The Previous and Next buttons step through iConnectionIDs, and their index is
                ' reset to the first element whenever a new search is started.
                miCurrentElement = 0
                Dim frm As New frmSaleSearchForChannels(SaleOrderChannel.Retail)
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.bVirtualSite = mbVirtualSite
                frm.ShowDialog()
                frm.Dispose()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try
        End If
    End Sub

    Private Sub tsbtnSalePerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnSalePerson.Click
        Try
            ' The salesperson can only be changed by someone holding the ChangeSaleEmployee right,
            ' checked against the current salesperson or the logged-in employee.
            If Not frmUserRightsValidate.VerifyUserRight(RightsEnum.ChangeSaleEmployee, RightLevel.AddOrEdit, IIf(iSalePersonID = 0, Calritro.View.Common.cSession.LogedInEmployeeID, iSalePersonID), True) Then
                Exit Sub
            End If
            Dim frmSaleEmployee As New frmSaleEmployee
            Dim SalePersonName As String
            Dim SaleEmployeeId As String
            Dim answer As Integer
            Dim OldSalePerson As String
            frmSaleEmployee.SalestarOwner = Me
            If frmSaleEmployee.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' When bNeedToUpdateSalePerson is set, the change is confirmed and then saved for
                ' iSaleOrderID through the web service. Otherwise, only the local ID and label
                ' change.
                If bNeedToUpdateSalePerson Then

                    OldSalePerson = lblSalesPerson.Text
                    SalePersonName = frmSaleEmployee.SalePersonName
                    SaleEmployeeId = frmSaleEmployee.SalesmenID

                    answer = MessageBox.Show("You are trying to change the sale person from " & OldSalePerson & _
                                                      " to " & SalePersonName & " of selected sale." & Environment.NewLine & "Are sou sure?", _
                                                      "Confirmation", MessageBoxButtons.YesNo)
                    If answer = Windows.Forms.DialogResult.Yes Then
                        ' iSalePersonID and the label are updated only after this call, so if
                        ' it throws they still show the old salesperson.
                        Calritro.View.Common.Common.oWS.ChangeSaleEmployee(iSaleOrderID, SaleEmployeeId, Calritro.View.Common.cSession.LogedInEmployeeID, Calritro.View.Common.cSession.DealerCode)
                        iSalePersonID = SaleEmployeeId
                        lblSalesPerson.Text = SalePersonName
                    End If
                Else
                    iSalePersonID = frmSaleEmployee.SalesmenID
                    lblSalesPerson.Text = frmSaleEmployee.SalePersonName
                End If
            End If
            frmSaleEmployee.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub tsbtnCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnCustomer.Click
        Try
            SelectCustomer()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub tsbtnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnPrevious.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Exit Sub inside the Try still runs the Finally block, so the wait cursor is restored
            ' even when already at the first element.
            If miCurrentElement = 0 Then
                Exit Sub
            End If
            miCurrentElement = miCurrentElement - 1
            ' For example, stepping back from index 2 sets miCurrentElement to 1 and iDocumentID
            ' to iConnectionIDs(1).
            Me.iDocumentID = iConnectionIDs(miCurrentElement)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tsbtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnNext.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The index stops once it equals Length minus 2; with 4 IDs it moves through 0, 1 and
            ' 2 and then stays at 2.
            If miCurrentElement = iConnectionIDs.Length - 2 Then
                Exit Sub
            End If
            miCurrentElement = miCurrentElement + 1
            Me.iDocumentID = iConnectionIDs(miCurrentElement)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub tsbtnCancelSO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            OnSaleOrderCancelled()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try

    End Sub

    Private Sub tsbtnConnection_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnConnection.ButtonClick
        Try
            ' The trackable number, connectability type, product and direct-sale flag are cleared
            ' so the connection flow starts without the context of an earlier product.
            sTrackableNo = ""
            miConnectabilityTypeID = 0
            miProductID = 0
            bDirectRetailConnectionSale = False
            ' On a completed sale order the main connection button opens the edit flow for index
            ' 0, and otherwise it adds a new connection.
            If IsCompletedSaleOreder() Then
                OnEditConnectionClick(0)
            Else
                AddConnection()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub tsMenuBtnAddConnection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsMenuBtnAddConnection.Click
        Try
            ' The drop-down Add entry always adds, even on a completed order, after the same
            ' context reset as the main button.
            sTrackableNo = ""
            miConnectabilityTypeID = 0
            miProductID = 0
            bDirectRetailConnectionSale = False
            AddConnection()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub tsMenuBtnEditConnection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsMenuBtnEditConnection.Click
        Try
            ' The drop-down Edit entry always opens the edit flow for index 0, after the same
            ' context reset.
            sTrackableNo = ""
            miConnectabilityTypeID = 0
            miProductID = 0
            bDirectRetailConnectionSale = False
            OnEditConnectionClick(0)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub tsMenuBtnDeleteConnection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsMenuBtnDeleteConnection.Click
        Try
            ' The handler returns early only when the connection table exists and has no rows; a
            ' table that is Nothing still opens the dialog.
            If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count = 0 Then
                Return

            End If

            Dim front As New frmSaleConnections(dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem, drSaleCustomer, True, dtCreditCheck)
            front.SalestarOwner = Me
            front.StartPosition = FormStartPosition.CenterParent
            front.ShowDialog()

            ' The dialog may remove detail rows; if none are left, all four action buttons are
            ' disabled, and sale-price editability is refreshed in either case.
            If dvSOD.Count = 0 Then
                ChangeButtonState(False, False, False, False)
            End If
            SetSalePriceEditable()
            If Not ds Is Nothing Then
                If ds.Tables.Contains("tblConnection") Then
                    If ds.Tables.Item("tblConnection").Rows.Count > 0 Then
                    Else
                    End If
                End If
            End If


            front.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Sub dgvQuickLinks_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvQuickLinks.CellClick
        Try
            ' Only clicks in the column at index 2 act; clicks elsewhere just clear the selection
            ' below.
            If e.ColumnIndex = 2 Then
                Dim selectedLink As QuickLink = DirectCast(dgvQuickLinks.SelectedRows(0).DataBoundItem, QuickLink)
                If selectedLink IsNot Nothing Then
                    ' Under Option Compare Text this name match ignores case. Links with an
                    ' ObjectID of 0 and another name, or with a negative ObjectID, are ignored.
                    If selectedLink.ObjectID = 0 AndAlso selectedLink.QuicklinkName = "Sale Return" Then
                        OnSaleReturnLinkClicked()
                    ElseIf selectedLink.ObjectID > 0 Then
                        DirectQuickLink(selectedLink)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
            Me.Close()
        End Try
        ' This sits outside the Try block, so the selection is cleared after every click,
        ' including after an error has closed the form.
        dgvQuickLinks.ClearSelection()
    End Sub

#End Region


#End Region

End Class
