Option Compare Text

''' <summary>
''' The contract wizard of the B2B channel (frmSaleB2B, the B2B deal picker, the manager's order
''' list): the call-centre channels' wizard, for a business order that may hold several
''' connections. Products come with their network (the product search, a deal's tariffs); the
''' despatch screens step through the connection's products and hand back the trackable items
''' despatched for them.
''' </summary>
Public Class frmB2BConnectionWizard
    Inherits frmCallCentreConnectionWizard

    Private ReadOnly miConnectionIDs As Integer()
    Private ReadOnly mlstProductIDs As New List(Of Integer)
    Private miProductIndex As Integer = -1
    Private mbTaken As Boolean

    ''' <summary>The lowest margin the B2B sale allows.</summary>
    Public Property dMinimumMargin As Decimal

    Public Sub New(ByVal bExcludeTax As Boolean, ByVal eConnectionStatus As mCommon.ConnectionStatus, ByVal iStockSiteID As Integer, ByVal bConnectionProofMandatory As Boolean, _
                   ByRef dtSaleOrder As DataTable, ByRef dtSaleOrderDetail As DataTable, ByRef dtSaleOrderItem As DataTable, _
                   ByRef dtConnection As DataTable, ByRef dtConnectionComponent As DataTable, _
                   ByRef dtConnectionComponentCommission As DataTable, ByRef dtConnectionComponentCashBack As DataTable, _
                   ByRef dtInsurance As DataTable, ByRef dtProof As DataTable, ByRef dtProofConnection As DataTable, ByRef dtProofCustomer As DataTable, _
                   ByRef dtCreditCheck As DataTable, ByRef dtSaleOrderDetailsTemp As DataTable, ByVal iConnectionIDs As Integer(), ByVal bSaleBaseFormOpen As Boolean, _
                   ByVal iMainConnectionID As Integer, ByVal iConnectionDefinitionID As Integer, ByVal bReadOnly As Boolean, ByVal dsCustomer As DataSet, _
                   ByVal decVatRate As Decimal, ByVal decVatPercentage As Decimal, ByRef dtInventoryAudit As DataTable, ByRef dtInventoryAuditDetail As DataTable, _
                   ByVal iSalePersonID As Integer, ByVal bPORecieved As Boolean, ByVal iFulfilmentSiteID As Integer, ByVal decMinimumMargin As Decimal)
        MyBase.New(eConnectionStatus, iStockSiteID, bConnectionProofMandatory, dtSaleOrder, dtSaleOrderDetail, dtSaleOrderItem, dtConnection, dtConnectionComponent, _
                   dtConnectionComponentCommission, dtConnectionComponentCashBack, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, _
                   dsCustomer, dtCreditCheck, dtSaleOrderDetailsTemp, 0, iMainConnectionID, bSaleBaseFormOpen, bReadOnly, iSalePersonID, iFulfilmentSiteID, True)
        miConnectionIDs = iConnectionIDs
        dMinimumMargin = decMinimumMargin
        If iConnectionDefinitionID > 0 Then ConnectionDefinitionID = iConnectionDefinitionID
    End Sub

    ''' <summary>The order's connections the wizard covers: those it was opened on, else the one it makes.</summary>
    Public ReadOnly Property ConnectionList As Integer()
        Get
            If miConnectionIDs IsNot Nothing AndAlso miConnectionIDs.Length > 0 Then Return miConnectionIDs
            Return New Integer() {CurrentConnectionID}
        End Get
    End Property

    ''' <summary>A product of the given network (a deal's tariff or handset).</summary>
    Default Public Overloads WriteOnly Property Item(ByVal iNetworkID As Integer, ByVal strOtherNumber As String, ByVal dCommission As Decimal, ByVal dPrice As Decimal, _
                                                     ByVal dCashBack As Decimal, ByVal iSPID As Integer, ByVal iProductTypeID As Integer, ByVal dCost As Decimal, _
                                                     ByVal iDealID As Integer, ByVal iDealItemID As Integer, ByVal bSharer As Boolean, ByVal dX As Decimal, ByVal dY As Decimal) As Integer
        Set(ByVal value As Integer)
            TakeProduct(iNetworkID, dCommission, dPrice, dCashBack, iSPID, iProductTypeID, dCost, iDealID, iDealItemID, bSharer, value)
        End Set
    End Property

    ''' <summary>A product the product search chose, with the network it chose it in.</summary>
    Public WriteOnly Property SelectedProductIDToB2BConnectionWizard(ByVal iNetworkID As Integer, ByVal sNetworkName As String, ByVal dCommission As Decimal, ByVal dPrice As Decimal, _
                                                                    ByVal dCashBack As Decimal, ByVal iSPID As Integer, ByVal iProductTypeID As Integer, ByVal dCost As Decimal, _
                                                                    ByVal iDealID As Integer, ByVal iDealItemID As Integer, ByVal bSharer As Boolean, ByVal dX As Decimal, ByVal dY As Decimal) As Integer
        Set(ByVal value As Integer)
            TakeProduct(iNetworkID, dCommission, dPrice, dCashBack, iSPID, iProductTypeID, dCost, iDealID, iDealItemID, bSharer, value)
        End Set
    End Property

    Private Sub TakeProduct(ByVal iNetworkID As Integer, ByVal dCommission As Decimal, ByVal dPrice As Decimal, ByVal dCashBack As Decimal, ByVal iSPID As Integer, _
                            ByVal iProductTypeID As Integer, ByVal dCost As Decimal, ByVal iDealID As Integer, ByVal iDealItemID As Integer, ByVal bSharer As Boolean, ByVal iProductID As Integer)
        mbTaken = False
        If iNetworkID > 0 AndAlso NetworkID = 0 Then NetworkID = iNetworkID
        If iDealID > 0 Then DealID = iDealID
        If bSharer Then chkSharer.Checked = True
        ProductIDs(dCommission, dPrice, dCashBack, iSPID, iProductTypeID, dCost, iDealItemID, -1D, -1D, -1D, -1D, -1D) = New Integer() {iProductID}
        If SeachCompleted AndAlso Not mlstProductIDs.Contains(iProductID) Then mlstProductIDs.Add(iProductID)
    End Sub

    ''' <summary>A deal's component for a connection (bolt-ons, services, the SIM ...).</summary>
    Public Sub getOtherConnectionComponents(ByVal iProductID As Integer, ByVal iMainConnectionID As Integer, ByVal dCommission As Decimal, ByVal dPrice As Decimal, _
                                            ByVal dCashBack As Decimal, ByVal dCost As Decimal, ByVal iDealItemID As Integer, ByVal iDealID As Integer, _
                                            ByVal dX As Decimal, ByVal bDealItem As Boolean, ByVal iX As Integer, ByVal dY As Decimal, ByVal bY As Boolean)
        mbTaken = False
        If iDealID > 0 Then DealID = iDealID
        ProductIDs(dCommission, dPrice, dCashBack, 0, 0, dCost, iDealItemID, -1D, -1D, -1D, -1D, -1D) = New Integer() {iProductID}
        DisplayConnectionComponentData(iProductID, dPrice, iDealItemID, dCashBack)
        If Not mlstProductIDs.Contains(iProductID) Then mlstProductIDs.Add(iProductID)
    End Sub

    ''' <summary>The trackable item despatched for one of the connection's products.</summary>
    Public WriteOnly Property TrackableItemID(ByVal iProductID As Integer, ByVal iProductTypeID As Integer, ByVal iSaleOrderDetailID As Integer) As Integer
        Set(ByVal value As Integer)
            TrackableItemIDs = New Integer() {value}
            mbTaken = IsTrackableTaken(value)
        End Set
    End Property

    ''' <summary>False when the last product or trackable item handed over was not taken.</summary>
    Public Shadows ReadOnly Property SeachCompleted As Boolean
        Get
            Return MyBase.SeachCompleted OrElse mbTaken
        End Get
    End Property

    Private Function IsTrackableTaken(ByVal iTrackableItemID As Integer) As Boolean
        For Each oTag As Object In New Object() {cmbPhoneSearch.Tag, txtSelectedSIM.Tag}
            If oTag IsNot Nothing AndAlso TypeOf oTag Is Product AndAlso CType(oTag, Product).pTrackableItemID = iTrackableItemID Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Steps through the connection's products (iStep 1 next, -1 previous) for the despatch screen;
    ''' stays on the first or last one at the ends. 0 when there is none.
    ''' </summary>
    Public Function MoveNextProductID(ByVal iStep As Integer) As Integer
        If mlstProductIDs.Count = 0 Then Return 0
        miProductIndex = Math.Max(0, Math.Min(mlstProductIDs.Count - 1, miProductIndex + iStep))
        Return mlstProductIDs(miProductIndex)
    End Function

End Class
