Option Compare Text

''' <summary>
''' The contract wizard of the fulfilment deal picker (frmSaleFulFillmentDealsandMatrix): the
''' call-centre channels' wizard, for an order a fulfilment supplier (T-Point) delivers.
''' </summary>
Public Class frmCallCentreFullfillmentConnectionWizard
    Inherits frmCallCentreConnectionWizard

    ''' <summary>The fulfilment supplier the order goes to.</summary>
    Public Property TPointSupplierID As Integer
    ''' <summary>The supplier's code for a product, as frmSupplierProductDetails sets it up.</summary>
    Public Property NewSupplierProductCode As String = ""

    ''' <summary>The sale's customer (the deal picker hands the customer search's first row).</summary>
    Default Public Overloads WriteOnly Property Item(ByVal bSetCustomer As Boolean) As DataRow
        Set(ByVal value As DataRow)
            SaleCustomer(bSetCustomer) = value
        End Set
    End Property

    Public Sub New(ByVal eConnectionStatus As mCommon.ConnectionStatus, ByVal iStockSiteID As Integer, ByVal bConnectionProofMandatory As Boolean, _
                   ByRef dtSaleOrder As DataTable, ByRef dtSaleOrderDetail As DataTable, ByRef dtSaleOrderItem As DataTable, _
                   ByRef dtConnection As DataTable, ByRef dtConnectionComponent As DataTable, _
                   ByRef dtConnectionComponentCommission As DataTable, ByRef dtConnectionComponentCashBack As DataTable, _
                   ByRef dtInsurance As DataTable, ByRef dtProof As DataTable, ByRef dtProofConnection As DataTable, ByRef dtProofCustomer As DataTable, _
                   ByVal dsCustomer As DataSet, ByRef dtCreditCheck As DataTable, ByRef dtSaleOrderDetailsTemp As DataTable, _
                   ByVal iConnectionComponentID As Integer, ByVal iConnectionID As Integer, ByVal bShowSaleScreen As Boolean, ByVal bReadOnly As Boolean, _
                   ByVal iSalePersonID As Integer, ByVal iFulfilmentSiteID As Integer, ByVal bNewConnection As Boolean)
        MyBase.New(eConnectionStatus, iStockSiteID, bConnectionProofMandatory, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, _
                   dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, _
                   dsCustomer, dtCreditCheck, dtSaleOrderDetailsTemp, iConnectionComponentID, iConnectionID, bShowSaleScreen, bReadOnly, _
                   iSalePersonID, iFulfilmentSiteID, bNewConnection)
    End Sub

End Class
