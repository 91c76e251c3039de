Option Compare Text

''' <summary>
''' What the deal screens (frmDealsandMatrix, frmSaleFulFillmentDealsandMatrix) ask of the sale
''' screen they open: a new order of their channel whose tables they hand on to the connection
''' wizard, and whether the screen was opened from a deal screen of the tabbed main window.
''' </summary>
Partial Public Class frmSaleBase

    ''' <summary>Set when a deal screen of the tabbed main window opened this screen (it stays the owner).</summary>
    Public Property IsFromSaleBase As Boolean

    ''' <summary>
    ''' Starts a new order of the channel at the stock site and hands its tables back, so that
    ''' the caller (and the connection wizard it opens) adds to this screen's order.
    ''' </summary>
    Public Sub NewSale(ByVal SaleChannel As Integer, ByVal StockSiteID As Integer, ByRef SaleOrderTable As DataTable, ByRef SaleOrderDetailTable As DataTable, _
                       ByRef SaleOrderItemTable As DataTable, ByRef ConnectionTable As DataTable, ByRef ConnectionComponentTable As DataTable, _
                       ByRef ConnectionComponentCommission As DataTable, ByRef ConnectionComponentCashBack As DataTable, ByRef InsuranceTable As DataTable, _
                       ByRef ProofTable As DataTable, ByRef ProofConnectionTable As DataTable, ByRef ProofCustomerTable As DataTable, ByRef CustomerDetail As DataSet, _
                       ByRef CreditCheckTable As DataTable, ByRef SaleOrderDetailsTempTable As DataTable)
        If SaleChannel > 0 Then miSaleOrderChannel = SaleChannel
        If StockSiteID > 0 Then miStcockSiteID = StockSiteID
        NewSaleOrder()
        SaleOrderTable = dtSaleOrder
        SaleOrderDetailTable = dtSaleOrderDetail
        SaleOrderItemTable = dtSaleOrderItem
        ConnectionTable = dtConnection
        ConnectionComponentTable = dtConnectionComponent
        ConnectionComponentCommission = dtConnectionComponentCommission
        ConnectionComponentCashBack = dtConnectionComponentCashBack
        InsuranceTable = dtInsurance
        ProofTable = dtProof
        ProofConnectionTable = dtProofConnection
        ProofCustomerTable = dtProofCustomer
        CustomerDetail = dsCustomerDetail
        CreditCheckTable = dtCreditCheck
        SaleOrderDetailsTempTable = dtSaleOrderDetailsTemp
    End Sub

End Class
