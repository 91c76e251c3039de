' Loads a chosen sale customer into the retail sale form, starts a new sale or return order, and
' builds the product grid. SetCustomer reads drSaleCustomer and decides VAT exemption from the
' existing order, the original order for a return, or the customer record. It then fills the
' customer fields and marketing consent, sets the invoice and delivery address combos, drops a
' proof link that no longer fits and loads the kit fund balance. ListSaleOrderNew switches between
' sale and return mode, calls SetSaleOrder, sends pending tblSaleOrder changes through UpdateSale
' and adopts the returned order table. These methods share form-level state such as iCustomerID,
' iSaleOrderID, bMarkAsVatExempt and dtSaleOrder. Option Compare Text makes every string "=" in
' this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Calritro.View.Common
Imports calritro.cardtransaction
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Web.Mail.SmtpMail
Imports System.Web.Mail
Imports Calritro.View.Customer
Imports Calritro.View
Imports Calritro.View.Utility
Imports System.Math

Partial Public Class frmRetailNew
    Inherits frmBase


#Region " Sale Order "

#Region "Private Funtions"
    Private Sub SetCustomer()
        ClearEmailSettings()
        ' Email settings are cleared before the null check, so calling with no customer still
        ' empties them.
        If drSaleCustomer Is Nothing Then Return
        ' Refreshes dtTrackableItem from the session cache; UpdateInventory later edits rows of
        ' this same table.
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")

        Try

            iCustomerID = CType(drSaleCustomer("CustomerID"), Int32)

            ' An existing, not new, order takes bWithoutVat from the order itself, or from the
            ' original order for a return; otherwise the customer's own flag is used. DBNull
            ' becomes 0, which reads as False.
            If iSaleOrderID > 0 AndAlso bNewSale = False Then
                If bSaleReturn Then
                    ' If the original order table is missing or empty, bMarkAsVatExempt keeps
                    ' whatever value it already had.
                    If Not dtOldSaleOrder Is Nothing AndAlso dtOldSaleOrder.Rows.Count > 0 Then
                        bMarkAsVatExempt = IIf(IsDBNull(dtOldSaleOrder.Rows(0)("bWithoutVat")), 0, dtOldSaleOrder.Rows(0)("bWithoutVat"))
                    End If
                Else
                    ' This branch needs dtSaleOrder to hold at least one row, since Rows(0) is
                    ' read directly.
                    bMarkAsVatExempt = IIf(IsDBNull(dtSaleOrder.Rows(0)("bWithoutVat")), 0, dtSaleOrder.Rows(0)("bWithoutVat"))
                End If
            Else
                bMarkAsVatExempt = IIf(IsDBNull(drSaleCustomer("bMarkAsVatExempt")), 0, drSaleCustomer("bMarkAsVatExempt"))
            End If

            ' The exemption label needs a nonzero customer as well as the flag; returns and sales
            ' get different wording.
            If iCustomerID <> 0 AndAlso bMarkAsVatExempt = True Then
                lblMarkAsVatExempt.Visible = True
                If bSaleReturn Then
                    lblMarkAsVatExempt.Text = TranslateText("VAT (TAX) exempted")
                Else
                    lblMarkAsVatExempt.Text = TranslateText("VAT (TAX) exempt sale")
                End If
            Else
                lblMarkAsVatExempt.Visible = False
            End If

            If Not dtConnection Is Nothing Then
                ' Each current row of dtConnection is re-pointed to the new customer; the
                ' CurrentRows filter leaves out rows already marked deleted.
                For Each dRow As DataRow In dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                    dRow("CustomerID") = iCustomerID
                Next
            End If

            Dim bDisplayCustomerAllInfo As Boolean = False
            ' This comparison ignores case. A matching name means the same customer was set again,
            ' so an email the user typed is kept; a different customer replaces it. Example: the
            ' link shows "Smith J" and the email field holds a typed address; setting "Smith J"
            ' again keeps that address, while setting "Brown A" overwrites it with Brown A's
            ' stored email.
            If lnklblCustomer.Text = drSaleCustomer("CustomerDispayName") Then
                bDisplayCustomerAllInfo = False
            Else
                bDisplayCustomerAllInfo = True
            End If

            lnklblCustomer.Text = drSaleCustomer("CustomerDispayName") & ""
            ' The loyalty group is appended after " - " only when it is neither DBNull nor empty,
            ' e.g. reference "C100" with group "Gold" shows "C100 - Gold".
            txtCustomerRef.Text = drSaleCustomer("CustomerReference") & "" & IIf(IsDBNull(drSaleCustomer("LoyaltyGroup")) OrElse drSaleCustomer("LoyaltyGroup") = "", "", " - " & drSaleCustomer("LoyaltyGroup"))

            If txtEmail.Text.Trim = "" Then
                txtEmail.Text = drSaleCustomer("Email") & ""
            ElseIf bDisplayCustomerAllInfo Then
                txtEmail.Text = drSaleCustomer("Email") & ""
            End If

            txtCustomerName.Text = drSaleCustomer("CustomerDispayName")

            'Display marketing consent status
            Dim dsSaleCustomerInitial As New DataSet
            Dim bAllowMarketing As Boolean = False
            Dim iOriginalLen As Integer
            ' The box is ticked if any contact has any of the five marketing flags set, with
            ' DBNull counted as False. A failure in the web call or the decompression only unticks
            ' it and does not stop the customer load. Without a Contact table the checkbox keeps
            ' its earlier state.
            Try
                dsSaleCustomerInitial = mCommon.DecompressDataSet(oWS.CustomerInitialByteList(CType(drSaleCustomer("CustomerID"), Int32), cSession.LogedInEmployeeID, cSession.DealerCode), iOriginalLen)
                If dsSaleCustomerInitial.Tables.Contains("Contact") Then
                    For Each drTemp As DataRow In dsSaleCustomerInitial.Tables("Contact").Rows
                        If If(IsDBNull(drTemp("bMarketingByPost")), False, CBool(drTemp("bMarketingByPost"))) Or _
                                If(IsDBNull(drTemp("bMarketingByEmail")), False, CBool(drTemp("bMarketingByEmail"))) Or _
                                If(IsDBNull(drTemp("bMarketingByText")), False, CBool(drTemp("bMarketingByText"))) Or _
                                If(IsDBNull(drTemp("bMarketingByPhone")), False, CBool(drTemp("bMarketingByPhone"))) Or _
                                If(IsDBNull(drTemp("bMarketingByFax")), False, CBool(drTemp("bMarketingByFax"))) Then
                            bAllowMarketing = True
                        End If

                    Next
                    chkMarketingAllowed.Checked = bAllowMarketing
                End If
            Catch ex As Exception
                chkMarketingAllowed.Checked = False
            End Try

            txtCustomerName.Visible = False
            lblCustomerName.Visible = False

            If drSaleCustomer("AccountBalance") > 0 Then
            End If

            Dim dtAddress As DataTable
            Dim drAddNew As DataRow
            ' A cached address list is copied so that relabelling rows below leaves the cache
            ' untouched; otherwise the list is fetched for this customer.
            If Not dtAddressList Is Nothing AndAlso dtAddressList.Rows.Count > 0 Then
                dtAddress = dtAddressList.Copy
            Else
                dtAddress = ListCustomerAddress(drSaleCustomer("CustomerID"))
            End If

            drAddNew = dtAddress.NewRow

            ' Separate copies let the invoice list and the delivery list each relabel their own
            ' default row without affecting the other.
            Dim dtInvoiceAddressList As DataTable = dtAddress.Copy
            Dim dtDeliveryAddressList As DataTable = dtAddress.Copy

            If IsDBNull(drSaleCustomer("InvoiceAddressID")) = False Then
                If drSaleCustomer("InvoiceAddressID") <> 0 Then
                    ' Rows.Find looks up by the table's primary key. The matching row's
                    ' FullAddress is replaced by a fixed label so the combo can later locate it by
                    ' text. A zero or DBNull default ID skips the relabelling.
                    If Not dtInvoiceAddressList.Rows.Find(drSaleCustomer("InvoiceAddressID")) Is Nothing Then dtInvoiceAddressList.Rows.Find(drSaleCustomer("InvoiceAddressID"))("FullAddress") = "Default Invoice Address"
                End If
            End If

            If IsDBNull(drSaleCustomer("DeliveryAddressID")) = False Then
                If drSaleCustomer("DeliveryAddressID") <> 0 Then
                    If Not dtDeliveryAddressList.Rows.Find(drSaleCustomer("DeliveryAddressID")) Is Nothing Then dtDeliveryAddressList.Rows.Find(drSaleCustomer("DeliveryAddressID"))("FullAddress") = "Default Delivery Address"
                End If
            End If

            SetInvoiceAddressList(dtInvoiceAddressList)

            ' When showing an existing order, its stored InvoiceAddressID wins, and the customer
            ' default is used only if that is DBNull. An empty dtSaleOrder selects nothing. A new
            ' sale goes straight to the customer default.
            If mbDisplaySaleOrder = True Then
                If dtSaleOrder.Rows.Count > 0 Then
                    Dim drTemp As DataRow = dtSaleOrder.Rows(0)
                    If IsDBNull(drTemp("InvoiceAddressID")) Then
                        If IsDBNull(drSaleCustomer("InvoiceAddressID")) = False Then
                            If drSaleCustomer("InvoiceAddressID") <> 0 Then
                                ' FindString matches by prefix and returns -1 when nothing
                                ' matches, which leaves the combo with no selection.
                                cmbInvoiceAddress.SelectedIndex = cmbInvoiceAddress.FindString("Default Invoice Address")
                            End If
                        End If
                    Else
                        cmbInvoiceAddress.SelectedValue = drTemp("InvoiceAddressID")
                    End If
                End If
            Else
                If IsDBNull(drSaleCustomer("InvoiceAddressID")) = False Then
                    If drSaleCustomer("InvoiceAddressID") <> 0 Then
                        cmbInvoiceAddress.SelectedIndex = cmbInvoiceAddress.FindString("Default Invoice Address")
                    End If
                End If
            End If

            SetDeliveryAddressList(dtDeliveryAddressList)

            If mbDisplaySaleOrder = True Then
                If dtSaleOrder.Rows.Count > 0 Then
                    Dim drTemp As DataRow = dtSaleOrder.Rows(0)
                    If IsDBNull(drTemp("DeliveryAddressID")) Then
                        If IsDBNull(drSaleCustomer("DeliveryAddressID")) = False Then
                            If drSaleCustomer("DeliveryAddressID") <> 0 Then
                                ' The delivery side uses FindStringExact, so the whole item text
                                ' must equal the label, ignoring case.
                                cmbDeliveryAddress.SelectedIndex = cmbDeliveryAddress.FindStringExact("Default Delivery Address")
                            End If
                        End If
                    Else
                        ' SelectedValue matches against the combo's value member, so the stored
                        ' delivery ID must exist in the list for a row to be selected.
                        cmbDeliveryAddress.SelectedValue = drTemp("DeliveryAddressID")
                    End If
                End If
            Else
                If IsDBNull(drSaleCustomer("DeliveryAddressID")) = False Then
                    If drSaleCustomer("DeliveryAddressID") <> 0 Then
                        cmbDeliveryAddress.SelectedIndex = cmbDeliveryAddress.FindStringExact("Default Delivery Address")
                    End If
                End If
            End If

            ' Runs after the customer has changed, so a proof linked to another customer is
            ' discarded.
            ClearConnectionProofData()

            ' Kit fund data loads only for a positive customer ID with both kit fund settings on.
            ' The first summary row is taken and its balance is rounded to two places, away from
            ' zero, so 7.125 becomes 7.13 and DBNull becomes 0. The link shows it formatted, e.g.
            ' 0.5 as "0.50".
            If iCustomerID > 0 AndAlso bAllowRetailKitFundSystemSetting AndAlso bAllowToAddKitFundkDiscount Then
                drCustomerKitFund = oWS.CustomerKitFundSummary(iCustomerID, iSaleOrderID, cSession.DealerCode).Tables("tblCustomerKitFundSummary").Rows(0)
                If Not drCustomerKitFund Is Nothing Then
                    iIntitialKitFndBalance = Math.Round(IIf(IsDBNull(drCustomerKitFund("Balance")), 0, drCustomerKitFund("Balance")), 2, MidpointRounding.AwayFromZero)
                End If
                lnkKitfundBalance.Text = Format(Math.Round(IIf(IsDBNull(drCustomerKitFund("Balance")), 0, drCustomerKitFund("Balance")), 2, MidpointRounding.AwayFromZero), "#0.00")
            End If

        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Only the first row's ProofID is checked. If the service lists no customers for that proof
    ''' and iCustomerID, the whole proof connection table is emptied and left with no pending row
    ''' changes.
    ''' </summary>
    Private Sub ClearConnectionProofData()
        Try
            Dim iProofID As Integer
            Dim dsCustomers As DataSet
            If Not dtProofConnection Is Nothing AndAlso dtProofConnection.Rows.Count > 0 Then
                iProofID = dtProofConnection.Rows(0)("ProofID")
                dsCustomers = oWS.ProofCustomerList(0, iProofID, iCustomerID, cSession.DealerCode)
                If dsCustomers.Tables(0).Rows.Count = 0 Then
                    dtProofConnection.Clear()
                    dtProofConnection.AcceptChanges()
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets the status of one cached trackable item, OnManifest by default. A TrackableItemID of 0
    ''' changes nothing, and only the first matching row is updated.
    ''' </summary>
    Private Sub UpdateInventory(ByVal ProductID As Integer, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal ItemStatusID As Integer = ItemStatus.OnManifest)
        Dim drTemp() As DataRow
        Try


            drTemp = dtProduct.Select("ProductID=" & ProductID)

            If TrackableItemID <> 0 Then
                drTemp = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)
                If drTemp.Length > 0 Then

                    drTemp(0)("ItemStatusID") = ItemStatusID
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ListSaleOrderNew()

        Try

            ' Return mode marks the order as not new and labels the print option "Credit Note".
            ' Both modes pass the flag to EditGridColumnStyle before SetSaleOrder runs.
            If bSaleReturn Then
                EditGridColumnStyle(True)
                chkPrintInvoice.Text = "Credit Note"
                bNewSale = False
            Else
                EditGridColumnStyle()
                chkPrintInvoice.Text = "Invoice"
                bNewSale = True
            End If

            SetSaleOrder()

            ' Only new sales clear the cached stock discrepancy and buy-back tables; a return
            ' keeps them.
            If Not bSaleReturn Then

                If Not cSession.dsCache.Tables("tblStockDiscrepancy") Is Nothing Then cSession.dsCache.Tables("tblStockDiscrepancy").Clear()
                If Not cSession.dsCache.Tables("tblStockDiscrepancyDetails") Is Nothing Then cSession.dsCache.Tables("tblStockDiscrepancyDetails").Clear()
                If Not cSession.dsCache.Tables("tblTrackableItemDiscrepancy") Is Nothing Then cSession.dsCache.Tables("tblTrackableItemDiscrepancy").Clear()
                If Not cSession.dsCache.Tables("tblTrackableNumberDiscrepancy") Is Nothing Then cSession.dsCache.Tables("tblTrackableNumberDiscrepancy").Clear()

                'Clear buy back item
                If Not cSession.dsCache.Tables("tblTrackableItemBuyBack") Is Nothing Then cSession.dsCache.Tables("tblTrackableItemBuyBack").Clear()
                If Not cSession.dsCache.Tables("tblTrackableNumberBuyBack") Is Nothing Then cSession.dsCache.Tables("tblTrackableNumberBuyBack").Clear()
            End If


            ' dsChanges is emptied first, so UpdateSale receives only the pending changes of
            ' tblSaleOrder.
            dsChanges.Clear()
            dsChanges.Merge(ds.Tables("tblSaleOrder").GetChanges)

            UpdateSale(dsChanges)

            ' When dsReturn holds a table, that table becomes dtSaleOrder and its first row
            ' supplies iSaleOrderID before the sale is displayed.
            If Not dsReturn Is Nothing AndAlso dsReturn.Tables.Count > 0 Then
                If Not dsReturn.Tables(0) Is Nothing Then
                    dtSaleOrder = dsReturn.Tables(0)
                    iSaleOrderID = dtSaleOrder.Rows(0)("SaleOrderID")

                    DisplaySale()


                    ' Buttons are disabled and focus moves to the scan box, so scanning a product
                    ' is the next step.
                    ChangeButtonState(False, False, False, False)
                    ChangeFunctionButtonState(False)
                    txtProductScan.Focus()

                End If
            End If

            SaleOrderDate = Date.Now 'Me Value is important in retailSaleList to display correct sales

            ' The VAT flag is cleared for every sale that does not come from a repair order. A
            ' repair order keeps the exemption only when a customer is set.
            If bFromRepairOrder = False Then
                lblMarkAsVatExempt.Visible = False
                bMarkAsVatExempt = False
            ElseIf iCustomerID <> 0 AndAlso bMarkAsVatExempt = True Then
                lblMarkAsVatExempt.Visible = True
                bMarkAsVatExempt = True
            Else
                lblMarkAsVatExempt.Visible = False
                bMarkAsVatExempt = False
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Columns are cleared first, so calling this again rebuilds the grid without duplicates.
    ''' AutoGenerateColumns is off, so only these columns appear, bound to the named data fields.
    ''' </summary>
    Private Sub CreateGridColumnStyle()

        Try

            dgvProducts.Columns.Clear()
            dgvProducts.AllowUserToAddRows = False
            dgvProducts.AutoGenerateColumns = False
            dgvProducts.EnableHeadersVisualStyles = False
            dgvProducts.RowHeadersVisible = False
            dgvProducts.MultiSelect = False
            dgvProducts.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            With dgvProducts.Columns
                .Add(mCommon.AddDataGridViewColumn("Code", "ProductCode", 125, Alignment:=DataGridViewContentAlignment.NotSet, IsWrapText:=True))
                .Add(mCommon.AddDataGridViewColumn("Description", "ProductName", 320, Alignment:=DataGridViewContentAlignment.NotSet, IsWrapText:=True))
                .Add(mCommon.AddDataGridViewColumn("Quantity", "Quantity", 75, Alignment:=DataGridViewContentAlignment.MiddleCenter))
                .Add(mCommon.AddDataGridViewColumn("Restocking Fee", "RestockingFee", 100, Alignment:=DataGridViewContentAlignment.MiddleRight, IsWrapText:=True, sFormat:=cSession.CurrencySymbol & "#0.00"))
                .Add(mCommon.AddDataGridViewColumn("Price", "SellingPrice", 85, Alignment:=DataGridViewContentAlignment.MiddleRight, sFormat:=cSession.CurrencySymbol & "#0.00"))
                .Add(mCommon.AddDataGridViewColumn("Price", "PriceWithVAT", 75, Alignment:=DataGridViewContentAlignment.MiddleRight, sFormat:=cSession.CurrencySymbol & "#0.00"))
                .Add(mCommon.AddDataGridViewColumn("Discount", "DiscountAmount", 75, Alignment:=DataGridViewContentAlignment.MiddleRight, sFormat:=cSession.CurrencySymbol & "#0.00"))
                ' The kit fund column exists only when the setting is on, so column positions
                ' shift; other code should look columns up by name.
                If bAllowRetailKitFundSystemSetting Then
                    .Add(mCommon.AddDataGridViewColumn("Kitfund Discount", "UnitCashBackRedemptionDiscount", 130, Alignment:=DataGridViewContentAlignment.MiddleRight, IsWrapText:=True, sFormat:=cSession.CurrencySymbol & "#0.00"))
                End If
                ' Money columns put the session currency symbol in front of "#0.00", so a value of
                ' 5 shows as that symbol followed by 5.00.
                .Add(mCommon.AddDataGridViewColumn("VAT", "TotalTax", 75, Alignment:=DataGridViewContentAlignment.MiddleRight, IsWrapText:=True, sFormat:=cSession.CurrencySymbol & "#0.00"))
                .Add(mCommon.AddDataGridViewColumn("Total", "Total", 100, Alignment:=DataGridViewContentAlignment.MiddleRight, IsWrapText:=True, sFormat:=cSession.CurrencySymbol & "#0.00"))
            End With


            ' Restocking fee and VAT-inclusive price are created but hidden, so they can be shown
            ' later by name; both price columns share the header "Price".
            dgvProducts.Columns("RestockingFee").Visible = False
            dgvProducts.Columns("PriceWithVAT").Visible = False

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub EditGridColumnStyle(Optional ByVal bIsSaleReturn As Boolean = False)

        Try


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region


#End Region

End Class
