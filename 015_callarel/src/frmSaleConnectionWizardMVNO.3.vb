' Sets up the MVNO sale-connection wizard form from tables the caller owns plus lookup tables
' already held in the session cache. `Option Compare Text` makes string comparisons in this file
' case-insensitive. Each of the three constructors calls InitializeComponent and LoadAdressData
' first. Each then points the lookup fields at cSession.dsCache and stores the caller's
' connection, component, proof, insurance and credit-check tables, so rows the wizard edits land
' in the caller's tables. The constructors then differ: the first maps a numeric connection type,
' the second pre-fills the wizard from a deal, and the third pre-fills it with tariff and handset
' commissions.
Option Compare Text

Imports System.Drawing
Imports System.Data.SqlClient
Imports calritro.cardtransaction
Imports System.Data
Imports GuiFreaks.NavigationBar
Imports Calritro.PDFGenarator
Imports BelraTix
Imports System.ComponentModel
Imports System.Math
Imports Calritro.View.Common
Imports Calritro.DataAccess.BusinessLogic

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "Variable Declaration"

#Region "Variable Declaration - Integer"


    'Held a local boolean value for 'll be mobile phone no email mandetory'

#End Region
#Region "Variable Declaration - Decimals"
#If False Then ' repeat of a member built from its fuller copy in another piece
    Private dUpgradePremiumForSale As Decimal = 0
#End If
#If False Then ' repeat of a member built from its fuller copy in another piece
    Private dFOCAmountForConnectionTable As Decimal = 0
#End If
#If False Then ' repeat of a member built from its fuller copy in another piece
    Private dFOCAmountBeforeDeductMargin As Decimal = 0
#End If
#End Region
#Region "Variable Declaration - boolean"


#End Region
#Region "Variable Declaration - Boolean"

#If False Then ' repeat of a member built from its fuller copy in another piece
    Private sizeThumbnail = New System.Drawing.Size(50, 50)
#End If
#If False Then ' repeat of a member built from its fuller copy in another piece
    Private noFile As New System.Drawing.Bitmap(WinResourceFile.delete2)
#End If
#End Region

#End Region

    ' New Connection wizard keeps telling me that this is not a Network Sale every time I click Next 
    ' After adding a TMobile Handset

    'Tmobile

#If False Then ' repeat of a member built from its fuller copy in another piece
    Public tConnectionType As mCommon.ConnectionTypes = mCommon.ConnectionTypes.ALL
#End If

#Region "Component Info"

#End Region

#If False Then ' repeat of a member built from its fuller copy in another piece
    Private simPrice As Decimal = 0
#End If

    ''' <summary>
    ''' General constructor taking network, connection type and service provider ids. Only this
    ''' overload sets NetworkID, ServiceProviderID, tConnectionType and drSaleCustomer; the other
    ''' two leave them as they were. DataTable is a reference type, so the fields store the caller's
    ''' table objects rather than copies.
    ''' </summary>
    Public Sub New(ByVal iNetworkID As Integer, ByVal iConnectionTypeID As Integer, _
                  ByRef dtConnectionTable As DataTable, _
                  ByVal dtConnectionComponentTable As DataTable, _
                  ByVal dtInsuranceTable As DataTable, _
                  ByRef dtProofTable As DataTable, _
                  ByRef dtProofConnectionTable As DataTable, _
                  ByRef dtProofCustomerTable As DataTable, _
                  ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, _
                  ByVal sSalesmanName As String, ByVal iServiceProviderID As Integer, Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, Optional ByVal NewConnection As Boolean = True, Optional ByVal drCustomer As DataRow = Nothing)


        Call InitializeComponent()
        LoadAdressData()
        'Start - Avoiding sql data transaction errors due to connection pool overflow
        Me.NetworkID = iNetworkID
        Me.ConnectionType = iConnectionTypeID
        Me.ServiceProviderID = iServiceProviderID

        ' Lookup tables come from the in-memory session cache by name instead of a new query. If a
        ' name is missing from dsCache, Tables(name) returns Nothing and the field stays Nothing.
        dtProduct = cSession.dsCache.Tables("tblProduct")

        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
        'End - Avoiding sql data transaction errors due to connection pool overflow

        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtProof = dtProofTable
        dtProofConnection = dtProofConnectionTable
        dtProofCustomer = dtProofCustomerTable
        dtInsurance = dtInsuranceTable
        bShowHandsetTariffMatrix = bShowMatrix
        sSalesman = sSalesmanName
        dtCreditCheck = dtCreditCheckTable
        iSaleOrderID = SaleOrderID
        iCustomerID = CustomerID
        bIsNewConnection = NewConnection
        drSaleCustomer = drCustomer

        ' Reads back the ConnectionType assigned above, so this mapping must come after that
        ' assignment. For example, 3 gives UPGRADE and 4 gives MIGRATE, while 0, 5 or any other
        ' unlisted value falls through to ALL.
        If ConnectionType = 1 Then
            tConnectionType = mCommon.ConnectionTypes.NEW_
        ElseIf ConnectionType = 2 Then
            tConnectionType = mCommon.ConnectionTypes.PREPAY
        ElseIf ConnectionType = 3 Then
            tConnectionType = mCommon.ConnectionTypes.UPGRADE
        ElseIf ConnectionType = 4 Then
            tConnectionType = mCommon.ConnectionTypes.MIGRATE
        Else
            tConnectionType = mCommon.ConnectionTypes.ALL
        End If

    End Sub

