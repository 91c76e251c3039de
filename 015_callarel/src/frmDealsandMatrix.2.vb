' Partial Windows form, derived from frmBase, that builds deals from shared order state. Each
' constructor sets the sale channel, the editing and PO-received flags and the salesperson ID.
' Most constructors then load limits and mandatory-check settings through GetStockSite. The last
' constructor instead receives the whole set of sale order, connection, proof and customer tables
' from the caller. Toggling the VAT checkbox rebuilds the deals through CreateDeals while
' bIsSearched is raised.
Partial Public Class frmDealsandMatrix
    Inherits callarel.frmBase

    'Changes made on 10_04_2015
#Region "Private Variables"
    ''' <summary>
    ''' Both start at -1, a value outside any valid zero-based row or column index.
    ''' </summary>
    Private hitRow As Integer = -1
    Private hitCol As Integer = -1
    Private ds As New DataSet
    ''' <summary>
    ''' Defaults to 0, the same value the constructors use when no salesperson is passed.
    ''' </summary>
    Private miSalePersonID As Integer = 0

    'Changes made on 23_12_2015
    Private bIsSearched As Boolean = False
    ''' <summary>
    ''' Only the constructor that takes a customer ID sets this, so it stays False for every other
    ''' way of opening the form.
    ''' </summary>
    Private mbOverrideHansetTariffRestriction As Boolean = False
    'Changes made on 15_02_2016
    Private bAllowRunningTotalMatrix As Boolean = False
    Dim dtTariffHandsetMatrixRunningTable As New DataTable

#End Region

#Region "Properties"

    Private sListTable As String = "tblDealList"
    ''' <summary>
    ''' Fixed 75 by 75 pixel size kept for thumbnails.
    ''' </summary>
    Private sizeThumbnail As New Size(75, 75)

#End Region

    ''' <summary>
    ''' Unlike the other constructors, this one never calls GetStockSite, so the sale limit, minimum
    ''' margin and mandatory-check flags keep their prior values.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        miSaleChannel = mCommon.SaleOrderChannel.All
        mbIsEditing = False
        miSalePersonID = 0
        mbPORecieved = False

    End Sub

    Public Sub New(ByVal SaleChannel As callarel.mCommon.SaleOrderChannel, Optional ByVal SalePersonID As Integer = 0)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        miSaleChannel = SaleChannel
        mbIsEditing = False
        ' The channel is assigned first because GetStockSite receives miSaleChannel to look up the
        ' limit, margin and mandatory-check settings.
        GetStockSite(miSaleChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)
        miSalePersonID = SalePersonID
        mbPORecieved = False
    End Sub

    Public Sub New(ByVal SaleChannel As callarel.mCommon.SaleOrderChannel, ByVal IsEditing As Boolean, Optional ByVal SalePersonID As Integer = 0, Optional ByVal PORecieved As Boolean = False)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        miSaleChannel = SaleChannel
        mbIsEditing = IsEditing
        GetStockSite(miSaleChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)
        miSalePersonID = SalePersonID
        mbPORecieved = PORecieved
    End Sub

    ''' <summary>
    ''' The only constructor besides the last that records a customer ID.
    ''' </summary>
    Public Sub New(ByVal SaleChannel As callarel.mCommon.SaleOrderChannel, ByVal CustomerID As Integer, ByVal IsEditing As Boolean, Optional ByVal SalePersonID As Integer = 0, Optional ByVal PORecieved As Boolean = False, Optional ByVal bOverrideHansetTariffRestriction As Boolean = False)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        miSaleChannel = SaleChannel
        mbIsEditing = IsEditing
        iCustomerID = CustomerID
        GetStockSite(miSaleChannel, mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)
        miSalePersonID = SalePersonID
        mbPORecieved = PORecieved
        mbOverrideHansetTariffRestriction = bOverrideHansetTariffRestriction

    End Sub

    ''' <summary>
    ''' The DataTables and DataSet are stored as references, so rows this form adds or changes land
    ''' in the caller's objects. This constructor skips GetStockSite and takes the connection-proof
    ''' requirement from IsConnectionProofMandatory.
    ''' </summary>
    Public Sub New(ByVal SaleChannel As mCommon.SaleOrderChannel, ByVal StcockSiteID As Integer, ByRef SaleOrderTable As DataTable, ByRef SaleOrderDetailTable As DataTable, ByRef SaleOrderItemTable As DataTable, ByRef ConnectionTable As DataTable, ByRef ConnectionComponentTable As DataTable, _
                   ByRef ConnectionComponentCommission As DataTable, ByRef ConnectionComponentCashBack As DataTable, ByRef InsuranceTable As DataTable, ByRef ProofTable As DataTable, ByRef ProofConnectionTable As DataTable, ByRef ProofCustomerTable As DataTable, ByRef CustomerDetail As DataSet, _
                   ByRef CreditCheckTable As DataTable, ByRef SaleOrderDetailsTempTable As DataTable, ByVal CustomerID As Integer, ByVal ExcludeTax As Boolean, ByVal IsConnectionProofMandatory As Boolean, Optional ByVal SalePersonID As Integer = 0, Optional ByVal PORecieved As Boolean = False)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        miSaleChannel = SaleChannel
        miStcockSiteID = StcockSiteID
        dtSaleOrder = SaleOrderTable
        dtSaleOrderDetail = SaleOrderDetailTable
        dtSaleOrderItem = SaleOrderItemTable
        dtConnection = ConnectionTable
        dtConnectionComponent = ConnectionComponentTable
        dtConnectionComponentCommission = ConnectionComponentCommission
        dtConnectionComponentCashBack = ConnectionComponentCashBack
        dtInsurance = InsuranceTable
        dtProof = ProofTable
        dtProofConnection = ProofConnectionTable
        dtProofCustomer = ProofCustomerTable
        mdsCustomerReturn = CustomerDetail
        dtCreditCheck = CreditCheckTable
        dtSaleOrderDetailsTemp = SaleOrderDetailsTempTable
        iCustomerID = CustomerID
        mbExcludeTax = ExcludeTax
        mbConnectionProofMandatory = IsConnectionProofMandatory
        miSalePersonID = SalePersonID
        mbPORecieved = PORecieved
    End Sub

    Private Sub chkIncludingVATDeals_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludingVATDeals.CheckedChanged
        Try
            ' The flag is raised before CreateDeals and cleared both after it and in Finally, so
            ' it is False again whether the rebuild succeeds or throws.
            bIsSearched = True
            CreateDeals()
            bIsSearched = False
        Catch ex As Exception
            ' Any error from the rebuild is shown in a critical message box and not rethrown, so
            ' the form stays open.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            bIsSearched = False
        End Try
    End Sub

End Class
