' Turns the sale on screen into invoice data and handles the card-payment release, sale-order
' cancellation, customer reset and invoice-print fetch steps around it. UpdateInvoice reads the
' form's shared sale state (dtSaleOrderDetail, the ds payment tables, drSaleCustomer, the totals
' text boxes and cSession). It adds one header row and one detail row per live order line, then
' leaves the header, detail and payment changes together in dsInvoiceChanges. CancelSaleOrder
' either cancels a saved order through the oWS service or clears a sale that is still being built,
' and in both cases reloads the cached trackable items from the service. Every method rethrows its
' exceptions to the caller.
Option Compare Text

Imports Jacksonsoft
Imports System.ServiceModel
Imports Calritro.View.Common
Imports Salestar.Reports
Imports System.Web
Imports System.Web.Mail
Imports System.Drawing.Printing
Imports Seagull.BarTender.Print
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Collections.Generic


Partial Public Class frmRetailNew
    Inherits frmBase


#If False Then ' repeat of a member built from its fuller copy in another piece
    Public Property PromotionID As Integer
    Public Property PromotionDiscount As Decimal

    Public Property SaleOrderDate As Date
#End If


#Region "Update Invoice"

    ''' <summary>
    ''' Fills dsInvoiceChanges from the current sale order, so the order details, customer and
    ''' payment tables must be loaded before the call. Each call adds new rows to dtInvoice and
    ''' dtInvoiceDetail and replaces dsInvoiceChanges.
    ''' </summary>
    Private Sub UpdateInvoice()

        Dim drdtInvoice As DataRow
        Dim drdtInvoiceDetail As DataRow
        Dim dTotalDiscount As Double
        Try
            drdtInvoice = dtInvoice.NewRow


            ' Type 2 is chosen for a negative total, for any credit note, or for a return whose
            ' total is zero or less; e.g. a return totalling 0 gets 2, while a normal sale
            ' totalling 0 gets 1. CDec throws on a non-numeric total, and the Catch rethrows it.
            If CDec(txtMainTotal.Text) < 0 Or bCreditNote Or (bSaleReturn And CDec(txtMainTotal.Text) <= 0) Then
                drdtInvoice.Item("InvoiceTypeID") = 2
            Else
                drdtInvoice.Item("InvoiceTypeID") = 1
            End If
            drdtInvoice.Item("InvoiceDate") = SaleOrderDate
            drdtInvoice.Item("SiteID") = cSession.LogedInSiteID
            drdtInvoice.Item("SaleOrderID") = iSaleOrderID

            If Not drSaleCustomer Is Nothing Then
                drdtInvoice.Item("CustomerID") = drSaleCustomer.Item("CustomerID")
            End If

            drdtInvoice.Item("ContactPerson") = cSession.UserFullName
            drdtInvoice.Item("CurrencyID") = cSession.CurrencyID
            ' The text box values are converted to each column's type on assignment, so text that
            ' is not numeric throws here.
            drdtInvoice.Item("InvoiceDiscount") = txtMainDiscount.Text
            drdtInvoice.Item("InvoiceTax") = txtMainVAT.Text
            drdtInvoice.Item("InvoiceAmount") = strSubTotal
            drdtInvoice.Item("InvoiceTotal") = txtMainTotal.Text
            drdtInvoice.Item("InvoiceStatusID") = 2

            ' When a credit note is settled against outstanding credit, the header records nothing
            ' paid, whatever mdecAmountPaid holds.
            If bSettleCreditNoteWithOutstandingCredit Then
                drdtInvoice.Item("PaidAmount") = 0
            Else
                drdtInvoice.Item("PaidAmount") = mdecAmountPaid
            End If

            drdtInvoice.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drdtInvoice.Item("InvoiceAddress") = txtInvoiceAddress.Text.ToString
            drdtInvoice.Item("DeliveryAddress") = txtDeliveryAddress.Text.ToString

            If dtSaleOrderDetail.Rows.Count > 0 Then
                Dim foundRows() As DataRow
                dTotalDiscount = 0
                ' Selecting with CurrentRows skips rows deleted from the order grid, so removed
                ' lines count toward neither the promotion total nor the invoice lines.
                foundRows = dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                Dim i1 As Integer
                For i1 = 0 To foundRows.Length - 1
                    Dim drSaleOrderDetailPromotionDiscount As DataRow
                    drSaleOrderDetailPromotionDiscount = foundRows(i1)
                    ' Promotion discount is per unit, so it is multiplied by quantity, and a null
                    ' in either column counts as 0; e.g. 2.50 off on 4 units adds 10.00.
                    dTotalDiscount = dTotalDiscount + (IIf(IsDBNull(drSaleOrderDetailPromotionDiscount("PromotionDiscount")), 0, drSaleOrderDetailPromotionDiscount("PromotionDiscount")) * IIf(IsDBNull(drSaleOrderDetailPromotionDiscount("Quantity")), 0, drSaleOrderDetailPromotionDiscount("Quantity")))
                Next
                drdtInvoice.Item("TotalPromotionDiscount") = dTotalDiscount
            Else
                drdtInvoice.Item("TotalPromotionDiscount") = 0
            End If

            dtInvoice.Rows.Add(drdtInvoice)

            dsInvoiceChanges = New DataSet

            'changing payment customer for new selected customer
            If Not drSaleCustomer Is Nothing Then
                For Each drPayment As DataRow In ds.Tables("tblPayment").Rows
                    drPayment("CustomerID") = drSaleCustomer.Item("CustomerID")
                Next
            End If

            Dim foundRowsSaleOrder As DataRow()
            foundRowsSaleOrder = dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
            Dim iSaleOrderDetail As Integer

            For iSaleOrderDetail = 0 To foundRowsSaleOrder.Length - 1
                Dim drSaleOrderDetail As DataRow
                drSaleOrderDetail = foundRowsSaleOrder(iSaleOrderDetail)
                drdtInvoiceDetail = dtInvoiceDetail.NewRow
                drdtInvoiceDetail.Item("ProductID") = drSaleOrderDetail.Item("ProductID")
                drdtInvoiceDetail.Item("ProductCode") = drSaleOrderDetail.Item("ProductCode")
                drdtInvoiceDetail.Item("ProductDescription") = drSaleOrderDetail.Item("ProductName")
                drdtInvoiceDetail.Item("Quantity") = drSaleOrderDetail.Item("Quantity")
                drdtInvoiceDetail.Item("Price") = drSaleOrderDetail.Item("SellingPrice")
                ' The invoice line discount combines the line discount with any cash-back
                ' redemption, treating a null cash-back as 0.
                drdtInvoiceDetail.Item("Discount") = drSaleOrderDetail.Item("DiscountAmount") + IIf(IsDBNull(drSaleOrderDetail.Item("UnitCashBackRedemptionDiscount")), 0, drSaleOrderDetail.Item("UnitCashBackRedemptionDiscount"))
                drdtInvoiceDetail.Item("Tax") = drSaleOrderDetail.Item("TotalTax")
                ' Price, discount, cash-back and restocking fee are each rounded to 2 places away
                ' from zero, but tax is not, and the unit net is then multiplied by quantity. E.g.
                ' price 10.005→10.01, discount 1, no cash-back or fee, tax 1.5, quantity 2 gives
                ' (10.01−1+1.5)×2 = 21.02.
                drdtInvoiceDetail.Item("Total") = ((Math.Round(drSaleOrderDetail.Item("SellingPrice"), 2, MidpointRounding.AwayFromZero) - (Math.Round(drSaleOrderDetail.Item("DiscountAmount"), 2, MidpointRounding.AwayFromZero) + Math.Round(IIf(IsDBNull(drSaleOrderDetail.Item("UnitCashBackRedemptionDiscount")), 0, drSaleOrderDetail.Item("UnitCashBackRedemptionDiscount")), 2, MidpointRounding.AwayFromZero)) - Math.Round(drSaleOrderDetail.Item("RestockingFee"), 2, MidpointRounding.AwayFromZero)) + drSaleOrderDetail.Item("TotalTax")) * drSaleOrderDetail.Item("Quantity")
                drdtInvoiceDetail.Item("RestockingFee") = drSaleOrderDetail.Item("RestockingFee")

                'If Return then get DespatchDetailID
                If Not dsReturn.Tables("tblDespatch") Is Nothing Then
                    Dim drTemp As DataRow() = dsReturn.Tables("tblDespatchDetail").Select("SaleOrderDetailID =" & drSaleOrderDetail("SaleOrderDetailID"))

                    If drTemp.Length <> 0 Then
                        drdtInvoiceDetail.Item("DespatchDetailID") = drTemp(0)("DespatchDetailID")
                    End If
                End If

                ' The cost follows the session setting: dealer price when UseDealerPriceasCost is
                ' on, otherwise cost price. IIf reads both columns either way.
                drdtInvoiceDetail.Item("AverageCost") = IIf(cSession.UseDealerPriceasCost = True, drSaleOrderDetail.Item("DealerPrice"), drSaleOrderDetail.Item("CostPrice"))
                drdtInvoiceDetail.Item("ActualCost") = IIf(IsDBNull(drSaleOrderDetail.Item("ActualCost")), 0, drSaleOrderDetail.Item("ActualCost"))
                drdtInvoiceDetail.Item("PromotionID") = drSaleOrderDetail.Item("PromotionID")
                drdtInvoiceDetail.Item("PromotionDiscount") = drSaleOrderDetail.Item("PromotionDiscount")
                dtInvoiceDetail.Rows.Add(drdtInvoiceDetail)
            Next

            ' GetChanges carries only the rows added above, while the three payment tables are
            ' merged whole, including the customer change made earlier.
            dsInvoiceChanges.Merge(dtInvoice.GetChanges)
            dsInvoiceChanges.Merge(dtInvoiceDetail.GetChanges)
            dsInvoiceChanges.Merge(ds.Tables("tblPayment"))
            dsInvoiceChanges.Merge(ds.Tables("tblPaymentCard"))
            dsInvoiceChanges.Merge(ds.Tables("tblPaymentVoucher"))

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Maps each ConnectionID to its TariffEbusinessProcessID for live connections that have a
    ''' network vendor transaction ID. It returns Nothing rather than an empty dictionary when none
    ''' qualify, so callers must test for Nothing.
    ''' </summary>
    Private Function HasTPointRequest(ByVal dsChangesCheck As DataSet) As Dictionary(Of String, Integer)
        Dim dicTariffEbusinessProcess As New Dictionary(Of String, Integer)
        Dim foundRows As DataRow()
        foundRows = dsChangesCheck.Tables("tblConnection").Select(Nothing, Nothing, DataViewRowState.CurrentRows)
        Dim i As Integer
        For i = 0 To foundRows.Length - 1
            Dim dr1 As DataRow
            dr1 = foundRows(i)
            ' A null transaction ID is treated as empty, so only connections with a non-empty ID
            ' are collected.
            If IIf(IsDBNull(dr1.Item("NetworkVendorTransactionID")), "", dr1.Item("NetworkVendorTransactionID")) <> "" Then
                ' The first row for a ConnectionID wins, and later duplicates are ignored.
                If Not dicTariffEbusinessProcess.ContainsKey(dr1.Item("ConnectionID")) Then
                    dicTariffEbusinessProcess.Add(dr1.Item("ConnectionID"), dr1.Item("TariffEbusinessProcessID"))
                End If
            End If
        Next
        If dicTariffEbusinessProcess.Count > 0 Then
            Return dicTariffEbusinessProcess
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns True when the card payment is released. The GEMALTO supplier returns True with no
    ''' service call, and FASTOBOX decides by the web service reply. Any other supplier reaches End
    ''' Function and returns False, the Boolean default.
    ''' </summary>
    Private Function ReleasePayment(ByVal drPayment As DataRow, ByVal drPaymentCard As DataRow) As Boolean
        Dim saPaymentStatus() As String
        Try
            If cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Rows.Count > 0 Then
                Dim masterPaymentExternalSupplierID As Integer = Convert.ToInt32(cSession.SiteIntegrationSuppliers.Tables("tblSiteIntegrationSupplierDetails").Select("IntegrationTypeID = 1")(0)("ExternalSupplierID"))
            End If

            If externalSupplierID = mCommon.ePaymentSupplier.GEMALTO Then
                Return True
            Else

                ' Only the first supplier row is used for the account code, system identifier and
                ' service address.
                Dim dsExternalSupplier As DataSet = oWS.ExternalSupplierList(externalSupplierID, cSession.DealerCode)
                Dim sPartnerCocde As String = dsExternalSupplier.Tables(0).Rows(0)("AccountCode").ToString.Trim
                Dim sSystemIdentifier As String = dsExternalSupplier.Tables(0).Rows(0)("SystemIdentifier").ToString.Trim

                ' These card columns are cast straight to String, so a null in any of them throws
                ' InvalidCastException.
                Dim sSalestarUniqueKey As String = drPaymentCard("SalestarUniqueKey")
                Dim sPaymentCardTransactionID As String = drPaymentCard("PaymentTransactionID")
                Dim sSecurityKey As String = drPaymentCard("SecurityKey")
                Dim sAuthCode As String = drPaymentCard("AuthCode")
                Dim dAmount As Decimal = drPayment("Amount")

                ' Every value sent to the service, the amount included, is passed through
                ' Convertor.Encrypt first.
                Dim authString As String = Convertor.Encrypt(sPartnerCocde, "ENCRYPTION_KEY_PLACEHOLDER")
                Dim transRefString As String = Convertor.Encrypt(sSalestarUniqueKey, "ENCRYPTION_KEY_PLACEHOLDER")
                Dim transID As String = Convertor.Encrypt(sPaymentCardTransactionID, "ENCRYPTION_KEY_PLACEHOLDER")
                Dim keyString As String = Convertor.Encrypt(sSecurityKey, "ENCRYPTION_KEY_PLACEHOLDER")
                Dim hexkeyString As String = Convertor.Encrypt(sAuthCode, "ENCRYPTION_KEY_PLACEHOLDER")
                Dim systemIdentifier As String = Convertor.Encrypt(sSystemIdentifier, "ENCRYPTION_KEY_PLACEHOLDER")
                Dim sAmount As String = Convertor.Encrypt(CStr(dAmount), "ENCRYPTION_KEY_PLACEHOLDER")

                If externalSupplierID = mCommon.ePaymentSupplier.FASTOBOX Then
                    Dim wsPay As New callarel.wsPay.wsPayment
                    ' The service URL is taken from the supplier row on each call rather than from
                    ' the proxy's default.
                    wsPay.Url = dsExternalSupplier.Tables(0).Rows(0)("ServiceAddress").ToString.Trim
                    saPaymentStatus = wsPay.ReleasePayment(externalSupplierID, authString, transRefString, transID, keyString, hexkeyString, sAmount, systemIdentifier)
                    ' Only the first element of the reply is checked. Under Option Compare Text
                    ' the match ignores case, so "ok" also counts as released.
                    Select Case saPaymentStatus(0)
                        Case "OK", "AUTHENTICATED", "REGISTERED"
                            Return True
                        Case Else
                            Return False
                    End Select
                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Takes one of two paths. A displayed saved order is cancelled on the server after a rights
    ''' check and a server-side validation. Otherwise the sale still being built is discarded: its
    ''' cart items are released and the form state is reset.
    ''' </summary>
    Private Sub CancelSaleOrder()
        Try
            Me.Cursor = cSession.BusyMousePointer
            If Not bSaleSaved Then
                For Each drPaymentCard As DataRow In ds.Tables("tblPaymentCard").Rows
                    If Not IsDBNull(drPaymentCard("bCardManualAuthentication")) AndAlso drPaymentCard("bCardManualAuthentication") = False Then
                    End If
                Next
            End If
            If mbDisplaySaleOrder Then
                ' The cancel-order right is checked for the logged-in employee before the server
                ' is contacted. A refusal leaves the order untouched with no further message from
                ' this method.
                Dim bOK As Boolean = frmUserRightsValidate.VerifyUserRight(mCommon.ePosRights.CancelSaleOrder, mCommon.eUserRightsType.Normal, cSession.LogedInEmployeeID, True)
                If bOK Then
                    ' The server validates first; a False here is reported as a returned or
                    ' exchanged sale, and no cancel is attempted.
                    Dim status As Boolean = oWS.SaleOrderCancelValidate(iSaleOrderID, cSession.DealerCode)
                    If status Then
                        status = oWS.SaleOrderCancel(iSaleOrderID, Now, cSession.LogedInEmployeeID, cSession.DealerCode)
                        If status Then
                        MessageBox.Show("Sale order cancelled.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        btnCancel.Enabled = False
                        strSOStatus = "Cancelled"
                        tsMenuBtnEditConnection.Enabled = False

                        ' Reset drops the cached table's columns as well as its rows, so the
                        ' following merge rebuilds it from the service's schema and data.
                        If Not cSession.dsCache.Tables("tblTrackableItem") Is Nothing Then cSession.dsCache.Tables("tblTrackableItem").Reset()
                        cSession.dsCache.Tables("tblTrackableItem").Clear()
                        cSession.dsCache.Merge(oWS.TrackableItemList(cSession.LogedInSiteID, 0, 0, mCommon.eProductTrackableNonTrackableStatus.TrackableOnly, cSession.DealerCode).Tables("tblTrackableItem"))
                        cSession.dsCache.Tables("tblInventory").Clear()
                        ' Inventory is reloaded after a cancellation, because cancelling can
                        ' change the stock counts held in the cache.
                        cSession.dsCache.Merge(oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode))
                        Else
                            MessageBox.Show("Sale order could not be cancelled.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("You cannot cancel returned or exchanged sale.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            Else
                If Not dtSaleOrderItem Is Nothing Then
                    For Each dr As DataRow In dtSaleOrderItem.Rows
                        ' Each trackable item in the cart is released with the RemoveFromCart
                        ' action before the cache is reloaded, so the reload sees those items as
                        ' free.
                        UpdateInventory(0, dr("TrackableItemID"), mCommon.eUpDateInventoryActions.RemoveFromCart)
                    Next
                End If
                If Not cSession.dsCache.Tables("tblTrackableItem") Is Nothing Then cSession.dsCache.Tables("tblTrackableItem").Reset()
                cSession.dsCache.Tables("tblTrackableItem").Clear()
                cSession.dsCache.Merge(oWS.TrackableItemList(cSession.LogedInSiteID, 0, 0, mCommon.eProductTrackableNonTrackableStatus.TrackableOnly, cSession.DealerCode).Tables("tblTrackableItem"))

                ' Resetting to -1 and no return lets ListSale(-1) and ListSaleOrderNew start a
                ' fresh, empty sale.
                iSaleOrderID = -1
                mdecAmountPaid = 0
                bSaleReturn = False
                drSaleCustomer = Nothing
                iCustomerID = 0
                lnklblCustomer.Text = mCommon.TranslateText("Select", "")
                ListSale(-1)
                ListSaleOrderNew()
            End If
            Me.Cursor = cSession.NormalMousePointer
            If Not ds Is Nothing Then
                If ds.Tables.Contains("tblConnection") Then
                    If ds.Tables("tblConnection").Rows.Count > 0 Then
                    Else
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' The cursor is restored here too, so an exception does not leave the busy pointer
            ' showing.
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub
    ''' <summary>
    ''' Detaches the customer from the sale but keeps the old ID in iPreviousSaleCustomerID, so
    ''' later code can tell which customer was replaced.
    ''' </summary>
    Private Sub ResetCustomerData()
        Try
            iPreviousSaleCustomerID = iCustomerID
            iCustomerID = 0
            drSaleCustomer = Nothing
            lnklblCustomer.Text = mCommon.TranslateText("Select", "")
            txtCustomerRef.Text = String.Empty
            ' Kit fund entry stays usable only when both the system setting and the permission
            ' allow it, and then the amount and balance start at zero. Otherwise both controls are
            ' disabled and keep their text.
            If bAllowRetailKitFundSystemSetting = True And bAllowToAddKitFundkDiscount = True Then
                txtKitfundAmount.Text = 0
                lnkKitfundBalance.Text = "0.00"
                btnApplyKitfund.Enabled = True
                txtKitfundAmount.Enabled = True
            Else
                btnApplyKitfund.Enabled = False
                txtKitfundAmount.Enabled = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Fetches the print data for the invoice whose ID is in mInvoicePrinting.g_InvoiceID, so that
    ''' ID must be set before the call.
    ''' </summary>
    Private Function GetInvoicePrint() As DataSet
        Try
            Return oWS.InvoicePrinting(mInvoicePrinting.g_InvoiceID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
