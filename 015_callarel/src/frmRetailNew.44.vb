' Partial form logic for a retail sale screen that prepares, resets and locks the product-line
' editing panels (quantity, price, discount, cash back with its payment terms, average cost), the
' sale notes, the layaway controls and the print options. The methods read shared form state: the
' current row of dvSOD through the form's CurrencyManager, the first row of dtSaleOrder for the
' order status, and the dtProduct and dtConnectionComponent tables. The EnableDisable helpers
' combine the caller's flag with the current Enabled state of the matching apply button and the
' user's edit rights, so EnableDisableMainControls must set those buttons before
' EnableDisableEditProductAll runs. Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text
Imports callarel.Salestar.Services.Business
Imports callarel.Salestar.TO.Utility
Imports System.Xml.Serialization
Imports callarel.UpdateDataTables
Imports callarel.Salestar.Services
Imports callarel.ConnectionWizard
Imports callarel.Salestar.TO.Product
Imports callarel.Salestar.TO.Customer
Imports callarel.Salestar.TO.Sale
Imports callarel.Salestar.TO
Imports callarel.Salestar.Services.Attachment
Imports callarel.Salestar.Resources
Imports callarel.Salestar.Services.Exchange
Imports calritro.cardtransaction.card
Imports callarel.Salestar.Services.Utility
Imports Salestar.PDFGenarator
Imports Calritro.View.Common
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Threading.Thread
Imports System.Math

Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Prepares the cash back editor for the line chosen through iProductIDCB and iConnectionIDCB.
    ''' Users with edit rights get the apply button and those without get the allow-edit button
    ''' instead. Tariff lines set the combination fields, the text box is loaded from the active
    ''' connection component, and the loaded value is kept as the baseline that OnApplyCashBack
    ''' compares against.
    ''' </summary>
    Private Sub InitializeCashBack()
        Try
            If HasCashBackEditRights() = True Then
                btnAllowEditCashBack.Visible = False
                btnApplyCB.Visible = True
            Else
                btnAllowEditCashBack.Visible = True
                btnApplyCB.Visible = False
            End If

            Dim drTariff As DataRow
            Dim drHandset As DataRow
            Dim drProduct As DataRow
            Dim iHandsetsProductID As Integer
            Dim drHandsetData As DataRow
            Dim strHandsetNames As String
            ' Only the first matching product row is examined, because the loop always ends at the
            ' Exit For below.
            For Each drTariff In dtProduct.Select("ProductID =" & iProductIDCB)
                ' The literal 2 marks a tariff, as the inline note says. Any other product type
                ' clears bIsCombination and leaves the tariff and handset fields as they were.
                If drTariff("ProductTypeID") = 2 Then 'Tariff
                    ' The name list starts with the tariff name and gains "\" plus the handset
                    ' name. For example, tariff "Plan A" with handset "Phone B" gives "Plan
                    ' A\Phone B".
                    strHandsetNames = ""
                    bIsCombination = True
                    iTariffID = iProductIDCB
                    strHandsetNames = drTariff("Name")
                    iHandsetID = 0
                    Dim ar() As DataRow
                    ' CurrentRows leaves out deleted components, so a handset removed from the
                    ' connection is not picked up.
                    ar = dtConnectionComponent.Select("ConnectionID=" & iConnectionIDCB, Nothing, DataViewRowState.CurrentRows)
                    ' Components are checked in order, and the search stops at the first one whose
                    ' product is a handset. Components that are not handsets leave iHandsetID at
                    ' 0.
                    For Each drHandset In ar
                        iHandsetsProductID = CInt(drHandset("ProductID"))
                        For Each drHandsetData In dtProduct.Select("ProductID =" & iHandsetsProductID)
                            If drHandsetData("ProductTypeID") = mCommon.ProductType.Handset Then
                                iHandsetID = iHandsetsProductID
                                strHandsetNames = strHandsetNames & "\" & drHandsetData("Name")
                            End If
                        Next
                        If iHandsetID > 0 Then Exit For
                    Next
                Else
                    bIsCombination = False
                End If
                Exit For
            Next

            ' Only an active component of this connection and product supplies the value, and only
            ' the first match is used. If nothing matches, the text box keeps whatever it already
            ' held.
            For Each drProduct In Me.dtConnectionComponent.Select("ConnectionID=" & iConnectionIDCB & " and ProductID= " & iProductIDCB & " and bActive=1")
                ' A DBNull cash back counts as 0. Math.Round rounds midpoints to the even digit,
                ' so 12.125 is shown as 12.12.
                txtEditCashBack.Text = Math.Round(IIf(IsDBNull(drProduct("CashBack")), 0.00, drProduct("CashBack")), 2)
                Exit For
            Next
            ' This baseline lets OnApplyCashBack skip its prompt when the user has not changed the
            ' amount.
            mdIniCashBack = CDec(txtEditCashBack.Text)

            ' The payment terms grid is refreshed after the cash back amount is in place.
            InitializeCBPaymentTerm()

        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Shows every cash back payment term by passing Nothing as the filter argument to
    ''' DisplayAllCBPaymentTerm.
    ''' </summary>
    Private Sub InitializeCBPaymentTerm()
        Try

            DisplayAllCBPaymentTerm(Nothing)

        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Unbinds the layaway grid and disables its cancel and apply buttons. Both buttons stay
    ''' disabled until other code enables them again.
    ''' </summary>
    Private Sub InitializeReceiveLayaway()
        Try
            ''Clear all rows before prepare.
            dgvLayaway2.DataSource = Nothing
            btnCancelLayaway1.Enabled = False
            btnApplyLayaway.Enabled = False
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to a blank new sale. It clears the return, layaway, credit note and
    ''' VAT-exempt flags, and sets iSaleOrderID to -1, the same value passed to ListSale to list no
    ''' saved order.
    ''' </summary>
    Public Sub InitializeNewSale()
        ' Any exception raised while resetting is caught and discarded, so callers never see a
        ' failure from this method.
        Try
            bSaleReturn = False
            bFromConsumerReturn = False
            bIsLayawaySale = False
            iSaleOrderID = -1
            mdecAmountPaid = 0
            iSalePersonID = 0
            btnApplyPrice.Enabled = False
            btnApplyCB.Enabled = False
            btnApplyAvgCost.Enabled = False
            bMarkAsVatExempt = False
            lblMarkAsVatExempt.Visible = False
            bCreditNote = False
            Dim iOriginalSaleId As Integer = iOriginalSaleOrderIDForReturnSale
            iOriginalSaleOrderIDForReturnSale = 0
            dOriginalSaleOrderInvoiceBalance = 0
            bSettleCreditNoteWithOutstandingCredit = False

            ' restore messagebox flags when create a new sale, for trade-in sale
            mbDisplaySaleOrder = False
            mbLayawaySaleOrder = False

            ' The customer is reset first, then the sale lists are reloaded, and only then are the
            ' navigation band and printing options set for the new, empty order.
            ResetCustomerData()
            ListSale(-1)
            ListSaleOrderNew()
            cApplyMRCThreshold = ""
            ShowHideNaviBandOnSaleOrderStatus()
            IsConnection = False
            SetPrintingOptions()
            ClearEmailSettings()
            ' Advance payment and EU fee items from the previous sale are emptied so they cannot
            ' carry over into the new one.
            AdvancePaymentItems.Clear()
            EuFeeItems.Clear()
            bNeedToUpdateSalePerson = False

            ' clear site information
            If bFulfillmentSiteAllowed = True Then
                iFullfilmentSiteID = 0
                cboFulfillmentSite.SelectedValue = cSession.LogedInSiteID
                ClearSiteDataForFulfillmentSite()
            End If
            dvgVoucherMePanel.DataSource = Nothing

        Catch ex1 As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the stored note fields into the note text boxes and resets the invoice note caption
    ''' and the short note box each time the panel is prepared.
    ''' </summary>
    Private Sub InitializeSaleNote()
        Try
            txtNote.Text = SaleNote
            txtInternalNote.Text = InternalNoteDespatch
            gbxNote.Text = "Invoice Note (max 500, printed on invoice)"
            gbxShortNote.Visible = True
            txtShortNote.Text = ShortNote
            txtWarrantyNote.Text = WarrantyNotes
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Payment terms are saved only after they pass validation, and the cache is updated only when
    ''' the save reports True. A failed validation shows a localized message and saves nothing.
    ''' </summary>
    Private Sub OnApplyCBPaymentTerm()
        Try
            If ValidatePaymentTerms() Then
                If SaveCBPaymentTerm() = True Then
                    UpdateCacheWithPaymentTerm()
                End If
            Else
                'Language specific message from the global resources
                MsgBox(GetResourceString("frmCashBackPaymentTerm_PaymentTermValidate"), MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    'Apply cashback changes to the current SOD.
    'Popup a messagebox to let the user select to update cashback permanently in DB or not.
    Private Sub OnApplyCashBack()
        ' Nothing happens when the amount still equals the baseline stored by InitializeCashBack.
        ' Otherwise the user chooses between a permanent update and a change to the current line
        ' only.
        Try
            Dim iResponse As Integer
            If (Convert.ToDouble(mdIniCashBack) = (txtEditCashBack.Text)) Then
                Exit Sub
            End If
            iResponse = MsgBox("Do you want to update cash back permanently?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "salestar connect")
            If iResponse = vbYes Then
                ' The rights check uses iEditPersonID when it is set and the logged-in employee
                ' otherwise. Without the right, the method exits and no cash back update is made
                ' at all.
                If (frmUserRightsValidate.VerifyUserRight(EnmAdministrationFunctions.ChangeCashBackPriceDiscountVAT, mCommon.UserRightType.Edit, IIf(iEditPersonID = 0, cSession.LogedInEmployeeID, iEditPersonID), True)) Then
                    UpdateCashBack(True)
                Else
                    MsgBox("You don't have rights to change Cash Back permanently.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            Else
                UpdateCashBack(False)
            End If

        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only cash back text becomes 0, so later numeric conversions get a
    ''' number. Any other text is left unchanged.
    ''' </summary>
    Private Sub OnValidateCB()
        Try
            If txtEditCashBack.Text.Trim = "" Then
                txtEditCashBack.Text = 0
            End If
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as the cash back check: blank average cost text becomes 0, and anything else is
    ''' left as typed.
    ''' </summary>
    Private Sub OnValidateAvgCost()
        Try
            If txtEditAvgCost.Text.Trim = "" Then
                txtEditAvgCost.Text = 0
            End If
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Counts are reset to "0" and money amounts to "0.00", matching the formats the summary boxes
    ''' normally show.
    ''' </summary>
    Private Sub ResetSummaryInformation()
        Try
            txtNoProducts.Text = "0"
            txtNoItems.Text = "0"
            txtMainPrice.Text = "0.00"
            txtMainDiscount.Text = "0.00"
            txtMainVAT.Text = "0.00"
            txtMainTotal.Text = "0.00"
            txtKitfundAmount.Text = "0.00"
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' The gross profit label is set to 0, while the total cash back label is emptied rather than
    ''' zeroed.
    ''' </summary>
    Private Sub ResetFotter()
        Try
            lblGP.Text = "0"
            lblTotCashBack.Text = String.Empty
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub


    ''' <summary>
    ''' The VAT box is unchecked and given its default caption. Unchecked is the state in which
    ''' ShowHidePriceWithVAT shows the SellingPrice column.
    ''' </summary>
    Private Sub ResetEditPrice()
        Try
            chkVat.Text = "Include VAT"
            chkVat.Checked = False
            txtEditPrice.Text = "0.00"
            txtEditDiscount.Text = "0.00"
            txtEditTotal.Text = "0.00"
            txtPriceKitfundDiscount.Text = "0.00"
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' This relies on the payment terms grid holding unbound rows, because DataGridView.Rows.Clear
    ''' throws when the grid is data-bound.
    ''' </summary>
    Private Sub ResetEditCashBack()
        Try
            txtEditCashBack.Text = "0.00"
            dgvCBPaymentTerm.Rows.Clear()
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    Private Sub ResetEditAverageCost()
        Try
            txtEditAvgCost.Text = "0.00"
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Unlike its siblings, this method has no Try block. The up and down buttons stay hidden until
    ''' SetUpDownButtons shows them for a suitable line.
    ''' </summary>
    Private Sub ResetEditQuantity()
        lblCurrentProductCode.Text = String.Empty
        txtEditQty.Text = "0"
        btnIncrease.Visible = False
        btnDecrease.Visible = False
    End Sub

    ''' <summary>
    ''' Resets the quantity, price, cash back and average cost panels in that order. An exception
    ''' from one of them stops the remaining resets.
    ''' </summary>
    Private Sub ResetEditProductAll()
        Try
            ResetEditQuantity()
            ResetEditPrice()
            ResetEditCashBack()
            ResetEditAverageCost()
        Catch ex1 As System.Exception
            Throw ex1
        End Try

    End Sub

    ''' <summary>
    ''' When btnComplete is disabled, the notes go straight to the service with the current dealer
    ''' code and a confirmation is shown. Otherwise they are only kept in the form's note fields for
    ''' the later save.
    ''' </summary>
    Private Sub OnApplySaleNote()
        Try
            If (Not btnComplete.Enabled) Then
                ' Two of the service parameters receive empty strings, and the short note is not
                ' part of this call.
                oWS.UpdateSaleNote(iSaleOrderID, txtNote.Text, _
                                   txtInternalNote.Text, _
                                   String.Empty, _
                                   String.Empty, _
                                   cSession.DealerCode, txtWarrantyNote.Text)
                MsgBox("Information saved successfully.", MsgBoxStyle.Information, "salestar connect")
            Else
                SaleNote = txtNote.Text
                InternalNoteDespatch = txtInternalNote.Text
                ShortNote = txtShortNote.Text
                WarrantyNotes = txtWarrantyNote.Text
                MsgBox("Information applied successfully.", MsgBoxStyle.Information, "salestar connect")
            End If

        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Exactly one of the two price columns is visible at a time, chosen by the VAT checkbox.
    ''' </summary>
    Private Sub ShowHidePriceWithVAT()
        Try
            If chkVat.Checked = True Then
                dgvProducts.Columns("SellingPrice").Visible = False
                dgvProducts.Columns("PriceWithVAT").Visible = True
            Else
                dgvProducts.Columns("SellingPrice").Visible = True
                dgvProducts.Columns("PriceWithVAT").Visible = False
            End If
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub
    ''' <summary>
    ''' For each bound grid row, PriceWithVAT is computed as SellingPrice plus TotalTax, with DBNull
    ''' counted as 0. For example, 10.00 plus 2.00 gives 12.00. Rows with no bound DataRowView are
    ''' skipped.
    ''' </summary>
    Private Sub SetPriceWithVAT()
        Try
            For Each dgvr As DataGridViewRow In dgvProducts.Rows
                Dim drv As DataRowView = TryCast(dgvr.DataBoundItem, DataRowView)
                If drv Is Nothing Then Continue For
                Dim dr As DataRow = drv.Row
                dr("PriceWithVAT") = IIf(IsDBNull(dr("SellingPrice")), 0, dr("SellingPrice")) + IIf(IsDBNull(dr("TotalTax")), 0, dr("TotalTax"))
            Next
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Reads bIsConnectable from the current dvSOD row. It expects a current row to exist, because
    ''' CurrencyManager.Current throws when the position is -1.
    ''' </summary>
    Private Function IsConnectableProduct() As Boolean
        Try
            Dim oCm As CurrencyManager = BindingContext.Item(dvSOD)
            Dim drvCurrentRowProduct As DataRowView
            drvCurrentRowProduct = oCm.Current
            If drvCurrentRowProduct("bIsConnectable") Then Return True
            Return False
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Function

    ''' <summary>
    ''' True only when the first sale order row has the CompletedOrder or FullyDispatched status. A
    ''' missing table or an empty table gives False.
    ''' </summary>
    Private Function IsCompletedSaleOreder() As Boolean
        Try
            If Not dtSaleOrder Is Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso dtSaleOrder.Rows(0) IsNot Nothing Then
                With dtSaleOrder.Rows(0)
                    If .Item("SaleOrderStatusID") = mCommon.SaleOrderStatus.CompletedOrder _
                        Or .Item("SaleOrderStatusID") = mCommon.SaleOrderStatus.FullyDispatched Then
                        Return True
                    End If
                End With
                Return False
            End If
            Return False
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Function

    ''' <summary>
    ''' True only when the first sale order row is Cancelled. A missing or empty table gives False.
    ''' </summary>
    Private Function IsCancelledSale() As Boolean
        Try
            If Not dtSaleOrder Is Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso dtSaleOrder.Rows(0) IsNot Nothing Then
                With dtSaleOrder.Rows(0)
                    If .Item("SaleOrderStatusID") = mCommon.SaleOrderStatus.Cancelled Then
                        Return True
                    End If
                End With
                Return False
            End If
            Return False
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Function

    ''' <summary>
    ''' Each panel helper except the up/down buttons also checks its apply button and the user's
    ''' rights. Passing True therefore enables only what those allow, while False always disables.
    ''' </summary>
    Private Sub EnableDisableEditProductAll(ByVal bEnable As Boolean)
        Try
            EnableDisableUpDownButtons(bEnable)
            EnableDisableEditPrice(bEnable)
            EnableDisableCashBack(bEnable)
            EnableDisableAverageCost(bEnable)
            EnableDisableDiscount(bEnable)
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' The price box is enabled only when the flag, the price apply button and the price edit right
    ''' all hold. The VAT checkbox is always enabled. A gift voucher line, when vouchers are
    ''' allowed, can enable the price box on the voucher right alone.
    ''' </summary>
    Private Sub EnableDisableEditPrice(ByVal bEnable As Boolean)
        Try
            bEnable = bEnable AndAlso btnApplyPrice.Enabled AndAlso HasProductPriceEditRights()
            chkVat.Enabled = True
            txtEditPrice.Enabled = bEnable
            If IsVoucherMeAllowed AndAlso tempProductTypeId = EnumProductType.GiftVoucher Then
                If HasVoucherProductPriceEditRights() Then
                    txtEditPrice.Enabled = True
                    btnApplyPrice.Visible = True
                End If
            End If

            ' Before the sale is loaded there is no status to lock on (under Mono a message box shown
            ' during Load disables the form and so raises btnApplyPrice.EnabledChanged early).
            If Not dtSaleOrder Is Nothing AndAlso dtSaleOrder.Rows.Count > 0 Then
                ' This status decides the final lock that follows.
                Dim iSaleOrderStatusId As Integer = dtSaleOrder.Rows(0)("SaleOrderStatusID")

                ' A cancelled sale is always locked. A layaway status locks only when the order
                ' was opened as a layaway (mbLayawaySaleOrder). The lock disables quantity and
                ' every apply button.
                If (mbLayawaySaleOrder AndAlso iSaleOrderStatusId = mCommon.SaleOrderStatus.LayawaySale) Or iSaleOrderStatusId = mCommon.SaleOrderStatus.Cancelled Then
                    txtEditQty.Enabled = False
                    btnApplyCB.Enabled = False
                    btnApplyPrice.Enabled = False
                    btnApplyAvgCost.Enabled = False
                    Exit Sub
                End If
            End If

        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Cash back text and payment terms are editable only when the flag, the cash back apply button
    ''' and the cash back edit right all hold.
    ''' </summary>
    Private Sub EnableDisableCashBack(ByVal bEnable As Boolean)
        Try
            bEnable = bEnable AndAlso btnApplyCB.Enabled AndAlso HasCashBackEditRights()
            txtEditCashBack.Enabled = bEnable
            dgvCBPaymentTerm.Enabled = bEnable
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Average cost is editable only when the flag, its apply button and the average cost right all
    ''' hold.
    ''' </summary>
    Private Sub EnableDisableAverageCost(ByVal bEnable As Boolean)
        Try
            bEnable = bEnable AndAlso btnApplyAvgCost.Enabled AndAlso HasAverageCostEditRights()
            txtEditAvgCost.Enabled = bEnable
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Discount editing is tied to the price apply button, not a separate button, plus the discount
    ''' edit right.
    ''' </summary>
    Private Sub EnableDisableDiscount(ByVal bEnable As Boolean)
        Try
            bEnable = bEnable AndAlso btnApplyPrice.Enabled AndAlso HasProductDiscountEditRights()
            chkVat.Enabled = True
            txtEditDiscount.Enabled = bEnable
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Every layaway control follows the single flag with no rights check.
    ''' </summary>
    Private Sub EnableDisableLayaway(ByVal bEnable As Boolean)

        Try
            btnLayaway1.Enabled = bEnable
            btnReceiveLayaway.Enabled = bEnable
            dgvLayaway2.Enabled = bEnable
            btnCancelLayaway1.Enabled = bEnable
            btnApplyLayaway.Enabled = bEnable

        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    Private Sub EnableDisableUpDownButtons(ByVal bEnable As Boolean)
        Try
            btnIncrease.Enabled = bEnable
            btnDecrease.Enabled = bEnable
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' All six print option checkboxes follow the same flag.
    ''' </summary>
    Private Sub EnableDisablePrintOptions(ByVal bEnable As Boolean)
        Try
            chkPrintCashBackVoucher.Enabled = bEnable
            chkPrintInsuranceApplication.Enabled = bEnable
            chkPrintInvoice.Enabled = bEnable
            chkPrintReceipt.Enabled = bEnable
            chkPrintConnection.Enabled = bEnable
            chkPrintEmailInvoice.Enabled = bEnable
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Sets the main controls from the flag and then applies overrides. The notes save button is
    ''' always enabled. The sale date needs both the system setting and the change-date right.
    ''' Status, rights and layaway checks below can re-enable or disable buttons whatever the flag
    ''' says.
    ''' </summary>
    Private Sub EnableDisableMainControls(ByVal bEnable As Boolean)
        Try
            btnApplyAvgCost.Enabled = bEnable
            tsMenuBtnAddConnection.Enabled = bEnable
            btnProductBrowse.Enabled = bEnable
            btnReceiveBuyback.Enabled = bEnable
            btnCancel.Enabled = bEnable
            btnComplete.Enabled = bEnable
            tsbtnCustomer.Enabled = bEnable
            txtEditQty.Enabled = bEnable
            tsMenuBtnDeleteConnection.Enabled = bEnable
            btnApplyCB.Enabled = bEnable
            btnApplyPrice.Enabled = bEnable
            btnSaveNotes.Enabled = True
            tsbtnSalePerson.Enabled = bEnable
            If bEditSaleDateSysSetting AndAlso mCommon.CheckUserRight(mCommon.EnmAdministrationFunctions.ChangeSaleOrderDate, False) Then
                dtpSaleOrderDate.Enabled = bEnable
            Else
                dtpSaleOrderDate.Enabled = False
            End If
            ' With at least one connection the button becomes "View Connection" and is enabled. An
            ' empty table disables it, and a missing table leaves it unchanged.
            If Not dtConnection Is Nothing Then
                If dtConnection.Rows.Count > 0 Then
                    tsMenuBtnEditConnection.Enabled = True
                    tsMenuBtnEditConnection.Text = "View Connection"
                Else
                    tsMenuBtnEditConnection.Enabled = False
                    tsMenuBtnEditConnection.Text = "Edit Connection"
                End If
            End If
            ' During layaway concurrency the caption goes back to "Edit Connection" and the
            ' connections are prepared for the wizard.
            If xIsLayawayConcurrency Then
                tsMenuBtnEditConnection.Text = "Edit Connection"
                PrepareConnectionsForConnectionWizard()
            End If
            ' Any sale that is not cancelled gets an enabled cancel button regardless of bEnable.
            ' The layaway buttons follow the layaway cancel right.
            If Not IsCancelledSale() Then
                btnCancel.Enabled = True
                Dim bHasCancelRight As Boolean = False
                If mCommon.CheckUserRight(EnmAdministrationFunctions.LayAwayCancel, bHasCancelRight) Then
                    btnLayaway.Enabled = True
                    btnRetrieveLayaway.Enabled = True
                    btnLayaway1.Enabled = True
                    btnReceiveLayaway.Enabled = True
                Else
                    btnLayaway.Enabled = False
                    btnRetrieveLayaway.Enabled = False
                    btnLayaway1.Enabled = False
                    btnReceiveLayaway.Enabled = False
                End If
            Else
                tsMenuBtnEditConnection.Enabled = False
                btnLayaway.Enabled = False
                btnRetrieveLayaway.Enabled = False
            End If
            ' On a virtual site, a supplier respond status of 10 disables cancelling, overriding
            ' the branch above.
            If mbVirtualSite AndAlso mbsupplierrespondstatus = 10 Then
                btnCancel.Enabled = False
            End If
            ' For a layaway sale the sale person button is always enabled, and
            ' bNeedToUpdateSalePerson records that the sale person must be saved. For any other
            ' status the flag is cleared.
            If dtSaleOrder.Rows.Count > 0 Then
                With dtSaleOrder.Rows(0)
                    If .Item("SaleOrderStatusID") = mCommon.SaleOrderStatus.LayawaySale Then
                        tsbtnSalePerson.Enabled = True
                        bNeedToUpdateSalePerson = True
                    Else
                        bNeedToUpdateSalePerson = False
                    End If
                End With
            End If
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' Up and down buttons appear only for a trackable line that is not connectable.
    ''' </summary>
    Private Sub SetUpDownButtons()
        Try
            If IsTrackable() And (Not IsConnectableProduct()) Then
                btnIncrease.Visible = True
                btnDecrease.Visible = True
            Else
                btnIncrease.Visible = False
                btnDecrease.Visible = False
            End If
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Sub

    ''' <summary>
    ''' A line counts as a return only when its quantity is negative and bIsReturn is set, with
    ''' DBNull read as 0 and False. For example, quantity -1 with the flag gives True, and quantity
    ''' -1 without it gives False.
    ''' </summary>
    Private Function IsReturn() As Boolean
        Dim iQuantity As Integer = 0
        Dim bIsReturn As Boolean = False
        Try
            Dim oCm As CurrencyManager = BindingContext.Item(dvSOD)
            Dim drvCurrentRowProduct As DataRowView = oCm.Current

            iQuantity = IIf(IsDBNull(drvCurrentRowProduct("Quantity")), 0, drvCurrentRowProduct("Quantity"))
            bIsReturn = IIf(IsDBNull(drvCurrentRowProduct("bIsReturn")), False, drvCurrentRowProduct("bIsReturn"))

            If iQuantity < 0 And bIsReturn Then
                Return True
            End If
            Return False
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Function

    ''' <summary>
    ''' Reads IsTrackable from the current dvSOD row. A missing row or a DBNull value gives False.
    ''' </summary>
    Private Function IsTrackable() As Boolean
        Dim bIsTrackable As Boolean = False
        Try
            Dim oCm As CurrencyManager = BindingContext.Item(dvSOD)
            Dim drvCurrentRowProduct As DataRowView = oCm.Current

            If Not drvCurrentRowProduct Is Nothing Then
                bIsTrackable = IIf(IsDBNull(drvCurrentRowProduct("IsTrackable")), False, drvCurrentRowProduct("IsTrackable"))
            End If

            If bIsTrackable Then
                Return True
            End If
            Return False
        Catch ex1 As System.Exception
            Throw ex1
        End Try
    End Function


End Class
