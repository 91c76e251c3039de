Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.RepairView

''' <summary>
''' The repair order screen as callarel opens it: the repair part's form (Calritro.View.Repair.
''' frmRepairOrder) with the screens its overridable members name. The customer search hands the
''' customer back as SaleCustomer; the repair charge search (frmProductSearchForChannels) hands
''' the charges back as AddedCharges; the product search (frmProductSearchNew) adds the unit a
''' repair, loan or replacement takes; the trackable search picks a unit of a product; the till
''' (frmRetailNew) takes the order's sale and its payments, frmCustomerPayment the checkout's.
''' </summary>
Public Class frmRepairOrder
    Inherits Calritro.View.Repair.frmRepairOrder

    ''' <summary>The customer's sales history the screen shows comes from the customer service, as the till's repair mode has it.</summary>
    Public Sub New()
        MyBase.New()
        Calritro.View.Common.Common.SetAPIServiceURL(APIServices.Customer)
    End Sub

    ''' <summary>The Customer button finds the order's customer; the others act as the base form has them.</summary>
    Public Overrides Sub tsMenu_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        If e.ClickedItem Is tsbtnCustomer Then
            Using frm As New frmCustomerSearchSimple(True, 0)
                frm.CalritroOwner = Me
                frm.EnableAddPersonalAndB2BCustomers = True
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog()
            End Using
        Else
            MyBase.tsMenu_ItemClicked(sender, e)
        End If
    End Sub

    ''' <summary>The customer's own screen; with no customer yet, the customer search.</summary>
    Public Overrides Sub lnklblCustomer_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            If SaleCustomer Is Nothing Then
                tsMenu_ItemClicked(tsMenu, New ToolStripItemClickedEventArgs(tsbtnCustomer))
            ElseIf SaleCustomer("CustomerTypeID").ToString = "2" Then
                mCommon.OpenB2BCustomerFromWebApplication(CustomerID, Me)
            Else
                Using frm As New Calritro.View.Customer.frmCustomer
                    frm.CustomerID = CustomerID
                    frm.CalritroOwner = Me
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog()
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Public Overrides Sub Invoice_Click(ByVal invoiceID As Integer)
        If invoiceID <= 0 OrElse Application.OpenForms.OfType(Of frmInvoice).Any() Then Exit Sub
        Dim frm As New frmInvoice()
        frm.CalritroOwner = Me
        frm.SelectedInvoiceID(False) = invoiceID
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show()
    End Sub

    ''' <summary>The item's sale order, shown on its channel's sale screen.</summary>
    Public Overrides Sub SaleOrder_Click(ByVal saleOrderID As Integer, ByVal channelID As Integer)
        If saleOrderID <= 0 Then Exit Sub
        If channelID = mCommon.SalesChannel.Retail Then
            Using frm As New frmRetailNew
                frm.SaleOrderID(True) = saleOrderID
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog()
            End Using
            Exit Sub
        End If
        Dim frmSale As frmSaleBase
        Select Case channelID
            Case mCommon.SalesChannel.ExternalCallCentre : frmSale = New frmSaleExternalCallCentre
            Case mCommon.SalesChannel.CallCentre : frmSale = New frmSaleCallCentre
            Case mCommon.SalesChannel.B2B : frmSale = New frmSaleB2B
            Case mCommon.SalesChannel.Distribution : frmSale = New frmSaleDistribution
            Case Else : frmSale = New frmSaleInternet
        End Select
        frmSale.SaleOrderID = saleOrderID
        frmSale.SalestarOwner = Me
        frmSale.StartPosition = FormStartPosition.CenterParent
        frmSale.ShowDialog()
        frmSale.Dispose()
    End Sub

    ''' <summary>The repair orders of the item's trackable number.</summary>
    Public Overrides Sub ShowItemHistoryScreen(ByVal trackableNo As String)
        Using frm As New Calritro.View.Repair.frmRepairOrderSearch
            frm.TrackableNo = trackableNo
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
        End Using
    End Sub

    Public Overrides Sub PrintInvoiceDirect(ByVal invoiceID As Integer)
        Dim dsInvoice As DataSet = mInvoicePrinting.GetInvoicePrint(invoiceID)
        If dsInvoice IsNot Nothing AndAlso dsInvoice.Tables.Count > 0 AndAlso dsInvoice.Tables(0).Rows.Count > 0 Then
            mInvoicePrinting.PrintInvoiceDirect(dsInvoice.Tables(0).Rows(0), 1, 1)
        End If
    End Sub

    Public Overrides Sub PrintRepairToken(ByVal dsRepairToken As System.Data.DataSet)
        mInvoicePrinting.PrintRepairToken(dsRepairToken)
    End Sub

    ''' <summary>
    ''' Takes the checkout's payment (a refund when the total is below 0) in the payment screen; the
    ''' payment, card and voucher rows taken are left in Payment, PaymentCard and PaymentVoucher.
    ''' </summary>
    Public Overrides Function CallPaymentScreen(ByVal decTotalAmount As Decimal) As Boolean
        If cSession.dsSaleEmptyCache Is Nothing Then mCommon.SaleInitialDataList()
        Dim dsPayment As DataSet = cSession.dsSaleEmptyCache.Clone()
        Using frm As New frmCustomerPayment
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.Payment = dsPayment.Tables("tblPayment")
            frm.PaymentCard = dsPayment.Tables("tblPaymentCard")
            frm.PaymentVoucher = dsPayment.Tables("tblPaymentVoucher")
            frm.TotalAmount = Math.Abs(decTotalAmount)
            frm.IsRefund = decTotalAmount < 0
            frm.CustomerID = CustomerID
            frm.CustomerName = CustomerName
            frm.ShowDialog()
            Payment = frm.Payment
            PaymentCard = frm.PaymentCard
            PaymentVoucher = frm.PaymentVoucher
            Return frm.TotalPaid <> 0
        End Using
    End Function

    ''' <summary>The order's sale on the till, as a repair order has it; IsSaleOrderActionComplete tells whether it was completed.</summary>
    Public Overrides Function CallSaleOrder() As Boolean
        IsSaleOrderActionComplete = False
        If RepairOrder Is Nothing OrElse RepairOrder.SaleOrder Is Nothing OrElse RepairOrder.SaleOrder.ObjectID <= 0 Then Return False
        Using frm As New frmRetailNew
            frm.CalritroOwner = Me
            frm.SaleOrderID = CInt(RepairOrder.SaleOrder.ObjectID)
            frm.StartPosition = FormStartPosition.CenterParent
            frm.LoadReparItems()
            frm.ShowDialog()
            IsSaleOrderActionComplete = frm.IsRepairOrderProcessComplete
        End Using
        Return IsSaleOrderActionComplete
    End Function

    ''' <summary>
    ''' A new unit of a product found in the product search (its numbers entered there), as
    ''' AddedTrackableItem.
    ''' </summary>
    Public Overrides Function AddProductItem(ByVal scanItemText As String, Optional ByVal iSupplierID As Integer = 0, Optional ByVal iProductTypeID As Integer = 0, Optional ByVal bSupplierMandatory As Boolean = False, Optional ByVal iLocationID As Integer = 0, Optional ByVal bIsSaveMsg As Boolean = False) As Boolean
        AddedTrackableItem = Nothing
        Dim drItem As DataRow = SearchAndAddUnit(scanItemText, iSupplierID, iProductTypeID, bSupplierMandatory, iLocationID, bIsSaveMsg)
        If drItem Is Nothing Then Return False
        Dim drProduct As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & drItem("ProductID").ToString)(0)
        Dim oItem As New SaleSearchWithItemResult
        oItem.ProductID = CInt(drItem("ProductID"))
        oItem.TrackableItemID = CInt(drItem("TrackableItemID"))
        oItem.TrackableNo = FirstNumber(drItem)
        oItem.ProductCode = drProduct("ProductCode").ToString
        oItem.ProductName = drProduct("Name").ToString
        oItem.ProductDescription = oItem.ProductCode & " - " & oItem.ProductName
        oItem.SupplierID = iSupplierID
        oItem.ChannelID = iLocationID
        If drProduct.Table.Columns.Contains("SellingPrice") AndAlso Not IsDBNull(drProduct("SellingPrice")) Then oItem.SellingPrice = CDec(drProduct("SellingPrice"))
        If drProduct.Table.Columns.Contains("CostPrice") AndAlso Not IsDBNull(drProduct("CostPrice")) Then oItem.CostPrice = CDec(drProduct("CostPrice"))
        AddedTrackableItem = oItem
        Return True
    End Function

    ''' <summary>The customer's earlier sales, by the name the base form passes.</summary>
    Public Overrides Function CallSaleSearch(ByVal sCustomer As String) As Boolean
        Using frm As New frmSaleSearchForChannels(CustomerID, mCommon.SaleOrderChannel.Retail)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
        End Using
        Return True
    End Function

    ''' <summary>A unit in stock of the product (SelectedNewTrackableItemID).</summary>
    Public Overrides Function ShowTrackableItemScreen(ByVal iProductID As Integer, ByVal iProductClassID As Integer, ByVal sProductName As String, Optional ByVal iLocationID As Integer = 0, Optional ByVal iSupplierID As Integer = 0, Optional ByVal bAllowRecerved As Boolean = False, Optional ByVal iTrackableItemIDAlowedFromReserved As Integer = 0) As Boolean
        Dim sFilter As String = If(iLocationID > 0, "LocationID=" & iLocationID, "")
        Using frm As New frmProductTrackableSearch(iProductID, iProductClassID, sProductName, 1, iSupplierID, sFilter)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            SelectedNewTrackableItemID = frm.iSelectedTrackableItemID
        End Using
        Return SelectedNewTrackableItemID > 0
    End Function

    ''' <summary>
    ''' The loan, replacement or supplier replacement unit: a product found in the product search
    ''' and its unit's numbers (SelectedNewProductID and SelectedNewTrackableItemID).
    ''' </summary>
    Public Overrides Function CallProductSearch(Optional ByVal iLocationID As Integer = 0, Optional ByVal iSupplierID As Integer = 0, Optional ByVal bAllowRecerved As Boolean = False, Optional ByVal iTrackableItemIDAlowedFromReserved As Integer = 0, Optional ByVal bLoanPhoneLocations As Boolean = False) As Boolean
        Dim drItem As DataRow = SearchAndAddUnit("", iSupplierID, 0, False, iLocationID, False)
        If drItem Is Nothing Then Return False
        SelectedNewProductID = CInt(drItem("ProductID"))
        SelectedNewTrackableItemID = CInt(drItem("TrackableItemID"))
        Return True
    End Function

    ''' <summary>The repair charge products chosen in the product search come back as AddedCharges.</summary>
    Public Overrides Function CallRepairChargeProductSearch() As Boolean
        Using frm As New frmProductSearchForChannels(mCommon.SaleOrderChannel.Retail, 0, 0, cSession.LogedInSiteID, True)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
        End Using
        Return AddedCharges IsNot Nothing
    End Function

    ''' <summary>
    ''' The product search as a repair order has it: the product chosen opens the unit's numbers,
    ''' and the unit saved joins the cached trackable items. Returns its row (Nothing if none).
    ''' </summary>
    Private Function SearchAndAddUnit(ByVal sSearch As String, ByVal iSupplierID As Integer, ByVal iProductTypeID As Integer, ByVal bSupplierMandatory As Boolean, ByVal iLocationID As Integer, ByVal bIsSaveMsg As Boolean) As DataRow
        Dim dtItems As DataTable = cSession.dsCache.Tables("tblTrackableItem")
        Dim iCount As Integer = dtItems.Rows.Count
        Using frm As New frmProductSearchNew
            frm.CalritroOwner = Me
            frm.SupplierID = iSupplierID
            frm.ProductTypeID = iProductTypeID
            frm.IsSupplierMandatory = bSupplierMandatory
            frm.LocationID = iLocationID
            frm.IsSaveMsg = bIsSaveMsg
            frm.txtSearchString.Text = sSearch
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
        End Using
        dtItems.DefaultView.RowFilter = ""
        Return If(dtItems.Rows.Count > iCount, dtItems.Rows(dtItems.Rows.Count - 1), Nothing)
    End Function

    ''' <summary>The unit's first number (its Format columns in the order of the trackable formats).</summary>
    Private Shared Function FirstNumber(ByVal drItem As DataRow) As String
        For Each drFormat As DataRow In cSession.dsCache.Tables("tblTrackableFormat").Rows
            Dim sColumn As String = "Format" & drFormat("TrackableFormatID").ToString
            If drItem.Table.Columns.Contains(sColumn) AndAlso drItem(sColumn).ToString.Trim <> "" Then Return drItem(sColumn).ToString
        Next
        Return ""
    End Function

End Class