#Region "Overload New (dealItems)"

    ''' <summary>
    ''' Deal constructor: pre-loads the wizard with a connection definition, tariff products,
    ''' handset items, a SIM and the deal's other connection items. It sets no network, service
    ''' provider or connection type.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, _
                 ByVal dtConnectionComponentTable As DataTable, _
                 ByVal dtInsuranceTable As DataTable, _
                 ByRef dtProofTable As DataTable, _
                 ByRef dtProofConnectionTable As DataTable, _
                 ByRef dtProofCustomerTable As DataTable, _
                 ByVal SaleOrderID As Integer, _
                 ByVal CustomerID As Integer, ByVal sSalesmanName As String, _
                 ByVal iConnectionDefinitionID As Integer, _
                 ByVal dTariffPrice As Decimal, _
                 ByVal dTariffCashBack As Decimal, _
                 ByVal iSelectedProductIDs() As Integer, _
                 ByVal dHandsetPrice As Decimal, _
                 ByVal iTrackableItemIDs() As Integer, _
                 ByVal dSIMPrice As Decimal, _
                 ByVal mstrSIMNo As String, _
                 ByVal mdsNonConnectableTrackableItem As DataSet, _
                 ByVal dsDeal As DataSet, _
                 Optional ByVal bShowMatrix As Boolean = False, _
                Optional ByRef dtCreditCheckTable As DataTable = Nothing, Optional ByVal NewConnection As Boolean = True)

        Call InitializeComponent()
        LoadAdressData()
        'Start - Avoiding sql data transaction errors due to connection pool overflow
        dtProduct = cSession.dsCache.Tables("tblProduct")

        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
        'End - Avoiding sql data transaction errors due to connection pool overflow
        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtProof = dtProofTable
        dtProofConnection = dtProofConnectionTable
        dtProofCustomer = dtProofCustomerTable
        dtInsurance = dtInsuranceTable
        bShowHandsetTariffMatrix = bShowMatrix
        sSalesman = sSalesmanName
        dtCreditCheck = dtCreditCheckTable
        iSaleOrderID = SaleOrderID
        iCustomerID = CustomerID
        bIsNewConnection = NewConnection

        Me.ConnectionDefinitionID = iConnectionDefinitionID
        ' Indexed property assignment: the arguments describe the tariff and the array is the
        ' value. Commission is passed as 0 here, where the payment constructor passes
        ' dTariffCommission, and the boolean argument is True here but False there.
        Me.ProductIDs(0, dTariffPrice, dTariffCashBack, 0, True, -1, -1, -1, -1, Nothing) = iSelectedProductIDs
        ' Handset items are set only when an array was supplied, so a deal without a handset skips
        ' this call entirely.
        If Not iTrackableItemIDs Is Nothing Then
            Me.TrackableItemIDs(0, dHandsetPrice, dTariffCashBack, True, -1, -1, -1, -1, -1, Nothing) = iTrackableItemIDs ' Handset
        End If
        ' The SIM serial is set only when a number was given, with the SIM price as the property
        ' argument.
        If Not mstrSIMNo Is Nothing Then
            Me.SetSIMSerial(dSIMPrice) = mstrSIMNo
        End If

        Dim dtrTariff() As DataRow
        Dim ii As Integer

        Dim iProductID As Integer
        Dim iProductTypeID As Integer

        Dim dTariffCahBack As Decimal

        ' simPrice is kept even when mstrSIMNo is Nothing, so it can hold a price with no serial
        ' recorded.
        simPrice = dSIMPrice

        If Not mdsNonConnectableTrackableItem Is Nothing Then
            Me.SetNonConnectableTrackableItem = mdsNonConnectableTrackableItem
        End If
        ' Keeps only connection items whose product type is not 1, 2 or 3; the concatenation
        ' produces the filter text "bConnectionItem =1 and ...". For example, a row with
        ' bConnectionItem 1 and ProductTypeID 4 is kept, and one with ProductTypeID 2 is dropped.
        ' dsDeal must be non-null and contain tblDealItem for this line to run.
        dtrTariff = dsDeal.Tables("tblDealItem").Select("bConnectionItem =" & 1 & " and ProductTypeID <> 1 and ProductTypeID <> 2 and ProductTypeID<>3")

        For ii = 0 To dtrTariff.Length - 1

            Dim adrReceb As DataRow = dtrTariff(ii)

            iProductID = adrReceb("ProductID")
            iProductTypeID = adrReceb("ProductTypeID")

            dTariffCahBack = -1
            If Not IsDBNull(adrReceb("CashBack")) Then
                dTariffCahBack = adrReceb("CashBack")
            End If

            ' Each remaining deal item is shown in the order Select returns it. ProductID is
            ' passed both first and last, Price and DealItemID are read straight from the row, and
            ' the fourth argument is fixed at -1.
            Me.DisplayConnectionComponentData(iProductID, adrReceb("Price"), adrReceb("DealItemID"), -1, adrReceb("ProductID"))

        Next
        ' Set only after every deal item has been displayed; the payment constructor sets the same
        ' flag before any table is assigned.
        bshwTrackableNos = True

    End Sub

