' Builds the sale connection wizard from the session's cached product, stock and connection
' definition tables, binds it to the caller's sale tables and takes in tariffs, handsets and SIMs
' handed over by the sale screens and pickers. Every constructor first runs LoadCachedTables,
' because it creates the controls and cache references the later steps read, then SetSaleTables,
' and only then SetNetwork or the ProductIDs and TrackableItemIDs setters, which read the
' connection table, network and service provider. The chosen handset, tariff and SIM travel as
' Product objects in the Tag of cmbPhoneSearch, cmbTariffSearch and txtSelectedSIM. Whichever of
' handset and tariff arrives second makes both get priced again as a pair through
' HandsetTariffPriceCommissionCashBackListRetail, and then the GP and deal value are recalculated.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The rest of frmSaleConectionWizardNEW that its pieces use and no piece holds: the constructors
''' the sale screens call, the properties they and the pickers (address list, deposit item,
''' customer search, trackable search) set, the wizard's own state, and the controls no piece
''' declares (its code values: frmSaleConectionWizardNEW.Codes.vb). The ProductIDs /
''' TrackableItemIDs setters are the MVNO wizard's (frmSaleConnectionWizardMVNO.4/.5), which this wizard's helpers (AddProduct,
''' AddTrackableItem, ShowServiceProviderScreen ...) serve as they stand.
''' </summary>
Partial Public Class frmSaleConectionWizardNEW

#Region "Controls no piece declares"

    ''' <summary>
    ''' The SaleCustomer setter tests pnlCustomerView for Nothing before it touches these panels and
    ''' buttons, so a customer can be set before they exist.
    ''' </summary>
    Friend WithEvents pnlCustomerView As System.Windows.Forms.Panel
    Friend WithEvents pnlCustomerSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlEditSearch As System.Windows.Forms.Panel
    Friend WithEvents btnSearchCustomer As System.Windows.Forms.Button
    Friend WithEvents btnEditCustomer As System.Windows.Forms.Button
    Friend WithEvents btnViewCustomer As System.Windows.Forms.Button
    Friend WithEvents pnlProofSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlproof As System.Windows.Forms.Panel
    Friend WithEvents gbMultipleAddress As System.Windows.Forms.GroupBox
    Friend WithEvents lblMultipleAddress As System.Windows.Forms.Label
    Friend WithEvents tpgNumberPorting As System.Windows.Forms.TabPage
    Friend WithEvents pnlTariffOptions As System.Windows.Forms.Panel
    Friend WithEvents pnlServices As System.Windows.Forms.Panel
    Friend WithEvents pnlTrackableNumbers As System.Windows.Forms.Panel
    Friend WithEvents pnlSIM As System.Windows.Forms.Panel
    Friend WithEvents btnClearSIM As System.Windows.Forms.Button
    Friend WithEvents btnClearDevice As System.Windows.Forms.Button
    Friend WithEvents btnViewInsurance As System.Windows.Forms.Button
    Friend WithEvents btnTariffBrowse As System.Windows.Forms.Button

#End Region

#Region "State"

    ''' <summary>The address frmAddressList hands back (MatchedAddress).</summary>
    Private drMacthedAddress As DataRow
    Private bCmbMultipleAddressEvent As Boolean = True
    ''' <summary>
    ''' Thumbnails are 50 by 50 pixels; noFile is the same size so it can stand in for a missing
    ''' file image.
    ''' </summary>
    Private sizeThumbnail As New Size(50, 50)
    ''' <summary>
    ''' If() returns the resource image unless it is Nothing, and in that case a blank 50 by 50
    ''' bitmap is used instead.
    ''' </summary>
    Private noFile As Image = If(CType(WinResourceFile.delete2, Image), New Bitmap(50, 50))
    Private bPDF As Boolean = False
    Private bMoreInfo As Boolean = False
    ''' <summary>
    ''' Set by the deal constructor from the deal's SIM price, even when the deal hands over no SIM
    ''' serial.
    ''' </summary>
    Private simPrice As Decimal = 0
    Private mboolSetCashbackCheckBox As Boolean
    Private mboolSetInsuranceCheckBox As Boolean
    Private mboolSetInvoiceCheckBox As Boolean
    Private bchkManualCreditCheckWithoutConnect As Boolean = False
    Private mboolmsgPop As Boolean
    Private mboolDepositTakenSucsess As Boolean
    Private mboolProvisionSucsess As Boolean
    ''' <summary>The registered payment type ("DirectDebit" / "BillMe") of a network sale.</summary>
    Private Paytype As String
    ''' <summary>
    ''' Written only through CustomerMainData.
    ''' </summary>
    Private mdsCustomerReturn As DataSet
    Private mdsNonConnectableTrackableItem As DataSet
    ''' <summary>
    ''' Set only through SelectedTrackableItemIDs; separate from iTrackableItemIDs, which the
    ''' TrackableItemIDs setter fills.
    ''' </summary>
    Private iSelectedProductIDs() As Integer
    Private iSelectedTrackableItemIDs() As Integer
    ''' <summary>
    ''' Starts True, so proofs can be viewed unless a caller turns it off through AllowViewProofs.
    ''' </summary>
    Private bAllowViewProofs As Boolean = True
    Private iUpgradeNetworkID As Integer
    Private iConnectionType As Integer
    Private sSalesman As String
    Private strHandsetName As String

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Loads the cached tables only; no sale tables, sale order or customer are bound here.
    ''' </summary>
    Public Sub New()
        LoadCachedTables()
    End Sub

    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                   ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, _
                   ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal sSalesmanName As String, _
                   Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, Optional ByVal NewConnection As Boolean = True)
        ' LoadCachedTables runs InitializeComponent, so it has to come before SetSaleTables or any
        ' other step that reaches a control.
        LoadCachedTables()
        SetSaleTables(dtConnectionTable, dtConnectionComponentTable, dtInsuranceTable, dtProofTable, dtProofConnectionTable, dtProofCustomerTable, SaleOrderID, CustomerID, sSalesmanName, bShowMatrix, dtCreditCheckTable, NewConnection)
    End Sub

    ''' <summary>A connection of one network, type and service provider (the quick links).</summary>
    Public Sub New(ByVal iNetworkID As Integer, ByVal iConnectionTypeID As Integer, _
                   ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                   ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, _
                   ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal sSalesmanName As String, ByVal iServiceProviderID As Integer, _
                   Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, _
                   Optional ByVal NewConnection As Boolean = True, Optional ByVal drCustomer As DataRow = Nothing)
        ' Sale tables are bound before SetNetwork so the network, connection type and service
        ' provider are set on a wizard that already has its sale data.
        LoadCachedTables()
        SetSaleTables(dtConnectionTable, dtConnectionComponentTable, dtInsuranceTable, dtProofTable, dtProofConnectionTable, dtProofCustomerTable, SaleOrderID, CustomerID, sSalesmanName, bShowMatrix, dtCreditCheckTable, NewConnection)
        SetNetwork(iNetworkID, iConnectionTypeID, iServiceProviderID)
        ' Assigns the field, not the SaleCustomer property, so the customer panel is not filled,
        ' the proofs are not restarted and no HTML is built at this point.
        drSaleCustomer = drCustomer
    End Sub

    ''' <summary>
    ''' As above, with the connection category; only this wizard takes the category and the
    ''' fulfilment site (frmRetailNew.7).
    ''' </summary>
    Public Sub New(ByVal iNetworkID As Integer, ByVal iConnectionTypeID As Integer, _
                   ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                   ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, _
                   ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal iConnectionCategory As Integer, ByVal sSalesmanName As String, _
                   ByVal iServiceProviderID As Integer, ByVal bShowMatrix As Boolean, ByRef dtCreditCheckTable As DataTable, _
                   ByVal NewConnection As Boolean, ByVal drCustomer As DataRow, ByVal iFulfilmentSiteID As Integer, ByVal iProductIDs() As Integer)
        ' Chains to the quick-link constructor, so tables, network and customer are all in place
        ' before the category, fulfilment site and products are applied.
        Me.New(iNetworkID, iConnectionTypeID, dtConnectionTable, dtConnectionComponentTable, dtInsuranceTable, dtProofTable, dtProofConnectionTable, dtProofCustomerTable, _
               SaleOrderID, CustomerID, sSalesmanName, iServiceProviderID, bShowMatrix, dtCreditCheckTable, NewConnection, drCustomer)
        iConnectionCategoryID = iConnectionCategory
        iFullFillmentSiteID = iFulfilmentSiteID
        ' The setter would otherwise run with Nothing, which still overwrites mbDealItem with
        ' False and iProductIDs with Nothing before it exits.
        If iProductIDs IsNot Nothing Then Me.ProductIDs = iProductIDs
    End Sub

    ''' <summary>A deal picked on the retail screen: its tariff, handset, SIM and other items.</summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                   ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, _
                   ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal sSalesmanName As String, _
                   ByVal iConnectionDefinitionID As Integer, ByVal dTariffPrice As Decimal, ByVal dTariffCashBack As Decimal, _
                   ByVal iSelectedProductIDs() As Integer, ByVal dHandsetPrice As Decimal, ByVal iTrackableItemIDs() As Integer, _
                   ByVal dSIMPrice As Decimal, ByVal mstrSIMNo As String, ByVal mdsNonConnectableTrackableItem As DataSet, ByVal dsDeal As DataSet, _
                   Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, Optional ByVal NewConnection As Boolean = True)
        ' Cache and sale tables first, then the connection definition, so the tariff setter does
        ' not prompt for a service provider when the deal already names a nonzero definition.
        LoadCachedTables()
        SetSaleTables(dtConnectionTable, dtConnectionComponentTable, dtInsuranceTable, dtProofTable, dtProofConnectionTable, dtProofCustomerTable, SaleOrderID, CustomerID, sSalesmanName, bShowMatrix, dtCreditCheckTable, NewConnection)
        Me.ConnectionDefinitionID = iConnectionDefinitionID
        ' bDealItem is True, so later pricing against a handset keeps the deal's tariff price and
        ' cashback instead of replacing them with the matrix values; SPID 0 and -1 for cost,
        ' non-staff and GP commissions leave those to AddProduct's defaults.
        Me.ProductIDs(0, dTariffPrice, dTariffCashBack, 0, True, -1, -1, -1, -1, Nothing) = iSelectedProductIDs
        If iTrackableItemIDs IsNot Nothing Then
            ' The handset is also flagged as a deal item, so the matrix lookup keeps
            ' dHandsetPrice; the tariff's cashback is passed as the handset's cashback.
            Me.TrackableItemIDs(0, dHandsetPrice, dTariffCashBack, True, -1, -1, -1, -1, -1, Nothing) = iTrackableItemIDs
        End If
        If mstrSIMNo IsNot Nothing Then
            ' SetSIMSerial fills the SIM details only for a non-Nothing serial, which this guard
            ' already makes sure of.
            Me.SetSIMSerial(dSIMPrice) = mstrSIMNo
        End If
        ' The SIM price is kept even when the deal has no SIM serial.
        simPrice = dSIMPrice
        If mdsNonConnectableTrackableItem IsNot Nothing Then
            Me.SetNonConnectableTrackableItem = mdsNonConnectableTrackableItem
        End If
        ' The deal's other connection items (not handset or tariff) are listed as components.
        If dsDeal IsNot Nothing AndAlso dsDeal.Tables.Contains("tblDealItem") Then
            ' Only connection items whose product type is not 1, 2 or 3 (handset, new tariff,
            ' SIM-only tariff) are listed. For example, a deal with a handset, a tariff and an
            ' insurance connection item lists only the insurance; the ProductID is passed twice
            ' and the missing fourth value is -1.
            For Each drItem As DataRow In dsDeal.Tables("tblDealItem").Select("bConnectionItem = 1 and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID <> 3")
                Me.DisplayConnectionComponentData(drItem("ProductID"), drItem("Price"), drItem("DealItemID"), -1, drItem("ProductID"))
            Next
        End If
        ' Deal connections always show their trackable numbers.
        bshwTrackableNos = True
    End Sub

    ''' <summary>A deal chosen in the retail screen's grids, with its commissions.</summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                   ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, ByRef dtProofCustomerTable As DataTable, _
                   ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal sSalesmanName As String, _
                   ByVal iConnectionDefinitionID As Integer, ByVal dTariffCommission As Decimal, ByVal dTariffPrice As Decimal, _
                   ByVal dTariffCashBack As Decimal, ByVal dTariffNonStaffCommission As Decimal, ByVal iSelectedProductIDs() As Integer, _
                   ByVal dHandsetCommission As Decimal, ByVal dHandsetPrice As Decimal, ByVal iTrackableItemIDs() As Integer, _
                   Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, Optional ByVal NewConnection As Boolean = True)
        LoadCachedTables()
        ' Cache and sale tables are in place before any product is added, since the tariff setter
        ' reads dtConnection.
        SetSaleTables(dtConnectionTable, dtConnectionComponentTable, dtInsuranceTable, dtProofTable, dtProofConnectionTable, dtProofCustomerTable, SaleOrderID, CustomerID, sSalesmanName, bShowMatrix, dtCreditCheckTable, NewConnection)
        ' The grid's products are shown with their numbers; the main window's Connection Sale hands none.
        bshwTrackableNos = iSelectedProductIDs IsNot Nothing
        ' Set before ProductIDs, whose first step asks for a service provider only while
        ' iConnectionDefinitionID is still 0.
        Me.ConnectionDefinitionID = iConnectionDefinitionID
        ' bDealItem is False here, so if a handset is already chosen the tariff's price and
        ' cashback can be replaced by the handset-tariff matrix row; the grid's commission and
        ' non-staff commission go straight to AddProduct.
        Me.ProductIDs(dTariffCommission, dTariffPrice, dTariffCashBack, 0, False, -1, dTariffNonStaffCommission, -1, -1, Nothing) = iSelectedProductIDs
        ' Called even when iTrackableItemIDs is Nothing; the setter then stores Nothing and exits
        ' before adding anything or calling SetAutomateStyle.
        Me.TrackableItemIDs(dHandsetCommission, dHandsetPrice, -1, False, -1, -1, -1, -1, -1, Nothing) = iTrackableItemIDs
    End Sub

    ''' <summary>
    ''' Creates the controls, loads address data, then keeps references to the session cache's
    ''' tables, so Select calls on these fields search the shared cache rows. A table name the cache
    ''' lacks leaves its field Nothing.
    ''' </summary>
    Private Sub LoadCachedTables()
        InitializeComponent()
        LoadAdressData()
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
    End Sub

    ''' <summary>The sale's tables are kept, not copied: what the wizard adds lands in the caller's.</summary>
    Private Sub SetSaleTables(ByVal dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, _
                              ByVal dtProofTable As DataTable, ByVal dtProofConnectionTable As DataTable, ByVal dtProofCustomerTable As DataTable, _
                              ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal sSalesmanName As String, _
                              ByVal bShowMatrix As Boolean, ByVal dtCreditCheckTable As DataTable, ByVal NewConnection As Boolean)
        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtInsurance = dtInsuranceTable
        dtProof = dtProofTable
        dtProofConnection = dtProofConnectionTable
        dtProofCustomer = dtProofCustomerTable
        iSaleOrderID = SaleOrderID
        iCustomerID = CustomerID
        sSalesman = sSalesmanName
        bShowHandsetTariffMatrix = bShowMatrix
        ' Nothing when the caller left the optional credit check table out.
        dtCreditCheck = dtCreditCheckTable
        bIsNewConnection = NewConnection
    End Sub

    ''' <summary>
    ''' Sets the NetworkID property and the iNetworkID field, which the tariff setter passes to the
    ''' matrix check. The numeric type then maps to a connection type: 1 new, 2 prepay, 3 upgrade, 4
    ''' migrate. For example 3 gives UPGRADE, and any other value, such as 0, gives ALL.
    ''' </summary>
    Private Sub SetNetwork(ByVal iNetwork As Integer, ByVal iConnectionTypeID As Integer, ByVal iServiceProvider As Integer)
        Me.NetworkID = iNetwork
        iNetworkID = iNetwork
        Me.ConnectionType = iConnectionTypeID
        Me.ServiceProviderID = iServiceProvider
        Select Case iConnectionTypeID
            Case 1 : tConnectionType = mCommon.ConnectionTypes.NEW_
            Case 2 : tConnectionType = mCommon.ConnectionTypes.PREPAY
            Case 3 : tConnectionType = mCommon.ConnectionTypes.UPGRADE
            Case 4 : tConnectionType = mCommon.ConnectionTypes.MIGRATE
            Case Else : tConnectionType = mCommon.ConnectionTypes.ALL
        End Select
    End Sub

#End Region

#Region "Properties"

    Public Property AllowViewProofs() As Boolean
        Get
            Return bAllowViewProofs
        End Get
        Set(ByVal value As Boolean)
            bAllowViewProofs = value
        End Set
    End Property

    Public Property ConnectionType() As Integer
        Get
            Return iConnectionType
        End Get
        Set(ByVal value As Integer)
            iConnectionType = value
        End Set
    End Property

    Public Property ServiceProviderID() As Integer
        Get
            Return iServiceProviderID
        End Get
        Set(ByVal value As Integer)
            iServiceProviderID = value
        End Set
    End Property

    Public Property SaleOrderID() As Integer
        Get
            Return iSaleOrderID
        End Get
        Set(ByVal value As Integer)
            iSaleOrderID = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the customer search's result data set; there is no getter.
    ''' </summary>
    Public WriteOnly Property CustomerMainData As DataSet
        Set(ByVal value As DataSet)
            mdsCustomerReturn = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-property with no backing field here; it stays 0 until a caller sets it.
    ''' </summary>
    Public Property IntTrackableItemID As Integer

    ''' <summary>
    ''' Filled by the address list picker with the address the user matched.
    ''' </summary>
    Public WriteOnly Property MatchedAddress() As DataRow
        Set(ByVal Value As DataRow)
            drMacthedAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by the deposit item picker with the chosen item's row.
    ''' </summary>
    Public WriteOnly Property MatchedDepositItem() As DataRow
        Set(ByVal Value As DataRow)
            drMatchedDepItem = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled by the trackable item search with the IDs the user picked.
    ''' </summary>
    Public WriteOnly Property SelectedTrackableItemIDs() As Integer()
        Set(ByVal Value As Integer())
            iSelectedTrackableItemIDs = Value
        End Set
    End Property

    ''' <summary>
    ''' The sale's customer: shown on the customer panel, and the proofs restart for them. With more
    ''' information asked (bMoreInfo) the editable panel stays open.
    ''' </summary>
    Public WriteOnly Property SaleCustomer() As DataRow
        Set(ByVal Value As DataRow)
            ' The row is stored before the Nothing test, so clearing the customer also clears
            ' drSaleCustomer.
            drSaleCustomer = Value
            If drSaleCustomer Is Nothing Then
                ' A cleared customer only resets the ID to 0; the panel, proofs and HTML keep
                ' showing the previous customer because the setter exits here.
                iCustomerID = 0
                Exit Property
            End If
            UcCustomerPanel2.SetCustomer(drSaleCustomer, dtProofConnection)
            ' A DBNull CustomerID becomes 0, so a new, unsaved customer row still sets a numeric
            ' ID.
            iCustomerID = IIf(IsDBNull(drSaleCustomer("CustomerID")), 0, drSaleCustomer("CustomerID"))
            ' Runs after iCustomerID has been updated for the new row.
            InitializeProofOnSetCustomer()
            If pnlCustomerView IsNot Nothing Then
                ' bMoreInfo True hides the read-only view and turns on the View button instead of
                ' Edit; False shows the view and turns on Edit. The search panel is hidden and the
                ' edit/search strip is shown in both cases.
                pnlCustomerView.Visible = Not bMoreInfo
                pnlCustomerSearch.Visible = False
                pnlEditSearch.Visible = True
                btnEditCustomer.Enabled = Not bMoreInfo
                btnViewCustomer.Enabled = bMoreInfo
                btnSearchCustomer.Enabled = True
            End If
            UcCustomerPanel2.Visible = True
            ' Rebuilds the HTML after the panel and proofs have changed for the new customer.
            CreateHTML()
        End Set
    End Property

    Public Property TariffAndOption() As DataSet
        Get
            Return dsTariffAndOptions
        End Get
        Set(ByVal Value As DataSet)
            dsTariffAndOptions = Value
        End Set
    End Property

    Public Property CreditClass() As String
        Get
            Return strCreditClass
        End Get
        Set(ByVal value As String)
            strCreditClass = value
        End Set
    End Property

    ''' <summary>
    ''' The serial is stored even when it is Nothing, which clears it without filling the SIM
    ''' details; a non-Nothing serial fills the SIM details at the given price (0 when omitted).
    ''' </summary>
    Public WriteOnly Property SetSIMSerial(Optional ByVal Price As Decimal = 0) As String
        Set(ByVal Value As String)
            strSerialNo = Value
            If Value IsNot Nothing Then
                PopulateSimDetails(True, Price, True)
            End If
        End Set
    End Property

    ''' <summary>The chosen SIM's serial number (frmSaleConnectionSims hands it here).</summary>
    Public Property SelectedSIMInformation() As String
        Get
            ' Shares strSerialNo with SetSIMSerial, but setting it here does not fill the SIM
            ' details.
            Return strSerialNo
        End Get
        Set(ByVal value As String)
            strSerialNo = value
        End Set
    End Property

    Public WriteOnly Property SetNonConnectableTrackableItem() As DataSet
        Set(ByVal value As DataSet)
            mdsNonConnectableTrackableItem = value
        End Set
    End Property

    Public Property IsManualSale() As Boolean
        Get
            Return bIsManualSale
        End Get
        Set(ByVal value As Boolean)
            bIsManualSale = value
        End Set
    End Property

    Public Property TMobileProofID() As String
        Get
            Return strTMobileProofID
        End Get
        Set(ByVal value As String)
            strTMobileProofID = value
        End Set
    End Property

    Public Property UpgradeNetworkID() As Integer
        Get
            Return iUpgradeNetworkID
        End Get
        Set(ByVal value As Integer)
            iUpgradeNetworkID = value
        End Set
    End Property

    Public Property HideExistingMobileNo() As Boolean
        Get
            ' Holds no state of its own; it passes straight through to the customer panel.
            Return UcCustomerPanel2.HideExistingMobile
        End Get
        Set(ByVal value As Boolean)
            UcCustomerPanel2.HideExistingMobile = value
        End Set
    End Property

    Public Property CallGetPrice() As Boolean
        Get
            Return bCallGetPrice
        End Get
        Set(ByVal value As Boolean)
            bCallGetPrice = value
        End Set
    End Property

    Public Property IsCreditCheckSuccess() As Boolean
        Get
            Return mboolCreditCheckSucsess
        End Get
        Set(ByVal value As Boolean)
            ' Holds the credit check outcome; read and written by the sale screens.
            mboolCreditCheckSucsess = value
        End Set
    End Property

    ''' <summary>
    ''' Adds the tariffs (and tariff options) of these product IDs to the connection. The first
    ''' one asks for the connection definition (service provider) when none is set; a handset
    ''' already chosen must fit the tariff's supplier and the handset/tariff matrix, and is priced
    ''' again for the tariff.
    ''' </summary>
    Public WriteOnly Property ProductIDs(Optional ByVal dCommission As Decimal = -1D, Optional ByVal dPrice As Decimal = -1D, Optional ByVal dCashBack As Decimal = -1D, Optional ByVal iSPID As Integer = 0, Optional ByVal bDealItem As Boolean = False, Optional ByVal dCost As Decimal = -1D, Optional ByVal NonSaleStaffCommission As Decimal = -1D, Optional ByVal dCommissionForGP As Decimal = -1D, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1D, Optional ByVal pProduct As Product = Nothing) As Integer()
        Set(ByVal Value As Integer())
            ' Both are stored before the Nothing test, so passing Nothing still resets the deal
            ' flag and the product list.
            mbDealItem = bDealItem
            iProductIDs = Value
            If iProductIDs Is Nothing Then Exit Property

            ' Each ID is handled in turn, and any Exit Property below stops the rest of the list
            ' and skips the service item listing at the end.
            For Each iProductID As Integer In iProductIDs
                ' While a saved connection loads, the service provider prompt and all supplier and
                ' matrix checks are skipped.
                If bIsLoadingConnection = False Then
                    If iConnectionDefinitionID = 0 Then
                        ' Asks for the connection definition for the first product when none is
                        ' set; a result of 0 stops the whole setter, so nothing is added.
                        ConnectionDefinitionID = ShowServiceProviderScreen(iProductID, iSPID)
                        If iConnectionDefinitionID = 0 Then Exit Property
                        SetReferenceLebels(iConnectionDefinitionID)
                    End If

                    ' This is the only failure here that sets rtnValPropProductIDs to False; the
                    ' other exits leave it as it was.
                    If Not IsHasProductSupplier(iProductID, iServiceProviderID) Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_Tariff_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                        rtnValPropProductIDs = False
                        Exit Property
                    End If

                    If cmbPhoneSearch.Tag IsNot Nothing Then
                        Dim pHandset As Product = DirectCast(cmbPhoneSearch.Tag, Product)
                        ' The handset's commission provider is worked out again before its checks:
                        ' first that the provider supplies the handset, then that the stock item
                        ' is valid for the tariff's service provider, then that the pair is in the
                        ' handset/tariff matrix for this network.
                        pHandset.pCommissionProviderID = GetCommissionProvider(pHandset.pProductID, pHandset.pTrackableItemID)
                        If Not IsHasProductSupplier(pHandset.pProductID, pHandset.pCommissionProviderID) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                            Exit Property
                        End If
                        If Not IsProductSupplierValid(pHandset.pTrackableItemID, iServiceProviderID, pHandset.pProductTypeID) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierSelected_NotSupply"), MsgBoxStyle.Information, "calritro connect")
                            Exit Property
                        End If
                        If Not IsHandsetTariffInMatrix(pHandset.pProductID, iProductID, iNetworkID, iServiceProviderID) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_CombinationNotInMatrix"), MsgBoxStyle.Information, "calritro connect")
                            Exit Property
                        End If
                        If bIsEditConnection Then pHandset.pCost = dCost
                        ' The handset with its new commission provider (and cost, when editing) is
                        ' written back into the Tag.
                        cmbPhoneSearch.Tag = pHandset
                    End If
                End If

                Dim oProduct As Product
                ' A passed Product that already has a trackable item ID is used as it is;
                ' otherwise AddProduct builds the product with the given prices and commissions.
                If pProduct.pTrackableItemID > 0 Then
                    oProduct = pProduct
                Else
                    oProduct = AddProduct(iProductID, iServiceProviderID, dCommission, dPrice, dCashBack, bDealItem, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP)
                End If

                ' Only tariffs (type 2) and tariff options (type 4) go on to the integration,
                ' handset option and pricing steps.
                If oProduct.pProductTypeID = cCONST.ProductType.Tariff OrElse oProduct.pProductTypeID = cCONST.ProductType.Telco Then
                    If bIsEditConnection Then oProduct.pCost = dCost

                    ' Integrated connections of two networks can't share a sale order.
                    If dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 0 AndAlso oProduct.pEBusinessProcessID <> 0 AndAlso Not bIsManualSale _
                        AndAlso dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                        Dim drIntegrated() As DataRow = dtConnection.Select("TariffEbusinessProcessID <> 0")
                        If drIntegrated.Length > 0 AndAlso CInt(drIntegrated(0)("TariffEbusinessProcessID")) <> oProduct.pEBusinessProcessID Then
                            MessageBox.Show("Cannot include integrated connections of different networks in the same sale order.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Property
                        End If
                    End If

                    If checkOffers = False Then
                        Dim drHandsetOption() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & oProduct.pProductID)
                        If drHandsetOption.Length > 0 Then
                            ' A DBNull HandsetOption becomes -1, which matches no option.
                            Dim intHandsetOption As Integer = IIf(IsDBNull(drHandsetOption(0)("HandsetOption")), -1, drHandsetOption(0)("HandsetOption"))
                            ' A SIM-only tariff clears any chosen handset and its IMEI but is
                            ' still added.
                            If intHandsetOption = HandsetOption.SimOnly AndAlso cmbPhoneSearch.Tag IsNot Nothing Then
                                MessageBox.Show("Sim only tariff cannot have a handset.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                cmbPhoneSearch.Tag = Nothing
                                strIMEI = ""
                            End If
                            EnumHandsetOption = intHandsetOption
                        End If
                    End If

                    cmbTariffSearch.Tag = oProduct
                    ' The handler is called directly so the screen updates as it would if the user
                    ' had changed the tariff combo.
                    cmbTariffSearch_SelectedIndexChanged(cmbTariffSearch, EventArgs.Empty)

                    ' A handset already chosen is priced again for this tariff.
                    If Not bIsLoadingConnection AndAlso cmbPhoneSearch.Tag IsNot Nothing Then
                        Dim pHandset As Product = DirectCast(cmbPhoneSearch.Tag, Product)
                        Dim drStock() As DataRow = dtTrackableItem.Select("TrackableItemID=" & pHandset.pTrackableItemID)
                        ' The handset's stock supplier; a missing stock row or a DBNull SupplierID
                        ' gives 0.
                        Dim iSupplierID As Integer = If(drStock.Length > 0 AndAlso Not IsDBNull(drStock(0)("SupplierID")), CInt(drStock(0)("SupplierID")), 0)
                        Dim drDefinition() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
                        ' True only for connection type 1 whose definition row exists and is not
                        ' prepay; a missing row or a DBNull bPrePay counts as not prepay only if
                        ' the row exists, otherwise the result is False.
                        Dim bSendExistingCustomer As Boolean = iConnectionTypeID = 1 AndAlso drDefinition.Length > 0 AndAlso Not CBool(IIf(IsDBNull(drDefinition(0)("bPrePay")), False, drDefinition(0)("bPrePay")))
                        Dim tbl As DataTable = Common.oWS.HandsetTariffPriceCommissionCashBackListRetail(cSession.LogedInSiteID, pHandset.pProductID, oProduct.pProductID, iServiceProviderID, iSupplierID, bSendExistingCustomer, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                        If tbl.Rows.Count > 0 Then
                            With tbl.Rows(0)
                                ' Falls back from the handset-tariff commission to the country
                                ' commission, then the category commission, then 0. For example, a
                                ' DBNull HandsetTariffCommission and a TariffCountryCommission of
                                ' 12.50 give 12.50.
                                dCommission = IIf(IsDBNull(.Item("HandsetTariffCommission")), IIf(IsDBNull(.Item("TariffCountryCommission")), IIf(IsDBNull(.Item("TariffCategoryCommission")), 0, .Item("TariffCategoryCommission")), .Item("TariffCountryCommission")), .Item("HandsetTariffCommission"))
                                ' The non-staff commission is taken from the same level whose
                                ' commission column is set; at category level, a DBNull in either
                                ' category column gives 0.
                                NonSaleStaffCommission = IIf(IsDBNull(.Item("HandsetTariffCommission")), IIf(IsDBNull(.Item("TariffCountryCommission")), IIf(IsDBNull(.Item("TariffCategoryCommission")) OrElse IsDBNull(.Item("TariffCategoryNonStaffCommission")), 0, .Item("TariffCategoryNonStaffCommission")), .Item("TariffCountryNonStaffCommission")), .Item("HandsetTariffNonStaffCommission"))
                                ' The GP commissions fall back only from handset-tariff to
                                ' country, then to 0.
                                dCommissionForGP = IIf(IsDBNull(.Item("HandsetTariffCommissionForGP")), IIf(IsDBNull(.Item("TariffCountryCommissionForGP")), 0, .Item("TariffCountryCommissionForGP")), .Item("HandsetTariffCommissionForGP"))
                                dNonsaleStaffCommissionForGP = IIf(IsDBNull(.Item("HandsetTariffNonSaleStaffCommissionForGP")), IIf(IsDBNull(.Item("TariffCountryNonSaleStaffCommissionForGP")), 0, .Item("TariffCountryNonSaleStaffCommissionForGP")), .Item("HandsetTariffNonSaleStaffCommissionForGP"))
                                ' Deal items keep the cashback they came with; otherwise a DBNull
                                ' matrix cashback becomes -1.
                                If Not bDealItem Then dCashBack = IIf(IsDBNull(.Item("HandsetTariffCashBack")), -1, .Item("HandsetTariffCashBack"))
                                ' The tariff is added again with the matrix commissions, a price
                                ' of 0 and the deal flag off, and it replaces the Tag.
                                oProduct = AddProduct(oProduct.pProductID, iServiceProviderID, dCommission, 0, dCashBack, False, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP)
                                cmbTariffSearch.Tag = oProduct
                                ' This price is meant for the handset, not the tariff; deal items
                                ' keep the price they were passed.
                                If Not bDealItem Then dPrice = IIf(IsDBNull(.Item("HandsetTariffPrice")), -1, .Item("HandsetTariffPrice"))
                            End With
                            If pProduct.pTrackableItemID = 0 Then
                                ' A matrix price of -1 (DBNull) keeps the handset's own price. For
                                ' example, a HandsetTariffPrice of 99 re-adds the handset at 99,
                                ' and its other commissions are carried over.
                                pHandset = AddTrackableItem(pHandset.pTrackableItemID, iServiceProviderID, pHandset.pCommission, IIf(dPrice = -1, pHandset.pPrice, dPrice), pHandset.pCashBack, pHandset.pNonSaleStaffCommission, pHandset.pCommissionForGP, pHandset.pNonSaleStaffCommissionForGP, pHandset.pCustomerHandsetSubsidyRuleID, pHandset.pSubsidyMargin)
                                cmbPhoneSearch.Tag = pHandset
                            End If
                        End If
                    End If

                    ' GP and deal value are recalculated after each tariff or option, whether or
                    ' not it was priced again.
                    CalculateGP()
                    CalculateDealValue()
                End If

                ' With no handset chosen yet, the handset list is narrowed to what the connection
                ' definitions allow.
                If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 AndAlso cmbPhoneSearch.Tag Is Nothing Then
                    FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
                End If
            Next

            ' Reached only when every ID was handled; an empty array skips it. A definition still
            ' 0 is asked for once more with service provider 0 before the service items are
            ' listed.
            If iProductIDs.Length > 0 Then
                If iConnectionDefinitionID = 0 Then
                    iConnectionDefinitionID = ShowServiceProviderScreen(iProductIDs(0), 0)
                End If
                ListServiceItem(iConnectionDefinitionID)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Adds these stock items (a handset or a SIM) to the connection. A handset chosen after the
    ''' tariff is priced for it (HandsetTariffPriceCommissionCashBackListRetail); a SIM fills the
    ''' phone number boxes from its number column.
    ''' </summary>
    Public WriteOnly Property TrackableItemIDs(Optional ByVal dCommission As Decimal = 0, Optional ByVal dPrice As Decimal = -1, _
                                    Optional ByVal dCashBack As Decimal = -1, Optional ByVal bDealItem As Boolean = False, _
                                    Optional ByVal dCost As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, _
                                    Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, _
                                    Optional ByVal dActualCost As Decimal = -1, Optional ByVal pProduct As Product = Nothing) As Integer()
        Set(ByVal value As Integer())
            ' Stored before the Nothing test, so Nothing clears the list and adds nothing.
            iTrackableItemIDs = value
            If iTrackableItemIDs Is Nothing Then Exit Property

            For Each iTrackableItemID As Integer In iTrackableItemIDs
                Dim _Product As Product
                ' Same rule as for tariffs: a passed Product with a trackable item ID is used as
                ' it is, otherwise AddTrackableItem builds one with only the commission and price.
                If pProduct.pTrackableItemID > 0 Then
                    _Product = pProduct
                Else
                    _Product = AddTrackableItem(iTrackableItemID, iServiceProviderID, dCommission, dPrice)
                End If

                ' The supplier check uses provider 0 and is skipped while a saved connection
                ' loads.
                If Not bIsLoadingConnection AndAlso Not IsHasProductSupplier(_Product.pProductID, 0) Then
                    MsgBox(GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), vbInformation, "calritro connect")
                    Exit Property
                End If

                If _Product.pProductTypeID = cCONST.ProductType.Handset Then
                    If bIsEditConnection Then
                        ' When editing, the saved cost and actual cost replace what
                        ' AddTrackableItem gave.
                        _Product.pCost = dCost
                        _Product.pActualCost = dActualCost
                    End If
                    cmbPhoneSearch.Tag = _Product
                    Dim strColumn As String = GetTrackableColmunName(cProductTrackableItem.IMEI, _Product.pProductClassID)
                    ' The " (IMEI: n)" suffix is added only when the product class has an IMEI
                    ' column and the product carries formatted numbers; otherwise the plain name
                    ' is used.
                    strHandsetName = _Product.pName & If(strColumn <> "" AndAlso _Product.pTrackableFormatNumber IsNot Nothing, " (IMEI: " & _Product.pTrackableFormatNumber(strColumn).ToString & ")", "")

                    ' A handset chosen after the tariff prices the pair through the same matrix
                    ' lookup the tariff setter uses, with the same new, non-prepay rule for the
                    ' retail commission flag.
                    If Not bIsLoadingConnection AndAlso cmbTariffSearch.Tag IsNot Nothing Then
                        Dim drStock() As DataRow = dtTrackableItem.Select("TrackableItemID=" & _Product.pTrackableItemID)
                        Dim iSupplierID As Integer = If(drStock.Length > 0 AndAlso Not IsDBNull(drStock(0)("SupplierID")), CInt(drStock(0)("SupplierID")), 0)
                        Dim drDefinition() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
                        Dim isForceApplyRetailCom As Boolean = iConnectionTypeID = 1 AndAlso drDefinition.Length > 0 AndAlso Not CBool(IIf(IsDBNull(drDefinition(0)("bPrePay")), False, drDefinition(0)("bPrePay")))
                        Dim _Tariff As Product = CType(cmbTariffSearch.Tag, Product)
                        Dim tbl As DataTable = Common.oWS.HandsetTariffPriceCommissionCashBackListRetail(cSession.LogedInSiteID, _Product.pProductID, _Tariff.pProductID, iServiceProviderID, iSupplierID, isForceApplyRetailCom, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                        If tbl.Rows.Count > 0 Then
                            With tbl.Rows(0)
                                ' Deal items keep the price they were passed; otherwise a DBNull
                                ' matrix price becomes -1, which leaves the handset's price
                                ' unchanged on the next line.
                                If Not bDealItem Then dPrice = CDec(IIf(IsDBNull(.Item("HandsetTariffPrice")), -1, .Item("HandsetTariffPrice")))
                                If dPrice <> -1 Then _Product.pPrice = dPrice
                                cmbPhoneSearch.Tag = _Product
                                ' Same fallback chains as in ProductIDs: handset-tariff, then
                                ' country, then category for the commissions, and two levels for
                                ' GP.
                                dCommission = IIf(IsDBNull(.Item("HandsetTariffCommission")), IIf(IsDBNull(.Item("TariffCountryCommission")), IIf(IsDBNull(.Item("TariffCategoryCommission")), 0, .Item("TariffCategoryCommission")), .Item("TariffCountryCommission")), .Item("HandsetTariffCommission"))
                                NonSaleStaffCommission = IIf(IsDBNull(.Item("HandsetTariffCommission")), IIf(IsDBNull(.Item("TariffCountryCommission")), IIf(IsDBNull(.Item("TariffCategoryCommission")) OrElse IsDBNull(.Item("TariffCategoryNonStaffCommission")), 0, .Item("TariffCategoryNonStaffCommission")), .Item("TariffCountryNonStaffCommission")), .Item("HandsetTariffNonStaffCommission"))
                                dCommissionForGP = IIf(IsDBNull(.Item("HandsetTariffCommissionForGP")), IIf(IsDBNull(.Item("TariffCountryCommissionForGP")), 0, .Item("TariffCountryCommissionForGP")), .Item("HandsetTariffCommissionForGP"))
                                dNonsaleStaffCommissionForGP = IIf(IsDBNull(.Item("HandsetTariffCommissionForGP")), IIf(IsDBNull(.Item("TariffCountryCommissionForGP")), 0, .Item("TariffCountryNonSaleStaffCommissionForGP")), .Item("HandsetTariffNonSaleStaffCommissionForGP"))
                                If Not bDealItem Then dCashBack = CDec(IIf(IsDBNull(.Item("HandsetTariffCashBack")), -1, .Item("HandsetTariffCashBack")))
                            End With
                            ' The tariff is added again with a price of 0 and the new commissions;
                            ' unlike ProductIDs, the caller's deal flag is passed through.
                            cmbTariffSearch.Tag = AddProduct(_Tariff.pProductID, iServiceProviderID, dCommission, 0, dCashBack, bDealItem, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP)
                        End If
                    End If
                    CalculateGP()
                    CalculateDealValue()

                ElseIf _Product.pProductTypeID = cCONST.ProductType.SimCard Then
                    ' A SIM's cost is replaced only when editing; the SIM Product is kept in
                    ' txtSelectedSIM's Tag.
                    If bIsEditConnection Then _Product.pCost = dCost
                    txtSelectedSIM.Tag = _Product
                    strSimCardComponent = _Product.pName
                    Dim strSerialColumnName As String = GetTrackableColmunName(cProductTrackableItem.SERIALNO, _Product.pProductClassID)
                    ' Trackable format 3 is the phone number column; format 2 (SERIALNO) gives the
                    ' serial.
                    Dim strPhoneNoColumnName As String = GetTrackableColmunName(3, _Product.pProductClassID)
                    If strSerialColumnName <> "" Then strSerialNo = _Product.pTrackableFormatNumber(strSerialColumnName).ToString
                    If strPhoneNoColumnName <> "" Then
                        txtPhoneNo.Text = _Product.pTrackableFormatNumber(strPhoneNoColumnName).ToString
                        ' Both phone number boxes get the SIM's number, so the repeat box already
                        ' matches.
                        txtRePhoneNo.Text = txtPhoneNo.Text
                    End If
                    CalculateGP()
                    CalculateDealValue()
                End If

                ' With no tariff chosen yet, the tariff list is narrowed to what the connection
                ' definitions allow.
                If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 AndAlso cmbTariffSearch.Tag Is Nothing Then
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                End If
            Next

            ' Runs once after every item has been added, is skipped when editing, and is not
            ' reached after any Exit Property above.
            If Not bIsEditConnection Then SetAutomateStyle()
        End Set
    End Property

    ''' <summary>
    ''' The stock items of a layaway sale's connection being edited: the same as TrackableItemIDs
    ''' (the items are the sale's own, so no supplier is asked again while the connection loads).
    ''' </summary>
    Public WriteOnly Property TrackableItemIDsLayway(Optional ByVal dCommission As Decimal = 0, Optional ByVal dPrice As Decimal = -1, _
                                    Optional ByVal dCashBack As Decimal = -1, Optional ByVal bDealItem As Boolean = False, _
                                    Optional ByVal dCost As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, _
                                    Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, _
                                    Optional ByVal dActualCost As Decimal = -1, Optional ByVal pProduct As Product = Nothing) As Integer()
        Set(ByVal value As Integer())
            ' Passes every argument unchanged to TrackableItemIDs.
            Me.TrackableItemIDs(dCommission, dPrice, dCashBack, bDealItem, dCost, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP, dActualCost, pProduct) = value
        End Set
    End Property

#End Region

End Class
