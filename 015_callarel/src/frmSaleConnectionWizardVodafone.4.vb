' Passes tariffs, connection definitions, SIM serials, customers and related rows into the
' Vodafone connection wizard form. With Option Compare Text, string comparisons in this file
' ignore case. The ProductIDs setter does most of the work. For each product it makes sure a
' connection definition is chosen and checks the selected handset against supplier and matrix
' rules. It then adds the tariff, enforces network and credit-check limits, reprices tariff and
' handset from the web service, refilters handsets, and finally lists service items. State passes
' through form fields and the Tags of txtSelectedDevice, txtSelectedSIM and cmbTariffSearch, so
' each call depends on what earlier calls left there.
Option Compare Text

Imports calritro.view
Imports calritro.view.utility
Imports calritro.Stock.Common

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

#Region "Enumeration"

#End Region

#Region "Member Variables"

#End Region

#Region "Public Property"

#Region "Tariff and Options Details"
    ''' <summary>
    ''' Every optional pricing argument the caller leaves out arrives as -1, or 0 for iSPID, and is
    ''' handed to AddProduct unchanged. Each Exit Property stops the loop at once. Products added
    ''' before that point stay added, and the later IDs are never processed.
    ''' </summary>
    Public WriteOnly Property ProductIDs(Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal iSPID As Integer = 0, Optional ByVal bDealItem As Boolean = False, Optional ByVal dCost As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1) As Integer()
        Set(ByVal Value As Integer())
            ' Both values are stored before any check runs, so they are kept even when the setter
            ' exits early.
            mbDealItem = bDealItem
            iProductIDs = Value
            Dim drPrice As DataRow
            Dim dtPrice As DataTable
            Dim oTariff As Product
            Dim oHandset As Product
            Dim drConnections() As DataRow
            Dim iEBusinessProcessID As Integer
            Dim drProducts() As DataRow
            Dim iHandsetOption As Integer
            Dim drCreditChecks() As DataRow
            Dim drCreditConnections() As DataRow
            Dim iNumberOfConnection As Integer
            Dim drCreditCheck() As DataRow
            Dim iCreditCheckCount, iAllowedConnections, iCreditCheckStatusID As Integer
            Dim bIsContract, bPrePay As Boolean
            Dim iSupplierID As Integer

            For Each iProductID As Integer In iProductIDs
                ' Prompting and handset validation are skipped while a saved connection is being
                ' loaded.
                If Not bIsLoadingConnection Then
                    ' A zero definition means none has been chosen yet, so the service provider
                    ' screen is shown. If it still returns 0, the setter stops.
                    If iConnectionDefinitionID = 0 Then
                        ConnectionDefinitionID = ShowServiceProviderScreen(iProductID, iSPID)
                        If iConnectionDefinitionID = 0 Then Exit Property
                        ' Runs only when a definition was just picked, not when one already
                        ' existed.
                        SetReferenceLebels(iConnectionDefinitionID)
                    End If
                    If Not IsHasProductSupplier(iProductID, iServiceProviderID) Then
                        mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_Tariff_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                        Exit Property
                    End If
                    If Not txtSelectedDevice.Tag Is Nothing Then
                        oHandset = CType(txtSelectedDevice.Tag, Product)
                        ' The handset's commission provider is worked out again on every tariff
                        ' before its supplier is checked.
                        oHandset.pCommissionProviderID = GetRestrictedSupplier(oHandset.pProductID, 0, oHandset.pTrackableItemID, 0)
                        If Not IsHasProductSupplier(oHandset.pProductID, oHandset.pCommissionProviderID) Then
                            mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                            ' Resetting the definition to 0 makes the next call show the service
                            ' provider screen again, because of the check above.
                            iConnectionDefinitionID = 0
                            Exit Property
                        End If
                        If Not IsProductSupplierValid(oHandset.pTrackableItemID, iServiceProviderID, oHandset.pProductTypeID) Then
                            mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_SupplierSelected_NotSupply"), MsgBoxStyle.Information, "calritro connect")
                            iConnectionDefinitionID = 0
                            Exit Property
                        End If
                        If Not IsHandsetTariffInMatrix(oHandset.pProductID, iProductID, iNetworkID, iServiceProviderID) Then
                            mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_CombinationNotInMatrix"), MsgBoxStyle.Information, "calritro connect")
                            iConnectionDefinitionID = 0
                            Exit Property
                        End If
                        ' In edit mode the handset takes the caller's dCost, which is -1 if it was
                        ' omitted.
                        If bIsEditConnection Then oHandset.pCost = dCost
                        txtSelectedDevice.Tag = oHandset
                    End If
                End If

                ' The tariff is first added with the values the caller passed. For product types 2
                ' and 3 it may be added again further down with commissions taken from the web
                ' service.
                oTariff = AddProduct(iProductID, iServiceProviderID, dCommission, dPrice, dCashBack, False, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP, -1, -1, -1, -1, -1)

                ' Only product types 2 and 3 go through the connection checks below. Any other
                ' type is just added, and then the handset list is refiltered.
                Select Case oTariff.pProductTypeID
                    Case 2, 3
                        If bIsEditConnection Then oTariff.pCost = dCost

                        ' Runs only when there are existing connections, the tariff has a non-zero
                        ' process, the sale is not manual and the column exists.
                        If dtConnection.Rows.Count > 0 AndAlso oTariff.pEBusinessProcessID <> 0 AndAlso Not bIsManualSale AndAlso dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                            drConnections = dtConnection.Select("TariffEbusinessProcessID <> 0 ")
                            If drConnections.Length > 0 Then
                                ' The first connection with a non-zero process sets the sale's
                                ' process. A tariff with any other process is refused and nothing
                                ' more is added.
                                iEBusinessProcessID = CInt(drConnections(0)("TariffEbusinessProcessID"))
                                If Not iEBusinessProcessID = oTariff.pEBusinessProcessID Then
                                    MessageBox.Show("Cannot include integrated connections of different networks in the same sale order.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Property
                                End If
                            End If
                        End If

                        If Not checkOffers Then
                            drProducts = Calritro.View.Common.cSession.dsCache.Tables("tblProduct").Select("ProductID=" & oTariff.pProductID)
                            If drProducts.Length > 0 Then
                                ' A null HandsetOption becomes -1. A value of 1 combined with a
                                ' selected handset clears the handset and the IMEI, and the enum
                                ' is still set.
                                iHandsetOption = CInt(IIf(IsDBNull(drProducts(0)("HandsetOption")), -1, drProducts(0)("HandsetOption")))
                                If iHandsetOption = 1 AndAlso txtSelectedDevice.Tag IsNot Nothing Then
                                    MessageBox.Show("Sim only tariff cannot have a handset.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    txtSelectedDevice.Tag = Nothing
                                    strIMEI = ""
                                End If
                                EnumHandsetOption = CType(iHandsetOption, HandsetOption)
                            End If
                        End If

                        ' Process 13 limits are enforced only for new connections in a non-manual
                        ' sale.
                        If dtCreditCheck IsNot Nothing AndAlso oTariff.pEBusinessProcessID = 13 AndAlso Not bIsManualSale Then
                            If Not bIsEditConnection Then
                                drCreditChecks = dtCreditCheck.Select("EBusinessProcessID = 13")
                                If drCreditChecks.Length > 0 Then
                                    ' A null NumberOfConnection reads as 0.
                                    iNumberOfConnection = Convert.ToInt32(IIf(IsDBNull(drCreditChecks(0)("NumberOfConnection")), 0, drCreditChecks(0)("NumberOfConnection")))
                                    drCreditConnections = dtConnection.Select("TariffEbusinessProcessID = 13")
                                    ' The tariff is refused only when the count equals the limit.
                                    ' For example, with NumberOfConnection 2 and two process-13
                                    ' connections already present, the third is rejected.
                                    If drCreditConnections.Length = iNumberOfConnection Then
                                        MessageBox.Show("You can select only " & iNumberOfConnection.ToString() & " connections for the succeeded credit check.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Property
                                    End If
                                End If
                            End If
                        End If

                        ' The tariff is placed on the combo Tag before the process-11 check, and
                        ' that check clears the Tag again if it refuses.
                        cmbTariffSearch.Tag = oTariff

                        ' This test uses the form field intTariffEbusinessProcessID, not the
                        ' process of the tariff just added. A vendor transaction ID must also be
                        ' present.
                        If intTariffEbusinessProcessID = 11 And Not bIsEditConnection Then
                            If strVendorTransactionID.Length > 0 Then
                                If dtCreditCheck IsNot Nothing AndAlso dtCreditCheck.Rows.Count > 0 Then
                                    drCreditCheck = dtCreditCheck.Select("EbusinessProcessID=" & intTariffEbusinessProcessID)
                                    If drCreditCheck IsNot Nothing AndAlso drCreditCheck.Length > 0 Then
                                        iCreditCheckStatusID = CInt(IIf(IsDBNull(drCreditCheck(0)("CreditCheckStatusID")), 0, drCreditCheck(0)("CreditCheckStatusID")))
                                        iAllowedConnections = 0
                                        iCreditCheckCount = 0
                                        ' A null NumberOfConnection counts as 1 allowed
                                        ' connection. If the column TariffEbusinessProcessID is
                                        ' missing, the existing count is 0.
                                        iAllowedConnections = CInt(IIf(IsDBNull(drCreditCheck(0)("NumberOfConnection")), 1, drCreditCheck(0)("NumberOfConnection")))
                                        iCreditCheckCount = If(dtConnection.Columns.Contains("TariffEbusinessProcessID"), dtConnection.Select("TariffEbusinessProcessID=" & intTariffEbusinessProcessID).Length, 0)
                                        ' The check compares the count of existing process-11
                                        ' connections with the allowed number. For example, with
                                        ' three such connections, three allowed and status 2, the
                                        ' tariff is refused.
                                        ' A zero status or the manual-credit-check box lets it
                                        ' through.
                                        If Not chkManualCreditCheckWithoutConnect.Checked And iCreditCheckStatusID > 0 And iCreditCheckCount >= iAllowedConnections Then
                                            ' The message falls back to 1 on null, the same as the
                                            ' limit above.
                                            mCommon.MsgBox("Only '" & IIf(IsDBNull(drCreditCheck(0)("NumberOfConnection")), 1, drCreditCheck(0)("NumberOfConnection")) & "' connections are allowed for this sale. Create a new sale order for additional connections. ", MsgBoxStyle.Information, "calritro connect")
                                            cmbTariffSearch.Tag = Nothing
                                            strSerialNo = ""
                                            Exit Property
                                        End If
                                    End If
                                End If
                            End If
                        End If

                        ' For process 13 the customer panel shows its credit card, existing mobile
                        ' and existing customer fields.
                        If intTariffEbusinessProcessID = 13 Then
                            UcCustomerPanel2.HideCreditCard = False
                            UcCustomerPanel2.HideExistingMobile = False
                            UcCustomerPanel2.HideExistingCustomer = False
                        End If

                        If Not bIsLoadingConnection Then
                            If Not txtSelectedDevice.Tag Is Nothing Then
                                ' Expects dtTrackableItem to hold a row for the handset's item and
                                ' dtConnectionDefinition to hold one for the current definition.
                                ' If either row is missing, indexing (0) throws.
                                iSupplierID = CInt(dtTrackableItem.Select("TrackableItemID=" & CType(txtSelectedDevice.Tag, Product).pTrackableItemID)(0)("SupplierID"))
                                bIsContract = False
                                bPrePay = CBool(dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)("bPrePay"))
                                ' The sale counts as a contract only when the connection type is 1
                                ' and the definition is not prepay.
                                If iConnectionTypeID = 1 AndAlso Not bPrePay Then bIsContract = True
                                dtPrice = Calritro.View.Common.Common.oWS.HandsetTariffPriceCommissionCashBackListRetail(Calritro.View.Common.cSession.LogedInSiteID, CType(txtSelectedDevice.Tag, Product).pProductID, oTariff.pProductID, iServiceProviderID, iSupplierID, bIsContract, Calritro.View.Common.cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                                If dtPrice.Rows.Count > 0 Then
                                    drPrice = dtPrice.Rows(0)
                                    ' Tariff commission falls back from HandsetTariff to
                                    ' TariffCountry to TariffCategory, and then to 0. With
                                    ' HandsetTariff null, TariffCountry 12 and TariffCategory 8,
                                    ' the result is 12.
                                    dCommission = CDec(IIf(IsDBNull(drPrice("HandsetTariffCommission")), IIf(IsDBNull(drPrice("TariffCountryCommission")), IIf(IsDBNull(drPrice("TariffCategoryCommission")), 0, drPrice("TariffCategoryCommission")), drPrice("TariffCountryCommission")), drPrice("HandsetTariffCommission")))
                                    ' The non-staff commission falls back the same way by its own columns.
                                    NonSaleStaffCommission = CDec(IIf(IsDBNull(drPrice("HandsetTariffNonStaffCommission")), IIf(IsDBNull(drPrice("TariffCountryNonStaffCommission")), IIf(IsDBNull(drPrice("TariffCategoryNonStaffCommission")), 0, drPrice("TariffCategoryNonStaffCommission")), drPrice("TariffCountryNonStaffCommission")), drPrice("HandsetTariffNonStaffCommission")))
                                    ' The GP commissions fall back from HandsetTariff to
                                    ' TariffCountry and then to 0, with no category step.
                                    dCommissionForGP = CDec(IIf(IsDBNull(drPrice("HandsetTariffCommissionForGP")), IIf(IsDBNull(drPrice("TariffCountryCommissionForGP")), 0, drPrice("TariffCountryCommissionForGP")), drPrice("HandsetTariffCommissionForGP")))
                                    dNonsaleStaffCommissionForGP = CDec(IIf(IsDBNull(drPrice("HandsetTariffNonSaleStaffCommissionForGP")), IIf(IsDBNull(drPrice("TariffCountryNonSaleStaffCommissionForGP")), 0, drPrice("TariffCountryNonSaleStaffCommissionForGP")), drPrice("HandsetTariffNonSaleStaffCommissionForGP")))
                                    ' For a deal item the caller's cash back is kept. Otherwise
                                    ' the web service value is used, or -1 when it is null.
                                    If bDealItem Then
                                        dCashBack = dCashBack
                                    Else
                                        dCashBack = CDec(IIf(IsDBNull(drPrice("HandsetTariffCashBack")), -1, drPrice("HandsetTariffCashBack")))
                                    End If
                                    ' The tariff is added again with price 0 and the commissions
                                    ' just worked out, and the combo Tag is replaced with the
                                    ' result.
                                    oTariff = AddProduct(oTariff.pProductID, iServiceProviderID, dCommission, 0, dCashBack, False, NonSaleStaffCommission, dCommissionForGP, dNonsaleStaffCommissionForGP, -1, -1, -1, -1, -1)
                                    cmbTariffSearch.Tag = oTariff
                                    If bDealItem Then
                                        dPrice = dPrice
                                    Else
                                        ' The handset price is the caller's price for a deal item,
                                        ' otherwise HandsetTariffPrice, or -1 when that is null.
                                        dPrice = CDec(IIf(IsDBNull(dtPrice.Rows(0)("HandsetTariffPrice")), -1, dtPrice.Rows(0)("HandsetTariffPrice")))
                                    End If
                                    ' The variables are reused for the handset. Its commission
                                    ' falls back from HandsetCountry to HandsetCategory, and then
                                    ' to 0.
                                    dCommission = CDec(IIf(IsDBNull(drPrice("HandsetCountryCommission")), IIf(IsDBNull(drPrice("HandsetCategoryCommission")), 0, drPrice("HandsetCategoryCommission")), drPrice("HandsetCountryCommission")))
                                    NonSaleStaffCommission = CDec(IIf(IsDBNull(drPrice("HandsetCountryNonStaffCommission")), IIf(IsDBNull(drPrice("HandsetCategoryNonStaffCommission")), 0, drPrice("HandsetCategoryNonStaffCommission")), drPrice("HandsetCountryNonStaffCommission")))
                                    dCommissionForGP = CDec(IIf(IsDBNull(drPrice("HandsetCountryCommissionForGP")), 0, drPrice("HandsetCountryCommissionForGP")))
                                    dNonsaleStaffCommissionForGP = CDec(IIf(IsDBNull(drPrice("HandsetCountryCommissionForGP")), IIf(IsDBNull(drPrice("HandsetCategoryCommission")), 0, drPrice("HandsetCategoryNonStaffCommission")), drPrice("HandsetCountryNonStaffCommission")))
                                    ' The handset is added again as a trackable item, and the
                                    ' result replaces the device Tag. The variable oTariff is
                                    ' reused here to hold the handset.
                                    oTariff = AddTrackableItem(CType(txtSelectedDevice.Tag, Product).pTrackableItemID, iServiceProviderID, dCommission, dPrice, -1, NonSaleStaffCommission, -1, -1, -1, -1)
                                    txtSelectedDevice.Tag = oTariff
                                End If
                            End If
                            ' The SIM is added again only while it has no commission provider. The
                            ' NonSaleStaffCommission it receives is the handset value if the price
                            ' block above ran, otherwise the caller's argument.
                            If txtSelectedSIM.Tag IsNot Nothing AndAlso CType(txtSelectedSIM.Tag, Product).pCommissionProviderID = 0 Then
                                oTariff = AddTrackableItem(CType(txtSelectedSIM.Tag, Product).pTrackableItemID, iServiceProviderID, -1, -1, -1, NonSaleStaffCommission, -1, -1, -1, -1)
                                txtSelectedSIM.Tag = oTariff
                            End If
                        End If
                        ' Gross profit is recalculated after each type 2 or 3 tariff.
                        CalculateGP()
                End Select

                ' After every product the handset list is refiltered against connection
                ' definitions, once handset restrictions are removed.
                If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then FilterHandsetsByConnectionDefintions(RemoveHandsetRestriction(dtProduct))
            Next

            If iProductIDs.Length > 0 Then
                ' This assigns the field directly rather than through the ConnectionDefinitionID
                ' property, so SetConnectionDefinitionDetail is not run for a definition picked
                ' here.
                If iConnectionDefinitionID = 0 Then iConnectionDefinitionID = ShowServiceProviderScreen(iProductIDs(0), 0)
                ListServiceItem(iConnectionDefinitionID)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value is always stored, but definition details are loaded only when it is positive.
    ''' Assigning 0 just marks that no definition is chosen.
    ''' </summary>
    Public WriteOnly Property ConnectionDefinitionID() As Integer
        Set(ByVal Value As Integer)
            iConnectionDefinitionID = Value
            If iConnectionDefinitionID > 0 Then SetConnectionDefinitionDetail(iConnectionDefinitionID)
        End Set
    End Property

#End Region

#Region "Extended Warranty Property"
    ''' <summary>
    ''' Holds the trackable item ID used for the extended warranty.
    ''' </summary>
    Public Property IntTrackableItemID() As Integer
        Get
            Return intpTrackableItemID
        End Get
        Set(ByVal value As Integer)
            intpTrackableItemID = value
        End Set
    End Property