#End Region

#Region "Overload New - Payment for TMobile Direct Sales"


    ''' <summary>
    ''' Payment constructor: like the deal constructor, but it carries staff and non-staff tariff
    ''' commission and handset commission. It has no deal set, SIM or non-connectable items.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, _
                 ByVal dtConnectionComponentTable As DataTable, _
                 ByVal dtInsuranceTable As DataTable, _
                 ByRef dtProofTable As DataTable, _
                 ByRef dtProofConnectionTable As DataTable, _
                 ByRef dtProofCustomerTable As DataTable, _
                 ByVal SaleOrderID As Integer, _
                 ByVal CustomerID As Integer, ByVal sSalesmanName As String, _
                 ByVal iConnectionDefinitionID As Integer, _
                 ByVal dTariffCommission As Decimal, _
                 ByVal dTariffPrice As Decimal, _
                 ByVal dTariffCashBack As Decimal, _
                 ByVal dTariffNonStaffCommission As Decimal, _
                 ByVal iSelectedProductIDs() As Integer, _
                 ByVal dHandsetCommission As Decimal, _
                 ByVal dHandsetPrice As Decimal, _
                 ByVal iTrackableItemIDs() As Integer, _
                 Optional ByVal bShowMatrix As Boolean = False, _
                Optional ByRef dtCreditCheckTable As DataTable = Nothing, Optional ByVal NewConnection As Boolean = True)

        Call InitializeComponent()
        LoadAdressData()
        bshwTrackableNos = True
        ' Only this overload sets bFromGrid; the other two leave it unchanged.
        bFromGrid = True
        'Start - Avoiding sql data transaction errors due to connection pool overflow
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
        'End - Avoiding sql data transaction errors due to connection pool overflow
        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtProof = dtProofTable
        dtProofConnection = dtProofConnectionTable
        dtProofCustomer = dtProofCustomerTable
        dtInsurance = dtInsuranceTable
        bShowHandsetTariffMatrix = bShowMatrix
        sSalesman = sSalesmanName
        dtCreditCheck = dtCreditCheckTable
        iSaleOrderID = SaleOrderID
        iCustomerID = CustomerID
        bIsNewConnection = NewConnection

        Me.ConnectionDefinitionID = iConnectionDefinitionID
        ' Here the commission is passed first and the non-staff commission seventh, and the
        ' boolean is False.
        Me.ProductIDs(dTariffCommission, dTariffPrice, dTariffCashBack, 0, False, -1, dTariffNonStaffCommission, -1, -1, Nothing) = iSelectedProductIDs
        ' Assigned without a Nothing check, unlike the deal constructor. Cashback is -1 here where
        ' the deal constructor passes dTariffCashBack for the handset.
        Me.TrackableItemIDs(dHandsetCommission, dHandsetPrice, -1, False, -1, -1, -1, -1, -1, Nothing) = iTrackableItemIDs

    End Sub

#End Region

End Class
