' Binds a sale-connection wizard form to the caller's connection, component, proof, customer,
' credit-check and insurance DataTables, and to product and connection-definition tables from the
' shared session cache. Assigning trackable item IDs turns each scanned item into a handset or SIM
' product. A handset is repriced through a web-service price and commission lookup against the
' tariff already held in the tariff combo's Tag, then gross profit is recalculated and the tariff
' list refiltered. The flags bIsLoadingConnection and bIsEditConnection decide whether supplier
' checks, repricing and cost overrides run, so they must be set before the IDs are assigned.
' Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View
Imports salestartpoint.tPointLoyaltyClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports callarel.frmSaleConnectionWizard
Imports Calritro.View.Commission
Imports Salestar.Reports
Imports Salestar.Common
Imports Salestar.BusinessObject
Imports salestartpoint.MVNODealerServiceWS
Imports System.IO.File
Imports Salestar.Model
Imports salestartpoint.MVNODealerServiceWSOrange
Imports Salestar.Business.Interface
Imports salestartpoint.SpritecomService
Imports Salestar.Business
Imports Calritro.View.Customer
Imports Microsoft.Office.Interop
Imports callarel.DataCollectionECOM
Imports Calritro.View.UserControls
Imports salestartpoint.CallCheckerOrangeWebService
Imports Calritro.View.Utility
Imports System.IO.Stream
Imports salestartpoint.VodafoneService

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase


    Private dUpgradePremiumForSale As Decimal = 0
    Private dFOCAmountForConnectionTable As Decimal = 0
    Private dFOCAmountBeforeDeductMargin As Decimal = 0
    Private iProofID As Integer = 0

    ''' <summary>
    ''' Five DataTables come before SaleOrderID, and insurance is the last optional argument.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, _
                ByRef dtProofCustomerTable As DataTable, ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, _
                   Optional ByVal dtInsuranceTable As DataTable = Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'get Product, Product bar code, Tracking item, Tracking class, Connection definition, Connection product class, Product class to use
        'Each use reference to these tables, do not create copy of these table
        dtProduct = Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = Calritro.View.Common.cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = Calritro.View.Common.cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = Calritro.View.Common.cSession.dsCache.Tables("tblProductClass")

        ' DataTable is a reference type, so rows the wizard adds or changes appear directly in the
        ' caller's tables.
        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtProof = dtProofTable
        dtProofConnection = dtProofConnectionTable
        dtProofCustomer = dtProofCustomerTable
        dtCreditCheck = dtCreditCheckTable
        bShowHandsetTariffMatrix = bShowMatrix
        dtInsurance = dtInsuranceTable
        iSaleOrderID = SaleOrderID
        iCustomerID = CustomerID
    End Sub

    ''' <summary>
    ''' Same work as the first overload, but insurance is the required third table. Passing six
    ''' tables before SaleOrderID selects this overload; passing five selects the first one.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, _
             ByRef dtProofCustomerTable As DataTable, ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'get Product, Product bar code, Tracking item, Tracking class, Connection definition, Connection product class, Product class to use
        'Each use reference to these tables, do not create copy of these table
        dtProduct = Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = Calritro.View.Common.cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = Calritro.View.Common.cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = Calritro.View.Common.cSession.dsCache.Tables("tblProductClass")

        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtProof = dtProofTable
        dtProofConnection = dtProofConnectionTable
        dtProofCustomer = dtProofCustomerTable
        dtCreditCheck = dtCreditCheckTable
        dtInsurance = dtInsuranceTable
        bShowHandsetTariffMatrix = bShowMatrix
        iSaleOrderID = SaleOrderID
        iCustomerID = CustomerID
    End Sub



    ''' <summary>
    ''' This is the only overload that stores a salesman name and the new-connection flag, which is
    ''' True unless the caller passes False.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, ByVal dtConnectionComponentTable As DataTable, ByVal dtInsuranceTable As DataTable, ByRef dtProofTable As DataTable, ByRef dtProofConnectionTable As DataTable, _
           ByRef dtProofCustomerTable As DataTable, ByVal SaleOrderID As Integer, ByVal CustomerID As Integer, ByVal sSalesmanName As String, Optional ByVal bShowMatrix As Boolean = False, Optional ByRef dtCreditCheckTable As DataTable = Nothing, _
           Optional ByVal NewConnection As Boolean = True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        '    get Product, Product bar code, Tracking item, Tracking class, Connection definition, Connection product class, Product class to use
        '    Each use reference to these tables, do not create copy of these table
        dtProduct = Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = Calritro.View.Common.cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = Calritro.View.Common.cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = Calritro.View.Common.cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = Calritro.View.Common.cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = Calritro.View.Common.cSession.dsCache.Tables("tblProductClass")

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

    End Sub
    ''' <summary>
    ''' This overload sets only the network and connection type. It does not assign the session
    ''' cache tables or any connection tables.
    ''' </summary>
    Public Sub New(ByVal iNetworkID As Integer, ByVal iConnectionTypeID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        NetworkID = iNetworkID
        ConnectionType = iConnectionTypeID

        ' Maps the numeric type to the enum: 1 gives NEW_, 2 PREPAY, 3 UPGRADE and 4 MIGRATE. Any
        ' other value, such as 0 or 5, falls through to ALL.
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

    ''' <summary>
    ''' Each assignment adds every listed trackable item as a product. The optional arguments seed
    ''' commission, price, cash back and costs, and -1 acts as the "not supplied" value.
    ''' </summary>
    Public WriteOnly Property TrackableItemIDs(Optional ByVal dCommission As Decimal = 0, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, _
                                               Optional ByVal bDealItem As Boolean = False, Optional ByVal dCost As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, _
                                               Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, Optional ByVal dActualCost As Decimal = -1) As Integer()
        Set(ByVal value As Integer())
            ' The array is stored before the loop, so it keeps every ID even when the loop stops
            ' early on a missing supplier.
            iTrackableItemIDs = value
            Dim drPrice As DataRow
            Dim dtPrice As DataTable
            Dim oProduct As Product
            Dim iTrackableItemID As Integer
            Dim strColumnName As String
            Dim bNewConnection As Boolean
            Dim bPrePay As Boolean
            Dim iSupplierID As Integer
            Dim strPhoneColumn As String
            Dim strSerialColumn As String

            For Each iTrackableItemID In iTrackableItemIDs
                ' The first add uses the caller's commission and price. A handset may be added a
                ' second time below with looked-up values.
                oProduct = AddTrackableItem(iTrackableItemID, iServiceProviderID, dCommission, dPrice, -1, -1, -1, -1, -1, -1)

                ' The supplier check is skipped while a saved connection loads. Exit Property
                ' leaves the remaining IDs unadded and skips SetAutomateStyle.
                If Not bIsLoadingConnection Then
                    If Not IsHasProductSupplier(oProduct.pProductID, 0) Then
                        mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), MsgBoxStyle.Information, "salestar connect")
                        Exit Property
                    End If
                End If

                ' Type 1 is handled as the handset: it fills the device box and IMEI display. Type
                ' 5 below is the SIM, and other types only reach the tariff refilter.
                If oProduct.pProductTypeID = 1 Then
                    ' In edit mode the caller's costs overwrite the product's costs. If the caller
                    ' omitted them, the value becomes -1.
                    If bIsEditConnection Then
                        oProduct.pCost = dCost
                        oProduct.pActualCost = dActualCost
                    End If
                    txtSelectedDevice.Tag = oProduct
                    strColumnName = GetTrackableColmunName(1, oProduct.pProductClassID)
                    ' For example, the name "Phone A" with formatted number 123 gives "Phone A
                    ' (IMEI: 123)".
                    strHandsetName = oProduct.pName & " (IMEI: " & oProduct.pTrackableFormatNumber(strColumnName) & ")"

                    If Not bIsLoadingConnection Then
                        ' Repricing needs a tariff product already in the combo's Tag. Without
                        ' one, the handset keeps the caller's commission and price.
                        If Not cmbTariffSearch.Tag Is Nothing Then
                            ' Select(...)(0) raises an exception when no trackable item row
                            ' matches the ID.
                            iSupplierID = CInt(dtTrackableItem.Select("TrackableItemID=" & oProduct.pTrackableItemID)(0)("SupplierID"))
                            bNewConnection = False
                            bPrePay = CBool(dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)("bPrePay"))
                            ' Only connection type 1 on a non-prepay definition counts as new. A
                            ' prepay definition or any other type sends False to the lookup.
                            If iConnectionTypeID = 1 AndAlso Not bPrePay Then
                                bNewConnection = True
                            End If

                            dtPrice = Calritro.View.Common.Common.oWS.HandsetTariffPriceCommissionCashBackListRetail(Calritro.View.Common.cSession.LogedInSiteID, oProduct.pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, iServiceProviderID, iSupplierID, bNewConnection, Calritro.View.Common.cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")

                            ' With no price row, neither product is replaced, and the caller's
                            ' values stand.
                            If dtPrice.Rows.Count > 0 Then
                                drPrice = dtPrice.Rows(0)
                                If bDealItem Then
                                    ' A deal item keeps the price the caller passed; otherwise the
                                    ' looked-up price is used.
                                    dPrice = dPrice
                                Else
                                    ' A null handset-tariff price becomes -1, the same marker used
                                    ' for an absent argument.
                                    dPrice = CDec(IIf(IsDBNull(dtPrice.Rows(0)("HandsetTariffPrice")), -1, dtPrice.Rows(0)("HandsetTariffPrice")))
                                End If
                                ' Handset commission takes the country value, then the category
                                ' value, then 0. A row with null country and category 15 yields
                                ' 15.
                                dCommission = CDec(IIf(IsDBNull(drPrice("HandsetCountryCommission")), IIf(IsDBNull(drPrice("HandsetCategoryCommission")), 0, drPrice("HandsetCategoryCommission")), drPrice("HandsetCountryCommission")))

                                ' Re-adding the same item with the looked-up commission and price
                                ' replaces the product first stored in the device Tag.
                                oProduct = AddTrackableItem(iTrackableItemID, iServiceProviderID, dCommission, dPrice, -1, -1, -1, -1, -1, -1)
                                txtSelectedDevice.Tag = oProduct

                                ' Tariff commission falls back from handset-tariff to country to
                                ' category to 0. Null, 12.50, 8 yields 12.50.
                                dCommission = CDec(IIf(IsDBNull(drPrice("HandsetTariffCommission")), IIf(IsDBNull(drPrice("TariffCountryCommission")), IIf(IsDBNull(drPrice("TariffCategoryCommission")), 0, drPrice("TariffCategoryCommission")), drPrice("TariffCountryCommission")), drPrice("HandsetTariffCommission")))
                                ' The non-staff commission falls back the same way by its own columns.
                                NonSaleStaffCommission = CDec(IIf(IsDBNull(drPrice("HandsetTariffNonStaffCommission")), IIf(IsDBNull(drPrice("TariffCountryNonStaffCommission")), IIf(IsDBNull(drPrice("TariffCategoryNonStaffCommission")), 0, drPrice("TariffCategoryNonStaffCommission")), drPrice("TariffCountryNonStaffCommission")), drPrice("HandsetTariffNonStaffCommission")))
                                ' GP commission has only two levels: handset-tariff, then country,
                                ' then 0.
                                dCommissionForGP = CDec(IIf(IsDBNull(drPrice("HandsetTariffCommissionForGP")), IIf(IsDBNull(drPrice("TariffCountryCommissionForGP")), 0, drPrice("TariffCountryCommissionForGP")), drPrice("HandsetTariffCommissionForGP")))
                                dNonsaleStaffCommissionForGP = CDec(IIf(IsDBNull(drPrice("HandsetTariffCommissionForGP")), IIf(IsDBNull(drPrice("TariffCountryCommissionForGP")), 0, drPrice("TariffCountryNonSaleStaffCommissionForGP")), drPrice("HandsetTariffNonSaleStaffCommissionForGP")))

                                If bDealItem Then
                                    dCashBack = dCashBack
                                Else
                                    ' A null cash back becomes -1, unless the item belongs to a
                                    ' deal.
                                    dCashBack = CDec(IIf(IsDBNull(drPrice("HandsetTariffCashBack")), -1, drPrice("HandsetTariffCashBack")))
                                End If

                                ' The tariff is re-added at price 0 with the new commissions and
                                ' cash back, and it replaces the combo's Tag for later lookups.
                                oProduct = AddProduct(CType(cmbTariffSearch.Tag, Product).pProductID, iServiceProviderID, dCommission, 0, dCashBack, bDealItem, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP, -1, -1, -1, -1, -1)
                                cmbTariffSearch.Tag = oProduct
                            End If
                        End If
                    End If
                    ' Runs after the handset and tariff products are settled, so GP uses the
                    ' repriced values.
                    CalculateGP()
                ElseIf oProduct.pProductTypeID = 5 Then
                    ' Only cost is overridden for a SIM; actual cost is not.
                    If bIsEditConnection Then oProduct.pCost = dCost
                    txtSelectedSIM.Tag = oProduct
                    strSimCardComponent = oProduct.pName
                    strSerialColumn = GetTrackableColmunName(2, oProduct.pProductClassID)
                    strPhoneColumn = GetTrackableColmunName(3, oProduct.pProductClassID)
                    ' Column kinds 2 and 3 select the serial and phone columns for the SIM's
                    ' product class. A blank serial column leaves strSerialNo unchanged.
                    If Not strSerialColumn = "" Then strSerialNo = oProduct.pTrackableFormatNumber(strSerialColumn).ToString
                    ' Under Option Compare Text, any non-empty column name sorts after "", so this
                    ' test matches the one on the serial line.
                    If strPhoneColumn > "" Then
                        ' The same number goes into both boxes, so the re-entry field already
                        ' agrees with the phone number.
                        txtPhoneNo.Text = oProduct.pTrackableFormatNumber(strPhoneColumn).ToString
                        txtRePhoneNo.Text = oProduct.pTrackableFormatNumber(strPhoneColumn).ToString
                    End If
                    CalculateGP()
                End If

                ' The tariff list is refiltered after every item, so it reflects each handset or
                ' SIM as it is added.
                If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                    FilterTariffsByConnectionDefintions(RemoveTariffRestriction(dtProduct))
                End If
            Next

            ' Skipped in edit mode and after an early Exit Property.
            If Not bIsEditConnection Then SetAutomateStyle()
        End Set
    End Property

    Public Property NetworkID() As Integer
        Get
            Return iNetworkID
        End Get

        Set(value As Integer)
            iNetworkID = value
        End Set
    End Property
    ''' <summary>
    ''' Only the network-and-type constructor maps this value to tConnectionType. Setting it later
    ''' leaves tConnectionType unchanged.
    ''' </summary>
    Public Property ConnectionType() As Integer
        Get
            Return iConnectionType
        End Get

        Set(value As Integer)
            iConnectionType = value
        End Set
    End Property
    ''' <summary>
    ''' The scan properties read and write the text boxes directly, with no parsing.
    ''' </summary>
    Public Property ScanSerialNo() As String
        Get
            Return txtScanSerial.Text
        End Get
        Set(ByVal value As String)
            txtScanSerial.Text = value
        End Set
    End Property

    Public Property ScanProductCode() As String
        Get
            Return txtSacnProductCode.Text
        End Get
        Set(ByVal value As String)
            txtSacnProductCode.Text = value
        End Set
    End Property

    Public Property SelectedTariffID() As Integer
        Get
            ' This requires a selected item. With no SelectedValue, the ToString call raises, and
            ' a non-numeric value makes Convert.ToInt32 throw.
            Return Convert.ToInt32(cmbTariffSearch.SelectedValue.ToString)
        End Get
        Set(ByVal value As Integer)
            ' Setting SelectedValue selects the combo item whose value matches. It depends on the
            ' combo's ValueMember being bound.
            cmbTariffSearch.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedTariff() As String
        Get
            ' Returns the displayed text, which can differ from the item chosen by
            ' SelectedTariffID.
            Return cmbTariffSearch.Text
        End Get

    End Property

    Public Property SelectedDeviceID() As Integer
        Get
            ' Has the same selection requirement as SelectedTariffID.
            Return Convert.ToInt32(cmbPhoneSearch.SelectedValue.ToString)
        End Get
        Set(ByVal value As Integer)
            cmbPhoneSearch.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedDevice() As String
        Get
            Return cmbPhoneSearch.Text
        End Get

    End Property

    Public Property AddInsurance() As Boolean
        Get
            Return chkAddInsuarance.Checked
        End Get
        Set(ByVal value As Boolean)
            chkAddInsuarance.Checked = value
        End Set
    End Property

    Public Property SelectedSIMID() As Integer
        Get
            ' Has the same selection requirement as SelectedTariffID.
            Return Convert.ToInt32(cmbSIM.SelectedValue.ToString)
        End Get
        Set(ByVal value As Integer)
            cmbSIM.SelectedValue = value
        End Set
    End Property

    Public ReadOnly Property SelectedSIM() As String
        Get
            Return cmbSIM.Text
        End Get

    End Property

    Public Property SelectedDeviceInformation() As String
        Get
            ' Backed by strIMEI. The TrackableItemIDs setter writes strHandsetName and never
            ' assigns strIMEI.
            Return strIMEI
        End Get

        Set(ByVal value As String)
            strIMEI = value
        End Set
    End Property

    Public Property SelectedSIMInformation() As String
        Get
            ' Backed by strSerialNo, which the SIM branch of TrackableItemIDs fills from the SIM's
            ' serial column.
            Return strSerialNo
        End Get

        Set(ByVal value As String)
            strSerialNo = value
        End Set
    End Property

    Public Property PhoneNumber() As String
        Get
            Return txtPhoneNo.Text
        End Get

        Set(ByVal value As String)
            ' Sets only txtPhoneNo. The re-entry box keeps its old text, unlike the SIM branch,
            ' which fills both.
            txtPhoneNo.Text = value
        End Set
    End Property

End Class