#End Region

#Region "Quickphone Property"
    Public WriteOnly Property MatchedAddress() As DataRow
        Set(ByVal value As DataRow)
            drMacthedAddress = value
        End Set
    End Property
#End Region

#Region "Sale Deposit Items"

    Public WriteOnly Property MatchedDepositItem() As DataRow
        Set(ByVal Value As DataRow)
            drMatchedDepItem = Value
        End Set
    End Property

#End Region

#Region "Sale Customer "

    ''' <summary>
    ''' Besides storing the row, clears what the customer panel shows by passing Nothing for both
    ''' arguments.
    ''' </summary>
    Public WriteOnly Property SaleCustomer() As DataRow
        Set(ByVal Value As DataRow)
            drSaleCustomer = Value
            UcCustomerPanel2.SetCustomer(Nothing, Nothing)
        End Set
    End Property

#End Region

#Region "SelectedTrackableItemIDs"
    Public WriteOnly Property SelectedTrackableItemIDs() As Integer()
        Set(ByVal Value As Integer())
            iSelectedTrackableItemIDs = Value
        End Set
    End Property
#End Region

#Region "Tariff and Option Properties"
    Public Property TariffAndOption() As DataSet
        Get
            Return dsTariffAndOptions
        End Get
        Set(ByVal Value As DataSet)
            dsTariffAndOptions = Value
        End Set
    End Property
#End Region

#Region "Credit "
    Public Property CreditClass() As String
        Get
            Return strCreditClass
        End Get
        Set(ByVal Value As String)
            strCreditClass = Value
        End Set
    End Property
#End Region

#Region "SIMSerial"
    ''' <summary>
    ''' The serial is stored even when it is Nothing, but SIM details are populated only for a
    ''' non-Nothing value. An omitted Price is Nothing, which for Decimal is 0.
    ''' </summary>
    Public WriteOnly Property SetSIMSerial(Optional ByVal Price As Decimal = Nothing) As String
        Set(ByVal Value As String)
            strSerialNo = Value
            If Value Is Nothing Then Exit Property
            PopulateSimDetails(True, Price, True)
        End Set
    End Property
#End Region

#Region "SetNonConnectableTrackableItem"
    ''' <summary>
    ''' Stores the data set of non-connectable trackable items for other parts of the form to read.
    ''' </summary>
    Public WriteOnly Property SetNonConnectableTrackableItem() As DataSet
        Set(ByVal Value As DataSet)
            mdsNonConnectableTrackableItem = Value
        End Set
    End Property
#End Region

#End Region

End Class
