' Builds the repair order form's data and display pieces: a service Payment object from payment
' DataTables, the customer and sale-detail panels, new repair order items from search results, and
' the enabled state of the stage panes. SetCustomer reads the shared drSaleCustomer row, while
' SetSaleOrderDetails reads obROItems at the index CurrentItemNo. AddROITems appends each new item
' to both obRepairOrder.RepairOrderItems and obROItems in the same step, so the two collections
' grow together, and then rebinds the grid through BindROItems. The presenter is told after a
' customer is shown, and it is called again before a supplier is selected for the current item.
Imports System.Linq
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.wsRepairOrderAPI
Imports Calritro.View.RepairView
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Presenter.Repair
Imports BarTender

Partial Public Class frmRepairOrder
    Inherits Common.frmBase
    Implements IRepairOrderView

#Region "Variables"


#End Region

#If False Then ' A second copy of Payment, PaymentCard and PaymentVoucher; the fuller ones are in frmRepairOrder.2.vb.
    Public Property Payment As DataTable
    Public Property PaymentCard As DataTable
    Public Property PaymentVoucher As DataTable
#End If

    ''' <summary>
    ''' Returns Nothing when the main table is Nothing or has no rows, and the card and voucher
    ''' tables are then ignored. Only row 0 of each table is read. Card or voucher info is left
    ''' Nothing when its table is Nothing or empty. CInt, CDec, CBool and CDate throw on a DBNull
    ''' cell, so every column read here must hold a value.
    ''' </summary>
    Private Function GetPaymentFromTable(ByVal dtTable As DataTable, ByVal dtTablePaymentCard As DataTable, ByVal dtTablePaymentVoucher As DataTable) As wsRepairOrderAPI.Payment

        Dim obPayment As wsRepairOrderAPI.Payment = Nothing
        Dim obPaymentCard As wsRepairOrderAPI.PaymentCard
        Dim obPaymentVoucher As wsRepairOrderAPI.PaymentVoucher

        If Not dtTable Is Nothing AndAlso dtTable.Rows.Count > 0 Then
            obPayment = New wsRepairOrderAPI.Payment
            obPayment.ObjectID = CInt(dtTable.Rows(0)("PaymentID"))
            obPayment.PaymentMethod = New ReferenceData() With {.ID = CInt(dtTable.Rows(0)("PaymentMethodID"))}
            obPayment.PaymentReference = dtTable.Rows(0)("Reference").ToString()
            obPayment.Site = New ReferenceData() With {.ID = CInt(dtTable.Rows(0)("SiteID"))}
            obPayment.PaymentDate = CDate(dtTable.Rows(0)("PaymentDate"))
            obPayment.CreatedUserID = CInt(dtTable.Rows(0)("EmployeeID"))
            obPayment.Comment = dtTable.Rows(0)("Comment").ToString()
            obPayment.Currency = New ReferenceData() With {.ID = CInt(dtTable.Rows(0)("CurrencyID"))}
            obPayment.OwnerID = CInt(dtTable.Rows(0)("CustomerID"))
            obPayment.Amount = CDec(dtTable.Rows(0)("Amount"))
            obPayment.IsRefund = CBool(dtTable.Rows(0)("IsRefund"))
            ' Every Payment built here is flagged Added, whatever PaymentID the table holds.
            obPayment.ObjectState = wsRepairOrderAPI.ObjectState.Added

            obPayment.PaymentLedgerType = New ReferenceData() With {.ID = 1}    'Customer Ledger Type
            ' ShiftID and WorkstationID come from the same first row as the other payment fields.
            obPayment.ShiftID = CInt(dtTable.Rows(0)("ShiftID"))
            obPayment.WorkstationID = CInt(dtTable.Rows(0)("WorkstationID"))

            obPaymentCard = Nothing
            If Not dtTablePaymentCard Is Nothing AndAlso dtTablePaymentCard.Rows.Count > 0 Then
                obPaymentCard = New wsRepairOrderAPI.PaymentCard
                ' The card's OwnerID comes from the card table's own PaymentID column, not from
                ' obPayment.ObjectID, so the two tables must carry the same PaymentID for the link
                ' to match.
                obPaymentCard.OwnerID = CInt(dtTablePaymentCard.Rows(0)("PaymentID"))
                obPaymentCard.CardTypeID = CInt(dtTablePaymentCard.Rows(0)("CardTypeID"))
                obPaymentCard.CardNumber = dtTablePaymentCard.Rows(0)("CardNumber").ToString()
                obPaymentCard.HoldersName = dtTablePaymentCard.Rows(0)("HoldersName").ToString()
                obPaymentCard.IssueNumber = dtTablePaymentCard.Rows(0)("IssueNumber").ToString()
                obPaymentCard.SecurityCode = dtTablePaymentCard.Rows(0)("SecurityCode").ToString()
                obPaymentCard.AuthCode = dtTablePaymentCard.Rows(0)("AuthCode").ToString()
                obPaymentCard.StartDate = CDate(dtTablePaymentCard.Rows(0)("StartDate"))
                obPaymentCard.ExpiryDate = CDate(dtTablePaymentCard.Rows(0)("ExpiryDate"))
            End If

            obPaymentVoucher = Nothing
            If Not dtTablePaymentVoucher Is Nothing AndAlso dtTablePaymentVoucher.Rows.Count > 0 Then
                obPaymentVoucher = New wsRepairOrderAPI.PaymentVoucher
                obPaymentVoucher.OwnerID = CInt(dtTablePaymentVoucher.Rows(0)("PaymentID"))
                obPaymentVoucher.TrackableItemID = CInt(dtTablePaymentVoucher.Rows(0)("TrackableItemID"))
                ' These amounts go through ToString before CDec, so they are parsed as text with
                ' the current culture. A DBNull cell gives an empty string, which CDec cannot
                ' convert.
                obPaymentVoucher.VoucherAmount = CDec(dtTablePaymentVoucher.Rows(0)("VoucherAmount").ToString())
                obPaymentVoucher.PaidAmount = CDec(dtTablePaymentVoucher.Rows(0)("PaidAmount").ToString())
                obPaymentVoucher.ExpiryDate = CDate(dtTablePaymentVoucher.Rows(0)("ExpiryDate"))
            End If

            ' Both references are assigned even when Nothing, so a payment without card or voucher
            ' rows carries explicit Nothing for them.
            obPayment.PaymentCardInfo = obPaymentCard
            obPayment.PaymentVoucherInfo = obPaymentVoucher
        End If
        Return obPayment

    End Function

   
    Public Overloads Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements IRepairOrderView.LoadForm
        ' The integer is cast straight to FormStartPosition, so the default 1 is CenterScreen and
        ' 0 is Manual.
        Me.StartPosition = CType(iFormStartPosition, System.Windows.Forms.FormStartPosition)
        ' ShowDialog blocks the caller until the form closes, while Show returns at once and
        ' leaves the form modeless.
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub


    Public Sub SetCustomer() Implements IRepairOrderView.SetCustomer
        ' With no customer row selected, nothing on the form changes.
        If drSaleCustomer Is Nothing Then Exit Sub

        iCustomerID = Convert.ToInt32(drSaleCustomer("CustomerID"))
        ' A DBNull exemption flag is read as False.
        bMarkAsVatExempt = Convert.ToBoolean(IIf(IsDBNull(drSaleCustomer("bMarkAsVatExempt")), 0, drSaleCustomer("bMarkAsVatExempt")))

        ' The VAT checkbox is forced on and locked only for a real customer (ID not 0) marked
        ' exempt. Otherwise it is cleared and unlocked, so switching customers undoes an earlier
        ' lock.
        If iCustomerID <> 0 AndAlso bMarkAsVatExempt = True Then
            chkExcludeVAT.Checked = True
            chkExcludeVAT.Enabled = False
        Else
            chkExcludeVAT.Checked = False
            chkExcludeVAT.Enabled = True
        End If
        lblSacnItemDescription.Text = TranslateText("Scan / Enter: IMEI / Serial / Mobile No / Barcode / Product Code", "")
        
        ' An ampersand is doubled so the link label shows it literally instead of treating it as a
        ' mnemonic prefix.
        lnklblCustomer.Text = drSaleCustomer("CustomerName").ToString().Replace("&", "&&")
        ' The location line joins Town, State, Country and PostCode with commas, skipping blank
        ' parts, and a blank start is replaced by the next part. For example, Town "Leeds", State
        ' "", Country "UK" and PostCode "" give "Leeds,UK".
        lblTown.Text = drSaleCustomer("Town").ToString()

        If String.IsNullOrEmpty(lblTown.Text.Trim()) = True Then
            lblTown.Text = drSaleCustomer("State").ToString()
        Else
            If String.IsNullOrEmpty(drSaleCustomer("State").ToString().Trim()) = False Then
                lblTown.Text += "," + drSaleCustomer("State").ToString()
            End If
        End If

        If String.IsNullOrEmpty(lblTown.Text.Trim()) = True Then
            lblTown.Text = drSaleCustomer("Country").ToString()
        Else
            If String.IsNullOrEmpty(drSaleCustomer("Country").ToString().Trim()) = False Then
                lblTown.Text += "," + drSaleCustomer("Country").ToString()
            End If
        End If

        If String.IsNullOrEmpty(lblTown.Text.Trim()) = True Then
            lblTown.Text = drSaleCustomer("PostCode").ToString()
        Else
            If String.IsNullOrEmpty(drSaleCustomer("PostCode").ToString().Trim()) = False Then
                lblTown.Text += "," + drSaleCustomer("PostCode").ToString()
            End If
        End If

        ' Strips one trailing comma after trailing spaces. For example, a PostCode of "LS1," turns
        ' "Leeds,LS1," into "Leeds,LS1".
        If lblTown.Text.Trim().EndsWith(",") = True Then
            lblTown.Text = lblTown.Text.TrimEnd().Remove(lblTown.Text.TrimEnd().Length - 1)
        End If


        ' The address line uses the same join as the location line, over HouseName and
        ' AddressLine1 to AddressLine5 in that order.
        lblAddressLine.Text = drSaleCustomer("HouseName").ToString()

        If String.IsNullOrEmpty(lblAddressLine.Text.Trim()) = True Then
            lblAddressLine.Text = drSaleCustomer("AddressLine1").ToString()
        Else
            If String.IsNullOrEmpty(drSaleCustomer("AddressLine1").ToString().Trim()) = False Then
                lblAddressLine.Text += ("," + drSaleCustomer("AddressLine1").ToString())
            End If
        End If

        If String.IsNullOrEmpty(lblAddressLine.Text.Trim()) = True Then
            lblAddressLine.Text = drSaleCustomer("AddressLine2").ToString()
        Else
            If String.IsNullOrEmpty(drSaleCustomer("AddressLine2").ToString().Trim()) = False Then
                lblAddressLine.Text += ("," + drSaleCustomer("AddressLine2").ToString())
            End If
        End If

        If String.IsNullOrEmpty(lblAddressLine.Text.Trim()) = True Then
            lblAddressLine.Text = drSaleCustomer("AddressLine3").ToString()
        Else
            If String.IsNullOrEmpty(drSaleCustomer("AddressLine3").ToString().Trim()) = False Then
                lblAddressLine.Text += ("," + drSaleCustomer("AddressLine3").ToString())
            End If
        End If

        If String.IsNullOrEmpty(lblAddressLine.Text.Trim()) = True Then
            lblAddressLine.Text = drSaleCustomer("AddressLine4").ToString()
        Else
            If String.IsNullOrEmpty(drSaleCustomer("AddressLine4").ToString().Trim()) = False Then
                lblAddressLine.Text += ("," + drSaleCustomer("AddressLine4").ToString())
            End If
        End If

        If String.IsNullOrEmpty(lblAddressLine.Text.Trim()) = True Then
            lblAddressLine.Text = drSaleCustomer("AddressLine5").ToString()
        Else
            If String.IsNullOrEmpty(drSaleCustomer("AddressLine5").ToString().Trim()) = False Then
                lblAddressLine.Text += ("," + drSaleCustomer("AddressLine5").ToString())
            End If
        End If

        If lblAddressLine.Text.Trim().EndsWith(",") = True Then
            lblAddressLine.Text = lblAddressLine.Text.TrimEnd().Remove(lblAddressLine.Text.TrimEnd().Length - 1)
        End If

        lblEmail.Text = drSaleCustomer("Email").ToString()
        lblPhone.Text = drSaleCustomer("Mobile").ToString()
        ' The presenter is notified after the labels are filled and before the details panel is
        ' made visible.
        presenter.OnCustomerSelect()
        pnlCustomerDetails.Visible = True

        ' A CustomerTypeID of 2 hides the previous-sales link, and every other type shows it. A
        ' DBNull here makes CType throw.
        If CType(drSaleCustomer("CustomerTypeID"), Integer) = 2 Then
            lnklblNoOfPreviousSales.Visible = False
        Else
            lnklblNoOfPreviousSales.Visible = True
        End If
    End Sub

    Public Sub SetSaleOrderDetails() Implements IRepairOrderView.SetSaleOrderDetails
        ' With no items, both detail panels are hidden and only the insured-by and warranty fields
        ' are cleared.
        If obROItems Is Nothing OrElse obROItems.Count <= 0 Then
            pnlSelectedItemSaleDetails.Visible = False
            pnlSelectedItemSupplierDetails.Visible = False
            lblInsuredBy.Text = ""
            txtWarranty.Text = ""
        Else
            Try
                ' Sale details are shown only when an item is selected and it has a sale order
                ' reference. A CurrentItemNo past the end of the list throws, and the Catch below
                ' handles it.
                If CurrentItemNo >= 0 AndAlso Not obROItems.Item(CurrentItemNo).SaleOrderRef Is Nothing Then
                    lnklblSaleOrderRef.Text = obROItems.Item(CurrentItemNo).SaleOrderRef
                    lblSODate.Text = "(" + obROItems.Item(CurrentItemNo).SaleDate.ToString("dd-MMM-yyyy") + ")"
                    ' Prices show the session currency symbol, two decimals with group separators,
                    ' and a translated caption.
                    lblSoldPrice.Text = CurrencySymbol & obROItems.Item(CurrentItemNo).SellingPrice.ToString("N2") + " (" + TranslateText("Sold price", "") + ")"
                    lnklblInvoiceReference.Text = obROItems.Item(CurrentItemNo).InvoiceRef
                    lblInvoiceCost.Text = CurrencySymbol & obROItems.Item(CurrentItemNo).CostPrice.ToString("N2") + " (" + TranslateText("Item Cost", "") + ")"
                    lblSalePerson.Text = obROItems.Item(CurrentItemNo).SalePerson + " (" + TranslateText("Sale Person", "") + ")"
                    txtWarranty.Text = obROItems.Item(CurrentItemNo).WarrantyNote

                    ' A blank or whitespace-only insurer clears the label instead of showing an
                    ' empty caption.
                    If obROItems.Item(CurrentItemNo).InsuredBy Is Nothing OrElse String.IsNullOrEmpty(obROItems.Item(CurrentItemNo).InsuredBy.Trim()) = True Then
                        lblInsuredBy.Text = ""
                    Else
                        lblInsuredBy.Text = obROItems.Item(CurrentItemNo).InsuredBy + " (" + TranslateText("Insured By", "") + ")"
                    End If

                    ' Both GRN labels are cleared together, so a date never appears without its
                    ' reference.
                    If obROItems.Item(CurrentItemNo).GRNRef Is Nothing OrElse String.IsNullOrEmpty(obROItems.Item(CurrentItemNo).GRNRef.Trim()) = True Then
                        lblGRNRef.Text = ""
                        lblGRNDate.Text = ""
                    Else
                        lblGRNRef.Text = obROItems.Item(CurrentItemNo).GRNRef.ToString()
                        lblGRNDate.Text = obROItems.Item(CurrentItemNo).GRNDate.ToString("dd-MMM-yyyy") + " (" + TranslateText("GRN Date", "") + ")"
                    End If

                    pnlSelectedItemSaleDetails.Visible = True
                Else
                    pnlSelectedItemSaleDetails.Visible = False
                End If

                ' The supplier name and warranty link are looked up in the first table of
                ' SupplierList by SupplierID. If no row matches, indexing (0) throws, and the
                ' Catch then hides both panels.
                If CurrentItemNo >= 0 AndAlso obROItems.Item(CurrentItemNo).SupplierID > 0 Then
                    lblSupplier.Text = SupplierList.Tables(0).Select("SupplierID = " & obROItems.Item(CurrentItemNo).SupplierID)(0)("Name").ToString() + " " + TranslateText("(Supplier)", "")
                    lnklblWarrantyDetails.Tag = SupplierList.Tables(0).Select("SupplierID = " & obROItems.Item(CurrentItemNo).SupplierID)(0)("WarrantyDetailLink").ToString()
                    pnlSelectedItemSupplierDetails.Visible = True
                    ' This presenter call runs before the external repair supplier combo is set.
                    ' The combo is set to the item's supplier only when IsExternalRepair is False.
                    presenter.LoadSupplierListWithItemDefault()
                    If IsExternalRepair = False Then
                        itemReceiveFromCustomer.externalRepair.cmbSupplier.SelectedValue = obROItems.Item(CurrentItemNo).SupplierID
                    End If
                Else
                    pnlSelectedItemSupplierDetails.Visible = False
                End If
            Catch ex As Exception
                pnlSelectedItemSaleDetails.Visible = False
                pnlSelectedItemSupplierDetails.Visible = False
                lblInsuredBy.Text = ""
                txtWarranty.Text = ""
            End Try
        End If

    End Sub

#Region "Reset GroupName"

#If False Then ' A second copy of the panes; frmRepairOrder.vb declares them WithEvents, as the Handles clauses need.
    Private Property itemNotExpectedGP As BarTender.GroupPane
    Private Property itemReceiveFromCustomerGP As BarTender.GroupPane
    Private Property customerReplacementGP As BarTender.GroupPane
    Private Property itemReturnToCustomerGP As BarTender.GroupPane
    Private Property issueCustomerRefundGP As BarTender.GroupPane
    Private Property issueLoanItemGP As BarTender.GroupPane
#End If
#If False Then ' A second copy of these stage controls; frmRepairOrder.2.vb declares them WithEvents, as the Handles clauses need.
    Private Property itemNotExpected As ItemNotExpected
    Private Property itemReceiveFromCustomer As ItemReceiveFromCustomer
#End If

#End Region


#Region "Functions"

    ''' <summary>
    ''' Adds each search result whose TrackableItemID is not already on the repair order. If
    ''' obRepairOrder.RepairOrderItems is Nothing, ToList throws and the Catch below shows the
    ''' message.
    ''' </summary>
    Private Sub AddROITems(ByVal searchItems As List(Of SaleSearchWithItemResult))
        Try
            Dim lst As List(Of wsRepairOrderAPI.RepairOrderItem) = obRepairOrder.RepairOrderItems.ToList()

            If Not searchItems Is Nothing AndAlso searchItems.Count > 0 Then
                For Each obSearchItem As SaleSearchWithItemResult In searchItems
                    Dim obTempTrackableItemID As Integer = obSearchItem.TrackableItemID

                    ' The check runs against lst, which grows inside the loop, so a
                    ' TrackableItemID repeated within searchItems is added only once.
                    If lst.Any(Function(item) Not item.TrackableItem Is Nothing AndAlso item.TrackableItem.ObjectID = obTempTrackableItemID) = False Then
                        Dim obROItem As New RepairOrderItem
                        ' New items get a negative temporary ObjectID from the list size. With 2
                        ' items already present, the new one gets -3, and the next one gets -4.
                        obROItem.ObjectID = -1 * (lst.Count + 1)

                        obROItem.Product = New wsRepairOrderAPI.Product
                        obROItem.Product.ObjectID = obSearchItem.ProductID
                        obROItem.Product.ProductCode = obSearchItem.ProductCode
                        obROItem.Product.ProductName = obSearchItem.ProductName

                        obROItem.TrackableItem = New wsRepairOrderAPI.TrackableItem
                        obROItem.TrackableItem.ObjectID = obSearchItem.TrackableItemID
                        ' A result with no stored trackable item (ID 0 or less) that carries
                        ' entered numbers uses those numbers. Every other result gets a single
                        ' number built from TrackableNo.
                        If obROItem.TrackableItem.ObjectID <= 0 AndAlso Not obSearchItem.AddedTrackableItemNumbers Is Nothing Then
                            obROItem.TrackableItem.TrackableItemNumbers = obSearchItem.AddedTrackableItemNumbers.ToArray()
                        Else
                            obROItem.TrackableItem.TrackableItemNumbers = New List(Of wsRepairOrderAPI.TrackableItemNumber) From {
                                New wsRepairOrderAPI.TrackableItemNumber With {
                                    .TrackableNumber = obSearchItem.TrackableNo
                                }
                            }.ToArray()
                        End If

                        obROItem.SaleOrder = New wsRepairOrderAPI.SaleOrder
                        obROItem.SaleOrder.ObjectID = obSearchItem.SaleOrderID
                        ' The sale order gets exactly one detail, copied from the search result's
                        ' connection and SIM fields.
                        obROItem.SaleOrder.SaleOrderDetails = New wsRepairOrderAPI.SaleOrderDetail() {New wsRepairOrderAPI.SaleOrderDetail()}
                        obROItem.SaleOrder.SaleOrderDetails(0).ObjectID = obSearchItem.SaleOrderDetailID
                        obROItem.SaleOrder.SaleOrderDetails(0).ConnectionComponentID = obSearchItem.ConnectionComponentID
                        obROItem.SaleOrder.SaleOrderDetails(0).ConnectionID = obSearchItem.ConnectionID
                        obROItem.SaleOrder.SaleOrderDetails(0).IsMandatoryConnection = obSearchItem.IsMandatoryConnection
                        obROItem.SaleOrder.SaleOrderDetails(0).IsSimCard = obSearchItem.IsSimCard
                        ' SIM cards are marked as not expected from the customer. Other items are
                        ' marked as received, and their repair kind follows whichever repair pane
                        ' is visible. If both panes or neither are visible, neither repair flag is
                        ' set.
                        If obSearchItem.IsSimCard = True Then
                            obROItem.IsItemNotExpectedFromCustomer = True
                        Else
                            obROItem.IsItemReceivedFromCustomer = True
                            If itemReceiveFromCustomer.inhouseRepairGP.Visible = True AndAlso itemReceiveFromCustomer.externalRepairGP.Visible = False Then
                                obROItem.IsRepairInHouse = True
                            End If
                            If itemReceiveFromCustomer.inhouseRepairGP.Visible = False AndAlso itemReceiveFromCustomer.externalRepairGP.Visible = True Then
                                obROItem.IsExternalRepair = True
                            End If
                        End If

                        obROItem.Supplier = New wsRepairOrderAPI.Supplier
                        obROItem.Supplier.ObjectID = obSearchItem.SupplierID

                        lst.Add(obROItem)
                        ' The array is reassigned on every addition, so items added before a later
                        ' failure stay on the order.
                        obRepairOrder.RepairOrderItems = lst.ToArray()

                        ' obROItems gets the search result in the same step as the order item, so
                        ' the two collections stay in step.
                        If obROItems Is Nothing Then
                            obROItems = New List(Of SaleSearchWithItemResult)
                        End If

                        obROItems.Add(obSearchItem)

                        ' The order adopts the customer of the first added item that has one, and
                        ' only when no customer is set yet.
                        If CustomerID <= 0 AndAlso obSearchItem.CustomerID > 0 Then
                            CustomerID = obSearchItem.CustomerID
                        End If
                    End If
                Next

                ' The grid is rebound whenever searchItems is non-empty, even if every item in it
                ' was a duplicate.
                BindROItems()
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
            ' Rebinding after an error makes the grid show the items added before the failure.
            BindROItems()
        End Try

    End Sub

    ''' <summary>
    ''' Enabling turns on every stage pane and then applies the rules below. Disabling turns all
    ''' panes off, including the return-to-customer pane, and collapses the details group.
    ''' </summary>
    Private Sub EnableAction(ByVal isEnable As Boolean)
        itemNotExpectedGP.Enabled = isEnable

        itemReceiveFromCustomerGP.Enabled = isEnable

        customerReplacementGP.Enabled = isEnable
        ' This test can pass only when isEnable is True. It blocks replacement for a not-expected
        ' item unless bAllowReplacemetWhenNotExpected allows it.
        If customerReplacementGP.Enabled = True AndAlso itemNotExpectedGP.Checked = True AndAlso bAllowReplacemetWhenNotExpected = False Then
            customerReplacementGP.Enabled = False
        End If

        issueCustomerRefundGP.Enabled = isEnable
        issueLoanItemGP.Enabled = isEnable
        ' When the item is not expected, its own stage control is enabled, and the receive, refund
        ' and loan panes are turned back off.
        If isEnable = True AndAlso itemNotExpectedGP.Checked = True Then
            itemNotExpected.Enabled = itemNotExpectedGP.Checked
            itemReceiveFromCustomerGP.Enabled = Not itemNotExpectedGP.Checked
            issueCustomerRefundGP.Enabled = Not itemNotExpectedGP.Checked
            issueLoanItemGP.Enabled = Not itemNotExpectedGP.Checked
        End If

        If isEnable = True Then
            ' The return-to-customer pane is enabled only once the receive pane is checked.
            ' Otherwise it keeps its earlier state.
            If itemReceiveFromCustomerGP.Checked = True Then
                itemReturnToCustomerGP.Enabled = isEnable
            End If
        Else
            itemReturnToCustomerGP.Enabled = isEnable
            gpbDetails.CollapseAll()
        End If
    End Sub

#End Region

End Class
