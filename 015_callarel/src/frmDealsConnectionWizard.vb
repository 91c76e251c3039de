' Builds one connection from a handset, a tariff or tariff service, an optional SIM card and
' checked extras (product types 4, 6 and 11), all tied to one connection definition. Callers push
' selections in through the write-only properties (NetworkID first, then ProductIDs,
' OpenProductIDs or TrackableItemIDs), which build Product values from the cached product tables,
' keep them in control Tag and ItemData slots, and run supplier, matrix and price lookups on the
' web service. Accepting a definition through SetConnectionDefinitionDetail sets
' iServiceProviderID and rebuilds the SIM combo, and ListServiceItem fills the three checklists
' for it; iServiceProviderID then drives most later supplier checks. On Complete the selection is
' checked against the definition's multiplicity rules, written as one connection row plus
' component rows into the caller's tables, and handed to the owning frmDealsDetails.
Option Compare Text

Imports System.Collections.Generic
Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Public Class frmDealsConnectionWizard
    Inherits frmBase
    ''' <summary>
    ''' Value type for one chosen line of the connection. Reading it back from a Tag or ItemData
    ''' gives a copy, so a change only takes effect once the copy is written back to the control;
    ''' casting an empty Tag with CType gives a default Product whose numeric fields are all 0.
    ''' </summary>
    Public Structure Product
        Public pProductID As Integer
        Public pProductCode As String
        Public pName As String
        Public pQty As Integer
        Public pTax As Decimal
        Public pPrice As Decimal
        Public pProductTypeID As Integer
        ''' <summary>
        ''' 0 means no individual stock item. AddConnectionCommponentRow uses this to decide whether
        ''' the line goes into iTrackableItemIDs or iProductIDs, and AddProduct only sets it for a
        ''' TrackableItemID above 0, so its -1 default leaves it 0.
        ''' </summary>
        Public pTrackableItemID As Integer
        Public pProductClassID As Integer
        ''' <summary>
        ''' Copied into the CommissionProviderID column of the component row; it is whatever
        ''' provider or supplier ID was passed to AddProduct or AddTrackableItem.
        ''' </summary>
        Public pCommissionProviderID As Integer
        ''' <summary>
        ''' The whole trackable-item row; the handset label indexes it by the column name that
        ''' GetTrackableColmunName returns.
        ''' </summary>
        Public pTrackableFormatNumber As DataRow
        Public pCommission As Decimal
        Public pCashBack As Decimal
        Public pCost As Decimal
        Public PaymentTermID As Integer
        Public pEBusinessProcessID As Integer
        Public pConnectionComponentID As Integer
        Public pMake As String
        Public pModel As String
    End Structure

#Region "Variables"
    ''' <summary>
    ''' Tables shared by reference from cSession.dsCache; every lookup in this form filters them
    ''' with DataTable.Select and nothing here edits them.
    ''' </summary>
    Private dtProduct As DataTable
    Private dtProductBarcode As DataTable
    Private dtTrackableItem As DataTable
    Private dtProductClassTracking As DataTable
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable
    Private dtProductClass As DataTable
    ''' <summary>
    ''' Holds the IDs last passed through ProductIDs or OpenProductIDs; on Complete
    ''' SetConnectionComponentData rebuilds it to hold the chosen lines without a stock item, and
    ''' that array is what the owner receives.
    ''' </summary>
    Private iProductIDs() As Integer
    ''' <summary>
    ''' Current connection definition, 0 meaning none. The ConnectionDefinitionID property loads and
    ''' checks it, while the second constructor and OpenProductIDs assign the field directly, which
    ''' does not run SetConnectionDefinitionDetail.
    ''' </summary>
    Private iConnectionDefinitionID As Integer
    Private iTrackableItemIDs() As Integer
    ''' <summary>
    ''' Assigned only by SetConnectionDefinitionDetail from the definition row, so it stays 0 until
    ''' a definition is accepted; it is the provider used by most supplier, matrix and price
    ''' lookups.
    ''' </summary>
    Private iServiceProviderID As Integer
    ''' <summary>
    ''' When True the supplier checks, matrix lookups and provider dialogs in the product setters
    ''' are skipped and products are only placed into the controls.
    ''' </summary>
    Private bIsLoadingConnection As Boolean
    ''' <summary>
    ''' Filters definitions in SetConnectionDefinitionDetail and is passed to the search dialogs;
    ''' while it is 0 ListServiceItem leaves the checklists untouched.
    ''' </summary>
    Private iNetworkID As Integer
    Private iConnectionID As Integer
    ''' <summary>
    ''' The caller's tables that Complete appends to; only the second constructor sets them,
    ''' together with dtConnComponent.
    ''' </summary>
    Private dtConnection As DataTable
    Private dtConnComponent As DataTable
    Private IsEdit As Boolean
    ''' <summary>
    ''' Copied from the definition row; when True the SIM is treated as optional, so SetSimDetails
    ''' may offer a blank entry.
    ''' </summary>
    Private bNonMobileConnection As Boolean
    ''' <summary>
    ''' ProductIDs sets this True on entry and back to False on each rejected selection, so
    ''' SeachCompleted tells a caller whether the last product set was accepted.
    ''' </summary>
    Private mbSearchCompleted As Boolean
#End Region

#Region "Constructors"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")

    End Sub
    ''' <summary>
    ''' Rows added on Complete land in the caller's tables because DataTable is a reference type.
    ''' -99 marks that no definition was passed; any other value is stored in the field without
    ''' SetConnectionDefinitionDetail running.
    ''' </summary>
    Public Sub New(ByRef tConnection As DataTable, ByRef tConnectionComponent As DataTable, Optional ByVal ConnDefID As Integer = -99)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dtConnection = tConnection
        dtConnComponent = tConnectionComponent
        If ConnDefID <> -99 Then
            iConnectionDefinitionID = ConnDefID
        End If
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
        dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' A positive ID is loaded through SetConnectionDefinitionDetail; if that fails, for example
    ''' because the definition belongs to another network, the field drops back to 0, which the
    ''' callers test as a cancelled choice. Zero or negative values are stored without a lookup.
    ''' NetworkID must be set first, since the lookup matches on it.
    ''' </summary>
    Public WriteOnly Property ConnectionDefinitionID() As Integer
        Set(ByVal Value As Integer)
            iConnectionDefinitionID = Value
            If iConnectionDefinitionID > 0 Then
                If Not SetConnectionDefinitionDetail(iConnectionDefinitionID) Then
                    iConnectionDefinitionID = 0
                End If
            End If

        End Set
    End Property
    Public WriteOnly Property NetworkID() As Integer
        Set(ByVal Value As Integer)
            iNetworkID = Value
        End Set
    End Property
    ''' <summary>
    ''' In edit mode OpenProductIDs does not ask for a provider per product and, at the end, reloads
    ''' the definition and re-ticks the checklists.
    ''' </summary>
    Public WriteOnly Property Edit() As Boolean
        Set(ByVal Value As Boolean)
            IsEdit = Value
        End Set
    End Property
    Public Property SeachCompleted() As Boolean
        Get
            Return mbSearchCompleted
        End Get
        Set(ByVal value As Boolean)
            mbSearchCompleted = value
        End Set
    End Property
    ''' <summary>
    ''' Each stock item ID becomes a Product built from its stock row. dCashBack is not used here;
    ''' -1 goes in its place, and AddTrackableItem takes cashback from the product row in any case.
    ''' </summary>
    Public WriteOnly Property TrackableItemIDs(Optional ByVal dCommission As Decimal = 0, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1) As Integer()
        Set(ByVal Value() As Integer)
            iTrackableItemIDs = Value
            For Each iTrackableItemID As Integer In iTrackableItemIDs
                Dim udtProduct As Product = AddTrackableItem(iTrackableItemID, iServiceProviderID, dCommission, dPrice, -1)
                If Not bIsLoadingConnection Then
                    ' GetRestrictedSupplier may open a supplier chooser; when it returns 0 the
                    ' supplier query runs with 0. A failure leaves the property, and items earlier
                    ' in the array have already been processed.
                    If Not IsHasProductSupplier(udtProduct.pProductID, GetRestrictedSupplier(udtProduct.pProductID, 0, iTrackableItemID)) Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                        Exit Property
                    End If
                End If
                ' Only a handset is shown; other stock items are built and checked but not kept in
                ' a control.
                If udtProduct.pProductTypeID = 1 Then 'Handset
                    txtHandsetName.Tag = udtProduct
                    Dim cl As String = GetTrackableColmunName(1, udtProduct.pProductClassID)
                    ' The label reads the IMEI from the item's own format column, e.g. a class
                    ' whose format ID is 3 shows the name followed by the value of column Format3.
                    txtHandsetName.Text = udtProduct.pName & " (IMEI: " & udtProduct.pTrackableFormatNumber(cl) & ")"
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Entry point for products chosen in a search. ProductType 0 means the type is read from the
    ''' first product, and the value found is kept for the rest of the array, so every ID is handled
    ''' as the first one's type. Any rejected check leaves the whole setter with SeachCompleted
    ''' False, and controls filled earlier in the call keep their values.
    ''' </summary>
    WriteOnly Property ProductIDs(Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal iSPID As Integer = 0, Optional ByVal ProductType As Integer = 0, Optional ByVal dCost As Decimal = -1, Optional dealItemID As Integer = 0, Optional TrackableItemID As Integer = -1, Optional ByVal DealerPrice As Decimal = -1) As Integer()
        Set(ByVal Value() As Integer)
            SeachCompleted = True
            ' Records whether a definition existed before this call, so a failed check in the
            ' tariff branch only clears a definition chosen during this call and keeps one already
            ' held.
            Dim bIsDefinitionSelected As Boolean = IIf(iConnectionDefinitionID > 0, True, False)

            iProductIDs = Value

            For Each iProductID As Integer In iProductIDs
                If ProductType = 0 Then
                    Dim rsProduct() As DataRow = dtProduct.Select("ProductID =" & iProductID)
                    If rsProduct.Length > 0 Then
                        ProductType = rsProduct(0)("ProductTypeID")
                        ' Types other than 1, 2, 3 and 5 stop the loop; the tail after the loop
                        ' then runs only for types 2 and 3.
                        If ProductType <> 1 And ProductType <> 2 And ProductType <> 3 And ProductType <> 5 Then
                            Exit For
                        End If
                    End If
                End If

                If ProductType = 1 Then 'Handset
                    Dim udtProduct As Product = AddProduct(iProductID, iServiceProviderID, dCommission, dPrice, dCashBack, dCost, TrackableItemID, DealerPrice)
                    If Not bIsLoadingConnection Then
                        ' Checks run from broad to narrow: the handset has any supplier row, the
                        ' held tariff can be supplied by iServiceProviderID, the pair is in the
                        ' network matrix for that provider, and the handset's supplier fits the
                        ' definition's component. The last three apply only when a tariff is
                        ' already held in txtTariffName.Tag.
                        If Not IsHasProductSupplier(udtProduct.pProductID, 0) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                            SeachCompleted = False
                            Exit Property
                        End If
                        If txtTariffName.Tag IsNot Nothing AndAlso Not IsHasProductSupplier(CType(txtTariffName.Tag, Product).pProductID, iServiceProviderID) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_Product_NotAValidSupplier"), MsgBoxStyle.Information, "calritro connect")
                            SeachCompleted = False
                            Exit Property
                        End If
                        If txtTariffName.Tag IsNot Nothing AndAlso Not IsHandsetTariffInMatrix(iProductID, CType(txtTariffName.Tag, Product).pProductID, iNetworkID, iServiceProviderID) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_CombinationNotInMatrix"), MsgBoxStyle.Information, "calritro connect")
                            SeachCompleted = False
                            Exit Property
                        End If

                        If txtTariffName.Tag IsNot Nothing AndAlso Not IsProductSupplierValid(udtProduct.pProductID, iServiceProviderID, udtProduct.pProductTypeID) Then
                            MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierSelected_NotSupply"), MsgBoxStyle.Information, "calritro connect")
                            SeachCompleted = False
                            Exit Property
                        End If

                    End If

                    If udtProduct.pProductTypeID = 1 Then 'Handset
                        txtHandsetName.Tag = udtProduct
                        txtHandsetName.Text = udtProduct.pName
                        If Not bIsLoadingConnection Then
                            If txtTariffName.Tag IsNot Nothing Then
                                ' The matrix row overrides list prices. The handset takes
                                ' HandsetTariffPrice, or -1 (retail price via AddProduct) when
                                ' null, and the tariff is rebuilt with price 0 plus the matrix
                                ' commission and cashback. Commission falls back from
                                ' handset-tariff to country to category to 0, e.g. nulls for the
                                ' first two and a category value of 7.50 gives 7.50.
                                Dim dtTariff As DataTable = Calritro.View.Common.Common.oWs.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, udtProduct.pProductID, CType(txtTariffName.Tag, Product).pProductID, iServiceProviderID, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                                If dtTariff.Rows.Count > 0 Then
                                    Dim drTariff As DataRow = dtTariff.Rows(0)

                                    dPrice = IIf(IsDBNull(dtTariff.Rows(0)("HandsetTariffPrice")), -1, dtTariff.Rows(0)("HandsetTariffPrice"))
                                    udtProduct = AddProduct(iProductID, iServiceProviderID, dCommission, dPrice, dCashBack, dCost, TrackableItemID, DealerPrice)
                                    txtHandsetName.Tag = udtProduct
                                    dCommission = IIf(IsDBNull(drTariff("HandsetTariffCommission")), IIf(IsDBNull(drTariff("TariffCountryCommission")), IIf(IsDBNull(drTariff("TariffCategoryCommission")), 0, drTariff("TariffCategoryCommission")), drTariff("TariffCountryCommission")), drTariff("HandsetTariffCommission"))
                                    dCashBack = IIf(IsDBNull(drTariff("HandsetTariffCashBack")), -1, drTariff("HandsetTariffCashBack"))
                                    udtProduct = AddProduct(CType(txtTariffName.Tag, Product).pProductID, iServiceProviderID, dCommission, 0, dCashBack, dCost, CType(txtTariffName.Tag, Product).pTrackableItemID, DealerPrice)
                                    txtTariffName.Tag = udtProduct
                                End If
                            End If
                        End If
                    End If
                ElseIf ProductType = 2 Or ProductType = 3 Then 'TariffPlan and Services
                    ' The provider choice goes through the ConnectionDefinitionID setter, so
                    ' iServiceProviderID is updated before the supplier checks below; a cancelled
                    ' or rejected choice leaves 0 and ends the setter.
                    If Not bIsLoadingConnection Then
                        ConnectionDefinitionID = ShowServiceProviderScreen(iProductID, iSPID)
                        If iConnectionDefinitionID = 0 Then
                            SeachCompleted = False
                            Exit Property
                        End If
                        ' A product that has supplier rows but none for the chosen provider gets
                        ' the not-a-valid-supplier message; one with no rows at all gets the
                        ' no-supplier message.
                        If Not IsHasProductSupplier(iProductID, iServiceProviderID) Then
                            If IsHasProductSupplier(iProductID, 0) Then
                                MsgBox(GetResourceString("frmSaleConnectionWizard_Product_NotAValidSupplier"), MsgBoxStyle.Information, "calritro connect")
                            Else
                                MsgBox(GetResourceString("frmSaleConnectionWizard_Tariff_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                            End If
                            If Not bIsDefinitionSelected Then
                                iConnectionDefinitionID = 0
                            End If
                            SeachCompleted = False
                            Exit Property
                        End If
                        If txtHandsetName.Tag IsNot Nothing Then
                            ' udtHandset is a copy of the tagged structure; its new commission
                            ' provider only reaches the Tag because the copy is written back after
                            ' every check passes.
                            Dim udtHandset As Product = CType(txtHandsetName.Tag, Product)
                            udtHandset.pCommissionProviderID = iServiceProviderID

                            If Not IsHasProductSupplier(udtHandset.pProductID, 0) Then
                                MsgBox(GetResourceString("frmSaleConnectionWizard_Handset_NoSupplier"), MsgBoxStyle.Information, "calritro connect")
                                If Not bIsDefinitionSelected Then
                                    iConnectionDefinitionID = 0
                                End If
                                SeachCompleted = False
                                Exit Property
                            End If

                            If Not IsProductSupplierValid(udtHandset.pProductID, iServiceProviderID, udtHandset.pProductTypeID) Then
                                MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierSelected_NotSupply"), MsgBoxStyle.Information, "calritro connect")
                                If Not bIsDefinitionSelected Then
                                    iConnectionDefinitionID = 0
                                End If
                                SeachCompleted = False
                                Exit Property
                            End If

                            If Not IsHandsetTariffInMatrix(udtHandset.pProductID, iProductID, iNetworkID, iServiceProviderID) Then
                                MsgBox(GetResourceString("frmSaleConnectionWizard_CombinationNotInMatrix"), MsgBoxStyle.Information, "calritro connect")
                                If Not bIsDefinitionSelected Then
                                    iConnectionDefinitionID = 0
                                End If
                                SeachCompleted = False
                                Exit Property
                            End If
                            txtHandsetName.Tag = udtHandset
                        End If
                    End If
                    ' The tariff line is built after the checks so it carries the provider that
                    ' the definition has just set.
                    Dim udtProduct As Product = AddProduct(iProductID, iServiceProviderID, dCommission, dPrice, dCashBack, dCost, TrackableItemID, DealerPrice)
                    Select Case udtProduct.pProductTypeID
                        Case 2, 3 'TariffPlan and TariffServices
                            txtTariffName.Tag = udtProduct
                            txtTariffName.Text = udtProduct.pName
                            If Not bIsLoadingConnection Then
                                If txtHandsetName.Tag IsNot Nothing Then
                                    ' The same matrix override as in the handset branch, seen from
                                    ' the tariff side: the tariff keeps price 0 with the matrix
                                    ' commission and cashback, and the handset is rebuilt with the
                                    ' matrix price, the matrix cashback and commission -1, so
                                    ' AddProduct looks its commission up for iServiceProviderID.
                                    Dim dtTariff As DataTable = Calritro.View.Common.Common.oWs.HandsetTariffPriceCommissionCashBackList(cSession.LogedInSiteID, CType(txtHandsetName.Tag, Product).pProductID, udtProduct.pProductID, iServiceProviderID, cSession.DealerCode).Tables("tblHandsetTariffPriceCommissionCashBack")
                                    If dtTariff.Rows.Count > 0 Then
                                        Dim drTariff As DataRow = dtTariff.Rows(0)

                                        dCommission = IIf(IsDBNull(drTariff("HandsetTariffCommission")), IIf(IsDBNull(drTariff("TariffCountryCommission")), IIf(IsDBNull(drTariff("TariffCategoryCommission")), 0, drTariff("TariffCategoryCommission")), drTariff("TariffCountryCommission")), drTariff("HandsetTariffCommission"))
                                        dCashBack = IIf(IsDBNull(drTariff("HandsetTariffCashBack")), -1, drTariff("HandsetTariffCashBack"))
                                        udtProduct = AddProduct(udtProduct.pProductID, iServiceProviderID, dCommission, 0, dCashBack, dCost, TrackableItemID, DealerPrice)
                                        txtTariffName.Tag = udtProduct
                                        dPrice = IIf(IsDBNull(dtTariff.Rows(0)("HandsetTariffPrice")), -1, dtTariff.Rows(0)("HandsetTariffPrice"))
                                        udtProduct = AddProduct(CType(txtHandsetName.Tag, Product).pProductID, iServiceProviderID, -1, dPrice, dCashBack, dCost, CType(txtHandsetName.Tag, Product).pTrackableItemID, DealerPrice)
                                        txtHandsetName.Tag = udtProduct
                                    End If
                                End If
                            End If
                    End Select

                ElseIf ProductType = 5 Then 'Sim Card

                    ' A SIM needs no checks here; only the Tag is set, which
                    ' SetConnectionComponentData writes out, while the item shown in cboSimCard is
                    ' not changed.
                    Dim udtProduct As Product = AddProduct(iProductID, iServiceProviderID, dCommission, dPrice, dCashBack, dCost, TrackableItemID, DealerPrice)

                    cboSimCard.Tag = udtProduct

                End If
            Next

            ' After a tariff or service, a definition is made sure of and the extras lists are
            ' filled for it; ProductType here is the caller's value or the type read from the
            ' first product.
            If iProductIDs.Length > 0 AndAlso (ProductType = 2 Or ProductType = 3) Then
                If iConnectionDefinitionID = 0 Then
                    ConnectionDefinitionID = ShowServiceProviderScreen(iProductIDs(0), iSPID)
                End If
                ListServiceItem(iConnectionDefinitionID)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Loads an existing connection's products. Unlike ProductIDs it runs no supplier or matrix
    ''' checks and places each product by its own type; types 4 and 11 are not placed here and reach
    ''' the checklists only through DisplayConnectionComponentData. A NetWorkID other than -99
    ''' replaces iNetworkID first, so the definition lookups below use it.
    ''' </summary>
    WriteOnly Property OpenProductIDs(Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal iSPID As Integer = 0, Optional ByVal NetWorkID As Integer = -99) As Integer()
        Set(ByVal Value() As Integer)
            iProductIDs = Value
            If NetWorkID <> -99 Then
                iNetworkID = NetWorkID
            End If
            For Each iProductID As Integer In iProductIDs
                If Not bIsLoadingConnection Then
                    If Not IsEdit Then
                        ' Outside edit mode each product asks for a provider; a cancel leaves the
                        ' setter before this product is placed, while earlier products stay in
                        ' their controls.
                        ConnectionDefinitionID = ShowServiceProviderScreen(iProductID, iSPID)
                        If iConnectionDefinitionID = 0 Then
                            Exit Property
                        End If
                    End If
                    If txtHandsetName.Tag IsNot Nothing Then
                        Dim udtProduct As Product = CType(txtHandsetName.Tag, Product)
                        txtHandsetName.Tag = udtProduct
                    End If
                End If
                ' Cost, stock item and dealer price go in as -1, so cost comes from CostPrice and
                ' no stock item is attached to the line.
                Dim pProduct As Product = AddProduct(iProductID, iServiceProviderID, dCommission, dPrice, dCashBack, -1, -1, -1)
                Select Case pProduct.pProductTypeID
                    Case 1 ' Handset
                        txtHandsetName.Tag = pProduct
                        txtHandsetName.Text = pProduct.pName
                    Case 2, 3 'Connection Plan and Tariff Services
                        txtTariffName.Tag = pProduct
                        txtTariffName.Text = pProduct.pName
                    Case 4 ' Insurance
                    Case 5 ' SimCard
                        ' Setting SelectedValue can raise SelectedIndexChanged when the selection
                        ' moves, and that handler rebuilds the Tag from the selected product ID
                        ' with iServiceProviderID.
                        cboSimCard.Tag = Nothing
                        cboSimCard.Tag = pProduct
                        cboSimCard.SelectedValue = pProduct.pProductID
                    Case 11 'Insurance Excess
                End Select

            Next
         
            If iProductIDs.Length > 0 Then

                If iConnectionDefinitionID = 0 Then
                    ' Assigns the field directly, so unlike the setter the definition is not
                    ' loaded here; only the edit path below loads it through
                    ' SetConnectionDefinitionDetail.
                    iConnectionDefinitionID = ShowServiceProviderScreen(iProductIDs(0))
                End If
                ListServiceItem(iConnectionDefinitionID)
                If IsEdit Then
                    ' In edit mode the definition is reloaded so the SIM combo matches it, then
                    ' the products in iProductIDs are ticked in the checklists, which raises each
                    ' list's ItemCheck handler and its supplier lookups.
                    SetConnectionDefinitionDetail(iConnectionDefinitionID)
                    Call DisplayConnectionComponentData()
                End If
            End If
        End Set
    End Property
#End Region

#Region "Functions"

    ''' <summary>
    ''' Builds the SIM choices from the definition's type-5 component: each product class allowed
    ''' for that component is searched on the web service with the component's supplier (0 when
    ''' null), and the results are merged into one table. With no SIM component the combo is unbound
    ''' and disabled.
    ''' </summary>
    Private Sub SetSimDetails(ByVal IsMandetory As Boolean)
        Try

            Dim rsConnectionDefinitionComponent() As DataRow = dtConnectionDefinitionComponent.Select("ProductTypeID=5 and ConnectionDefinitionID =" & iConnectionDefinitionID)
            Dim dtSimProduct As DataTable
            Dim supplierID, SMID As Integer
            If rsConnectionDefinitionComponent.Length > 0 Then
                SMID = rsConnectionDefinitionComponent(0)("MultiplicityID")
                supplierID = IIf(IsDBNull(rsConnectionDefinitionComponent(0)("SupplierID")), 0, rsConnectionDefinitionComponent(0)("SupplierID"))
                cboSimCard.Enabled = True
                Dim rows() As DataRow = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID =" & rsConnectionDefinitionComponent(0)("ConnectionDefinitionComponentID"))
                For Each dr As DataRow In rows
                    If dtSimProduct Is Nothing Then
                        dtSimProduct = Calritro.View.Common.Common.oWs.ProductSearch("", "", "", supplierID, "", 1, dr("ProductClassID"), 0, "", cSession.DealerCode).Tables(0)
                    Else
                        dtSimProduct.Merge(Calritro.View.Common.Common.oWs.ProductSearch("", "", "", supplierID, "", 1, dr("ProductClassID"), 0, "", cSession.DealerCode).Tables(0))
                    End If
                Next
                ' A blank row with ProductID 0 is offered only when the SIM is optional: not
                ' mandatory, and multiplicity neither 4 (1..1) nor 5 (1..n) as numbered in
                ' ValidateConnection. E.g. a non-mobile definition with multiplicity 2 gets the
                ' blank row at index 0; a mobile one never does.
                If Not (IsMandetory Or SMID = 4 Or SMID = 5) Then
                    Dim dr As DataRow = dtSimProduct.NewRow
                    dtSimProduct.Rows.InsertAt(dr, 0)
                    dr("ProductID") = 0
                    dr("Name") = ""
                End If
                cboSimCard.DisplayMember = "Name"
                cboSimCard.ValueMember = "ProductID"
                ' Binding selects the first row and can raise SelectedIndexChanged, so
                ' cboSimCard.Tag may already hold that SIM before the loop below runs.
                cboSimCard.DataSource = dtSimProduct.DefaultView

                ' A SIM among the passed product IDs takes precedence over the first row that
                ' binding selected.
                If iProductIDs IsNot Nothing Then
                    For Each IID As Integer In iProductIDs
                        Dim pProduct As Product = AddProduct(IID, iServiceProviderID)
                        If pProduct.pProductTypeID = 5 Then
                            cboSimCard.Tag = Nothing
                            cboSimCard.Tag = pProduct
                            cboSimCard.SelectedValue = pProduct.pProductID
                        End If
                    Next
                End If

            Else
                cboSimCard.DataSource = Nothing
                cboSimCard.Enabled = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Ticks checklist entries whose ID matches one of iProductIDs; each ID is searched in all
    ''' three lists and only the first match per list is ticked. SetItemChecked raises ItemCheck, so
    ''' each tick runs GetRestrictedSupplier and can open a supplier dialog or be refused.
    ''' </summary>
    Private Function DisplayConnectionComponentData() As Boolean
        Try
            For Each ProductID As Integer In iProductIDs
                Dim i As Integer = 0
                For Each lItem As cListItems In chkServices.Items
                    If lItem.ID = ProductID Then
                        chkServices.SetItemChecked(i, True)
                        Exit For
                    End If
                    i += 1
                Next

                i = 0
                For Each lItem As cListItems In chkTariffOptions.Items
                    If lItem.ID = ProductID Then
                        chkTariffOptions.SetItemChecked(i, True)
                        Exit For
                    End If
                    i += 1
                Next

                i = 0
                For Each lItem As cListItems In chkInsurance.Items
                    If lItem.ID = ProductID Then
                        chkInsurance.SetItemChecked(i, True)
                        Exit For
                    End If
                    i += 1
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function
    ''' <summary>
    ''' Succeeds only when a definition row matches both the ID and the current iNetworkID; it then
    ''' takes network, service provider and the non-mobile flag from that row, rebuilds the SIM
    ''' combo and aligns cboSimCard.Tag with the shown SIM. An exception is shown and the function
    ''' ends with the Boolean default False.
    ''' </summary>
    Private Function SetConnectionDefinitionDetail(ByVal ConnectionDefinitionID As Integer) As Boolean
        Try
            Dim rsConnectionDefinition() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID & " and NetworkID = " & iNetworkID)
            If rsConnectionDefinition.Length > 0 Then
                iNetworkID = rsConnectionDefinition(0)("NetworkID")
                iServiceProviderID = rsConnectionDefinition(0)("ServiceProviderID")
                bNonMobileConnection = rsConnectionDefinition(0)("bNonMobileConnection")
                '' set sim details 
                SetSimDetails(IIf(bNonMobileConnection, False, True))
                If cboSimCard.Enabled AndAlso cboSimCard.Items.Count > 0 Then
                    ' Value 0 is the blank no-SIM row that SetSimDetails inserts for optional
                    ' SIMs.
                    If cboSimCard.SelectedValue = 0 Then
                        cboSimCard.Tag = Nothing
                    Else
                        Dim pID() As Integer = {cboSimCard.SelectedValue}
                        Dim pProduct As Product = AddProduct(cboSimCard.SelectedValue, iServiceProviderID)
                        cboSimCard.Tag = pProduct
                    End If

                End If

                Return True
            Else
                MsgBox("This item does not belong to this network.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Finds the trackable-item column holding one identifier type for a product class:
    ''' tblProductClassTracking gives the TrackableFormatID, and the column must be named Format
    ''' plus that ID and carry a matching TrackableFormatTypeID extended property, e.g. class 12
    ''' with format ID 3 yields Format3. Option Compare Text makes the name test case-insensitive.
    ''' No tracking row or an error returns an empty string; no matching column returns Nothing.
    ''' </summary>
    Private Function GetTrackableColmunName(ByVal iTrackableFormatTypeID As Integer, ByVal iProductClassID As Integer) As String
        Try
            Dim rsProductClassTracking() As DataRow = dtProductClassTracking.Select("ProductClassID=" & iProductClassID & " AND TrackableFormatTypeID=" & iTrackableFormatTypeID)
            Dim iTrackableFormatID As Integer
            If rsProductClassTracking.Length > 0 Then
                iTrackableFormatID = rsProductClassTracking(0)("TrackableFormatID")
            Else
                Return ""
            End If
            Dim dcCol As DataColumn
            For Each dcCol In dtTrackableItem.Columns
                If dcCol.ExtendedProperties.Contains("TrackableFormatTypeID") AndAlso dcCol.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID AndAlso dcCol.ColumnName = "Format" & iTrackableFormatID Then
                    Return dcCol.ColumnName
                End If
            Next
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds a Product for one stock item: the item row gives the ProductID and is kept whole in
    ''' pTrackableFormatNumber. A missing stock row throws on the (0) index, which is shown and
    ''' leaves the default Product. Price -1 means 0 for a handset and RetailPrice otherwise;
    ''' cashback and cost always come from the product row.
    ''' </summary>
    Private Function AddTrackableItem(ByVal iTrackableItemID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1) As Product
        Try
            Dim rsTrackableItem() As DataRow = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
            Dim iProductID As Integer = rsTrackableItem(0)("ProductID")
            Dim rsProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID)

            ' Credentials from the session are attached to the shared Common.oWS client just
            ' before each such call in this form.
            Dim CASS As New Calritro.View.Common.ws.cCalritroAuthentication
            CASS.UserName = cSession.UserName
            CASS.Password = cSession.Password
            Common.oWS.cCalritroAuthenticationValue = CASS
            Dim dtConnectionComponent As DataTable = Common.oWs.ConnectionComponentList(-1, cSession.DealerCode).Tables("tblConnectionComponent")
            Dim rsConnectionComponent() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID)

            If rsProduct.Length > 0 Then
                Dim udtProduct As New Product
                udtProduct.pProductID = iProductID
                udtProduct.pProductCode = rsProduct(0)("ProductCode")
                udtProduct.pName = rsProduct(0)("Name")
                udtProduct.pMake = IIf(IsDBNull(rsProduct(0)("Make")), "", rsProduct(0)("Make"))
                udtProduct.pModel = IIf(IsDBNull(rsProduct(0)("Model")), "", rsProduct(0)("Model"))
                udtProduct.pQty = 1
                udtProduct.pProductTypeID = rsProduct(0)("ProductTypeID")
                udtProduct.PaymentTermID = rsProduct(0)("PaymentTermID")
                udtProduct.pCommissionProviderID = iCommissionProviderID
                If dPrice = -1 Then
                    If udtProduct.pProductTypeID = 1 Then 'Handset
                        udtProduct.pPrice = 0
                    Else
                        udtProduct.pPrice = IIf(IsDBNull(rsProduct(0)("RetailPrice")), 0, rsProduct(0)("RetailPrice"))
                    End If
                Else
                    udtProduct.pPrice = dPrice
                End If
                udtProduct.pCommission = dCommission
                udtProduct.pTax = 0
                udtProduct.pTrackableItemID = iTrackableItemID
                udtProduct.pProductClassID = rsProduct(0)("ProductClassID")
                udtProduct.pTrackableFormatNumber = rsTrackableItem(0)
                udtProduct.pCashBack = IIf(IsDBNull(rsProduct(0)("CashBack")), 0, rsProduct(0)("CashBack"))
                udtProduct.pCost = IIf(IsDBNull(rsProduct(0)("CostPrice")), 0, rsProduct(0)("CostPrice"))

                Return udtProduct

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Decides which supplier a product may use under the current definition. The product's type
    ''' comes from its class row, and the definition component of that type decides: commission paid
    ''' by the service provider means iServiceProviderID, a fixed SupplierID is used as is,
    ''' otherwise the stock item's supplier or, with no item, a user choice. The candidate must then
    ''' pass ShowProductSupplierScreen, which also fills dCommission. Any failure, including a
    ''' missing row, returns 0.
    ''' </summary>
    Private Function GetRestrictedSupplier(ByVal iProductID As Integer, Optional ByRef dCommission As Decimal = 0, Optional ByVal iTrackableItemID As Integer = 0) As Integer
        Try
            Dim rsProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID)
            Dim iProductClassID, iProductTypeID, iSupplierID As Integer
            iProductClassID = rsProduct(0)("ProductClassID")
            Dim rsProudctClass() As DataRow = dtProductClass.Select("ProductClassID=" & iProductClassID)
            iProductTypeID = rsProudctClass(0)("ProductTypeID")

            Dim rsConnectionDefinitionComponent() As DataRow = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)
            If IsDBNull(rsConnectionDefinitionComponent(0)("SupplierID")) Then
                If rsConnectionDefinitionComponent(0)("bCommissionPaidByServiceProvider") Then
                    iSupplierID = iServiceProviderID
                Else
                    If iTrackableItemID = 0 Then
                        ' Supplier 0 opens a chooser when several suppliers have commission rows;
                        ' the choice is checked again below, which also refreshes dCommission for
                        ' it.
                        iSupplierID = ShowProductSupplierScreen(iProductID, 0, dCommission)
                    Else
                        Dim rsTrackableItem() As DataRow = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
                        If rsTrackableItem.Length > 0 Then
                            iSupplierID = rsTrackableItem(0)("SupplierID")
                        End If
                    End If
                End If
                ' A nonzero candidate passes only if it has exactly one commission row for the
                ' product, since several rows with a named supplier return 0.
                If ShowProductSupplierScreen(iProductID, iSupplierID, dCommission) = 0 Then
                    Return 0
                Else
                    Return iSupplierID
                End If
            Else
                If rsConnectionDefinitionComponent(0)("bCommissionPaidByServiceProvider") Then
                    iSupplierID = iServiceProviderID
                Else
                    iSupplierID = rsConnectionDefinitionComponent(0)("SupplierID")
                End If
                If ShowProductSupplierScreen(iProductID, iSupplierID, dCommission) = 0 Then
                    Return 0
                Else
                    Return iSupplierID
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns a supplier and sets its commission (country, then category, then 0). No commission
    ''' rows give 0; exactly one row gives that row's supplier whatever was asked; several rows give
    ''' 0 when a supplier was named, or a chooser dialog when it was 0, with 0 on cancel. The web
    ''' call sits before the Try, so its exceptions reach the caller; GetRestrictedSupplier turns
    ''' them into 0.
    ''' </summary>
    Private Function ShowProductSupplierScreen(ByVal iProductID As Integer, Optional ByVal iSupplierID As Integer = 0, Optional ByRef dCommission As Decimal = 0) As Integer
        Dim dsProductCommission As DataSet = Calritro.View.Common.Common.oWs.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
        Dim dtProductCommission As DataTable = dsProductCommission.Tables("tblProductCommission")
        Try
            If dtProductCommission Is Nothing OrElse dtProductCommission.Rows.Count = 0 Then Return 0
            If dtProductCommission.Rows.Count = 1 Then
                Dim rsProductCommission As DataRow = dtProductCommission.Rows(0)
                dCommission = IIf(IsDBNull(rsProductCommission("CountryCommission")), IIf(IsDBNull(rsProductCommission("CategoryCommission")), 0, rsProductCommission("CategoryCommission")), rsProductCommission("CountryCommission"))
                Return dtProductCommission.Rows(0)("SupplierID")
            ElseIf iSupplierID <> 0 Then
                Return 0
            Else
                If iSupplierID = 0 Then
                    Dim frmPSrvPro As New frmSaleHandsetTariffServiceProviders(dtProductCommission)
                    frmPSrvPro.CalritroOwner = Me
                    frmPSrvPro.StartPosition = FormStartPosition.CenterParent
                    If frmPSrvPro.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The supplier picked in the dialog is looked up again in the same table
                        ' to read its commission.
                        Dim rsProductCommission As DataRow = dtProductCommission.Select("SupplierID=" & frmPSrvPro.SupplierID)(0)
                        dCommission = IIf(IsDBNull(rsProductCommission("CountryCommission")), IIf(IsDBNull(rsProductCommission("CategoryCommission")), 0, rsProductCommission("CategoryCommission")), rsProductCommission("CountryCommission"))
                        Return frmPSrvPro.SupplierID
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' True when the definition's component of that type has no fixed supplier. Otherwise the
    ''' commission rows for the first argument (callers pass a product ID) under iSupplierID are
    ''' fetched and only a row carrying that supplier gives True. No component row throws on the (0)
    ''' index and yields False.
    ''' </summary>
    Private Function IsProductSupplierValid(ByVal iTrackableItemID As Integer, ByVal iSupplierID As Integer, ByVal iProductTypeID As Integer) As Boolean
        Try
            If IsDBNull(dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)(0)("SupplierID")) Then
                Return True
            Else
                Dim dsProductCommission As DataSet = Calritro.View.Common.Common.oWs.ProductCommissionBySupplierList(iSupplierID, iTrackableItemID, cSession.DealerCode)
                If Not dsProductCommission.Tables("tblProductCommission") Is Nothing Then
                    For Each dr As DataRow In dsProductCommission.Tables("tblProductCommission").Rows
                        If dr("SupplierID") = iSupplierID Then
                            Return True
                        End If
                    Next
                End If
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' True only when the web service returns at least one matrix row for the handset, tariff,
    ''' network and provider; no rows reach the end of the function and give the Boolean default
    ''' False, as does an exception.
    ''' </summary>
    Private Function IsHandsetTariffInMatrix(ByVal HandsetID As Integer, ByVal TariffID As Integer, ByVal NetworkID As Integer, ByVal ServiceProviderID As Integer) As Boolean
        Try
            Dim dsNetworkMatrix As DataSet
            dsNetworkMatrix = Calritro.View.Common.Common.oWs.HansetTariffInMetrix(NetworkID, ServiceProviderID, HandsetID, TariffID, cSession.DealerCode)
            Dim dtHandsetTariffInMatrixList As DataTable
            dtHandsetTariffInMatrixList = dsNetworkMatrix.Tables("tblHandsetTariffInMatrixList")
            If dtHandsetTariffInMatrixList.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' True when any commission row exists for the product under the given supplier; callers pass 0
    ''' for the first handset check and iServiceProviderID to test the chosen provider. No rows or
    ''' an error give False.
    ''' </summary>
    Private Function IsHasProductSupplier(ByVal iProductID As Integer, ByVal iSupplierID As Integer) As Boolean
        Try
            Dim dsProductCommission As DataSet = Calritro.View.Common.Common.oWs.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
            Dim dtProductCommission As DataTable = dsProductCommission.Tables("tblProductCommission")
            If dtProductCommission.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Ticks the same way as the parameterless overload, but the product IDs come from component
    ''' rows for the given connection ID, fetched from the web service in full and then filtered
    ''' locally.
    ''' </summary>
    Private Function DisplayConnectionComponentData(ByVal iConnectionID As Integer) As Boolean
        Try
            Dim dt As DataTable
            Dim CASS As New cCalritroAuthentication
            CASS.UserName = cSession.UserName
            CASS.Password = cSession.Password
            Common.oWS.cCalritroAuthenticationValue = CASS
            dt = Common.oWs.ConnectionComponentList(-1, cSession.DealerCode).Tables("tblConnectionComponent")
            For Each dr As DataRow In dt.Select("ConnectionID=" & iConnectionID)
                Dim i As Integer = 0
                For Each lItem As cListItems In chkServices.Items
                    If lItem.ID = dr("ProductID") Then
                        chkServices.SetItemChecked(i, True)
                        Exit For
                    End If
                    i += 1
                Next

                i = 0
                For Each lItem As cListItems In chkTariffOptions.Items
                    If lItem.ID = dr("ProductID") Then
                        chkTariffOptions.SetItemChecked(i, True)
                        Exit For
                    End If
                    i += 1
                Next

                i = 0
                For Each lItem As cListItems In chkInsurance.Items
                    If lItem.ID = dr("ProductID") Then
                        chkInsurance.SetItemChecked(i, True)
                        Exit For
                    End If
                    i += 1
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function
    ''' <summary>
    ''' Builds a Product from the cached product row, where each -1 argument means take the value
    ''' from the data. E.g. AddProduct(id, 4) on a handset with RetailPrice 199 and null CostPrice
    ''' gives price 199, cost 0, cashback from the row and commission looked up for provider 4. A
    ''' product ID missing from the cache returns the default Product with pProductID 0.
    ''' </summary>
    Private Function AddProduct(ByVal iProductID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal dCost As Decimal = -1, Optional ByVal TrackableItemID As Integer = -1, Optional ByVal DealerPrice As Decimal = -1) As Product
        Try

            Dim rsProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID)
            Dim CASS As New Calritro.View.Common.ws.cCalritroAuthentication
            CASS.UserName = cSession.UserName
            CASS.Password = cSession.Password
            Common.oWS.cCalritroAuthenticationValue = CASS
            Dim dtConnectionComponent As DataTable = Common.oWs.ConnectionComponentList(-1, cSession.DealerCode).Tables("tblConnectionComponent")
            Dim rsConnectionComponent() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID)

            Dim udtProduct As New Product
            If rsProduct.Length > 0 Then
                udtProduct.pProductID = iProductID
                udtProduct.pProductCode = rsProduct(0)("ProductCode")
                udtProduct.pName = rsProduct(0)("Name")
                udtProduct.pMake = IIf(IsDBNull(rsProduct(0)("Make")), "", rsProduct(0)("Make"))
                udtProduct.pModel = IIf(IsDBNull(rsProduct(0)("Model")), "", rsProduct(0)("Model"))
                udtProduct.pQty = 1
                udtProduct.pTax = 0
                udtProduct.pProductTypeID = rsProduct(0)("ProductTypeID")
                udtProduct.pProductClassID = rsProduct(0)("ProductClassID")
                udtProduct.pEBusinessProcessID = rsProduct(0)("EBusinessProcessID")
                udtProduct.pCommissionProviderID = iCommissionProviderID
                udtProduct.PaymentTermID = rsProduct(0)("PaymentTermID")
                If dPrice = -1 Then
                    ' A connection plan defaults to price 0, the same price the matrix paths give
                    ' the tariff line.
                    If udtProduct.pProductTypeID = 2 Then 'Connection Plan 
                        udtProduct.pPrice = 0
                    Else
                        udtProduct.pPrice = rsProduct(0)("RetailPrice")
                    End If
                Else
                    udtProduct.pPrice = dPrice
                End If

                If dCost = -1 Then
                    udtProduct.pCost = IIf(IsDBNull(rsProduct(0)("CostPrice")), 0, rsProduct(0)("CostPrice"))
                Else
                    udtProduct.pCost = dCost
                End If

                If dCashBack = -1 Then
                    udtProduct.pCashBack = IIf(IsDBNull(rsProduct(0)("CashBack")), 0, rsProduct(0)("CashBack"))
                Else
                    udtProduct.pCashBack = dCashBack
                End If

                If dCommission = -1 Then
                    ' pCommission is passed ByRef as a field of the local structure, so the lookup
                    ' writes straight into it; the 0 literals for price and cashback go to
                    ' temporaries and are discarded. With no price row pCommission keeps its
                    ' default 0.
                    GetProductPriceCommissionCashBack(udtProduct.pProductID, udtProduct.pCommissionProviderID, 0, udtProduct.pCommission, 0)
                Else
                    udtProduct.pCommission = dCommission
                End If

                If TrackableItemID > 0 Then
                    udtProduct.pTrackableItemID = TrackableItemID
                End If
                Return udtProduct

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Reads the first price, commission and cashback row for the session's country and site into
    ''' the ByRef outputs: commission falls back from country to category to 0 and null cashback
    ''' becomes 0. No row leaves the outputs unchanged and returns the default False.
    ''' </summary>
    Private Function GetProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, Optional ByRef dPrice As Decimal = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dCashBack As Decimal = 0) As Boolean
        Try
            Dim ds As DataSet = Calritro.View.Common.Common.oWs.ProductPriceCommissionCashBackList(cSession.CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, 0, cSession.DealerCode)
            Dim dtP As DataTable = ds.Tables("tblProductPriceCommissionCashBack")
            Dim rsP As DataRow
            If dtP.Rows.Count > 0 Then
                rsP = dtP.Rows(0)
                dPrice = rsP("RetailPrice")
                dCommission = IIf(IsDBNull(rsP("CountryCommission")), IIf(IsDBNull(rsP("CategoryCommission")), 0, rsP("CategoryCommission")), rsP("CountryCommission"))
                dCashBack = IIf(IsDBNull(rsP("CashBack")), 0, rsP("CashBack"))
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the three extras checklists with products of the definition's allowed classes: type 4
    ''' into chkTariffOptions, 6 into chkServices and 11 into chkInsurance. Each item is labelled
    ''' with name, currency symbol and price rounded to 2 places and keeps the product ID; its
    ''' ItemData stays empty until the item is checked. A network ID of 0 exits first and leaves the
    ''' lists as they were.
    ''' </summary>
    Private Sub ListServiceItem(ByVal ConnectionDefinitionID As Integer)
        Try
            Dim dPrice As Decimal
            Dim rows() As DataRow
            Dim iCount As Integer = 0
            Dim condition As String = ""
            If iNetworkID = 0 Then
                Exit Sub
            End If
            For Each dr As DataRow In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
                ' E.g. classes 7 and 9 build "ProductClassID=7 OR ProductClassID=9 OR ", and
                ' removing the last three characters drops the trailing "OR " to leave a valid OR
                ' chain.
                condition = condition & "ProductClassID=" & dr("ProductClassID") & " OR "
            Next
            If condition.Length > 0 Then
                condition = condition.Remove(condition.Length - 3, 3)
            Else
                condition = "1=0"
            End If
            ' Only products with bHasSupplier=1 are listed. With no class rows the filter matches
            ' no product, so the lists end up empty.
            rows = dtProduct.Select("bHasSupplier=1 and ProductTypeID=4 AND (" & condition & ")")
            Dim strData As String
            chkTariffOptions.Items.Clear()
            For Each dr As DataRow In rows
                dPrice = dtProduct.Select("ProductID=" & dr("ProductID"))(0)("RetailPrice")
                ' Decimal.Round uses banker's rounding by default, so a price of 5.125 shows as
                ' 5.12.
                strData = dr("Name") & " " & cSession.CurrencySymbol & Decimal.Round(dPrice, 2)
                Dim lItem As New cListItems(strData, dr("ProductID"))
                chkTariffOptions.Items.Add(lItem)
            Next

            rows = dtProduct.Select("bHasSupplier=1 and ProductTypeID=6 AND (" & condition & ")")
            chkServices.Items.Clear()
            For Each dr As DataRow In rows
                dPrice = dtProduct.Select("ProductID=" & dr("ProductID"))(0)("RetailPrice")
                strData = dr("Name") & " " & cSession.CurrencySymbol & Decimal.Round(dPrice, 2)
                Dim lItem As New cListItems(strData, dr("ProductID"))
                chkServices.Items.Add(lItem)
            Next

            rows = dtProduct.Select("bHasSupplier=1 and ProductTypeID=11 AND (" & condition & ")")
            chkInsurance.Items.Clear()
            For Each dr As DataRow In rows
                dPrice = dtProduct.Select("ProductID=" & dr("ProductID"))(0)("RetailPrice")
                strData = dr("Name") & " " & cSession.CurrencySymbol & Decimal.Round(dPrice, 2)
                Dim lItem As New cListItems(strData, dr("ProductID"))
                chkInsurance.Items.Add(lItem)
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Turns a product into a connection definition. The definition-component class rows for the
    ''' product's class are reduced to one row per service provider, the first seen winning. If
    ''' iSPID matches one of them that definition is returned, if only one provider exists its
    ''' definition is returned, otherwise the user picks. Cancel or an error returns 0, and the
    ''' product lookup before the Try throws to the caller if the ID is not cached.
    ''' </summary>
    Private Function ShowServiceProviderScreen(ByVal iProductID As Integer, Optional ByVal iSPID As Integer = 0) As Integer
        Dim iProductClassID As Integer = dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID")
        Dim rows() As DataRow = dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & iProductClassID)
        Dim dt As DataTable = dtConnectionDefinitionComponentProductClass.Clone
        For Each dr As DataRow In rows
            If dt.Select("ServiceProviderID=" & dr("ServiceProviderID")).Length = 0 Then
                dt.ImportRow(dr)
            End If
        Next
        Try
            If dt.Select("ServiceProviderID=" & iSPID).Length = 1 Then
                Return dt.Select("ServiceProviderID=" & iSPID)(0)("ConnectionDefinitionID")
            ElseIf dt.Rows.Count = 1 Then
                Return dt.Rows(0)("ConnectionDefinitionID")
            Else
                Dim frmPSrvPro As New frmSaleHandsetTariffServiceProviders(dt)
                frmPSrvPro.CalritroOwner = Me
                frmPSrvPro.StartPosition = FormStartPosition.CenterParent
                If frmPSrvPro.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Return frmPSrvPro.ConnectionDefinitionID
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Enforces each component's MultiplicityID against the count IsProductInConnection gives for
    ''' its product type; multiplicity 3 is not checked. The first breach shows a message built from
    ''' the type's text and the multiplicity text and returns the default False, as does a missing
    ''' definition.
    ''' </summary>
    Private Function ValidateConnection() As Boolean
        Try

            Dim rsConnectionDefinition As DataRow
            If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                rsConnectionDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            End If
            If rsConnectionDefinition Is Nothing Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                Exit Function
            End If
            Dim rsConnectionDefinitionComponent() As DataRow = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)

            For Each drConnectionDefinitionComponent As DataRow In rsConnectionDefinitionComponent
                Select Case drConnectionDefinitionComponent("MultiplicityID")
                    Case 1 ' 0..0
                        If IsProductInConnection(drConnectionDefinitionComponent("ProductTypeID")) <> 0 Then
                            MsgBox(GetErrorMessageByProductType(drConnectionDefinitionComponent("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate"), MsgBoxStyle.Exclamation, "calritro connect")
                            Exit Function
                        End If
                    Case 2 ' 0..1
                        If IsProductInConnection(drConnectionDefinitionComponent("ProductTypeID")) > 1 Then
                            MsgBox(GetErrorMessageByProductType(drConnectionDefinitionComponent("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate"), MsgBoxStyle.Exclamation, "calritro connect")
                            Exit Function
                        End If
                    Case 3
                      
                    Case 4 ' 1..1
                        If IsProductInConnection(drConnectionDefinitionComponent("ProductTypeID")) <> 1 Then
                            MsgBox(GetErrorMessageByProductType(drConnectionDefinitionComponent("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate"), MsgBoxStyle.Exclamation, "calritro connect")
                            Exit Function
                        End If
                    Case 5 ' 1..n
                        If IsProductInConnection(drConnectionDefinitionComponent("ProductTypeID")) < 1 Then
                            MsgBox(GetErrorMessageByProductType(drConnectionDefinitionComponent("ProductTypeID")) & GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                            Exit Function
                        End If
                End Select
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Counts products of a type in the current selection: 1 if the handset or tariff Tag has that
    ''' type, 1 for type 5 whatever the SIM combo holds, otherwise the total checked count of the
    ''' first checklist (tariff options, services, insurance) with a checked item of that type. E.g.
    ''' three checked services, one of type 6, give 3 for type 6. No match gives 0, and an empty Tag
    ''' casts to type 0 so it never matches.
    ''' </summary>
    Private Function IsProductInConnection(ByVal iProductTypeID As Integer) As Integer
        Try
            Dim udtProduct As Product
            If CType(txtHandsetName.Tag, Product).pProductTypeID = iProductTypeID Then
                Return 1
            End If
            If CType(txtTariffName.Tag, Product).pProductTypeID = iProductTypeID Then
                Return 1
            End If
            If iProductTypeID = 5 Then Return 1 ' Sim Card
            Dim i As Integer

            For Each i In chkTariffOptions.CheckedIndices
                ' ItemData holds the Product that the ItemCheck handlers stored when the item was
                ' checked.
                udtProduct = CType(CType(chkTariffOptions.Items(i), cListItems).ItemData, Product)
                If udtProduct.pProductTypeID = iProductTypeID Then
                    Return chkTariffOptions.CheckedIndices.Count
                End If
            Next

            For Each i In chkServices.CheckedIndices
                udtProduct = CType(CType(chkServices.Items(i), cListItems).ItemData, Product)
                If udtProduct.pProductTypeID = iProductTypeID Then
                    Return chkServices.CheckedIndices.Count
                End If
            Next

            For Each i In chkInsurance.CheckedIndices
                udtProduct = CType(CType(chkInsurance.Items(i), cListItems).ItemData, Product)
                If udtProduct.pProductTypeID = iProductTypeID Then
                    Return chkInsurance.CheckedIndices.Count
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns the leading text of a validation message for a product type; type 3 and unlisted
    ''' types give Nothing, which concatenates as an empty string.
    ''' </summary>
    Private Function GetErrorMessageByProductType(ByVal iProductTypeID As Integer) As String
        Select Case iProductTypeID
            Case 1 'Handset
                Return GetResourceString("frmSaleConnectionWizard_HandsetValidate")
            Case 2 'Connection Plan 
                Return GetResourceString("frmSaleConnectionWizard_TariffValidate")
            Case 3 ' Tariff Service
            Case 4 ' Insurance
                Return GetResourceString("frmSaleConnectionWizard_TariffOptionValidate")
            Case 5 ' Sim Card
                Return GetResourceString("frmSaleConnectionWizard_SimCardValidate")
            Case 6 ' Service
                Return GetResourceString("frmSaleConnectionWizard_ServiceValidate")
            Case 11 ' Insurance Excess
                Return GetResourceString("frmSaleConnectionWizard_InsuranceValidate")
        End Select
    End Function
    ''' <summary>
    ''' Writes one component row per chosen product, in the order handset, tariff, SIM, tariff
    ''' options, services, insurance, and rebuilds iProductIDs and iTrackableItemIDs as it goes. It
    ''' needs iConnectionID, so SetConnectionData must run first. If a row fails, the exception from
    ''' AddConnectionCommponentRow is shown and False returned, with rows already added left in
    ''' dtConnComponent.
    ''' </summary>
    Private Function SetConnectionComponentData() As Boolean
        Try
            Dim udtProduct As Product
            Dim drConnectionComponent As DataRow
            ' ReDim to -1 gives empty arrays with upper bound -1, so the first append in
            ' AddConnectionCommponentRow grows each to length 1.
            ReDim iProductIDs(-1)
            ReDim iTrackableItemIDs(-1)
            If txtHandsetName.Tag IsNot Nothing Then
                udtProduct = CType(txtHandsetName.Tag, Product)
                drConnectionComponent = AddConnectionCommponentRow(udtProduct)
                dtConnComponent.Rows.Add(drConnectionComponent)
            End If

            If txtTariffName.Tag IsNot Nothing Then
                udtProduct = CType(txtTariffName.Tag, Product)
                dtConnComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            End If

            If cboSimCard.Tag IsNot Nothing Then
                udtProduct = CType(cboSimCard.Tag, Product)
                dtConnComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            End If

            For Each i As Integer In chkTariffOptions.CheckedIndices
                udtProduct = CType(CType(chkTariffOptions.Items(i), cListItems).ItemData, Product)
                dtConnComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            Next

            For Each i As Integer In chkServices.CheckedIndices
                udtProduct = CType(CType(chkServices.Items(i), cListItems).ItemData, Product)
                dtConnComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            Next


            For Each i As Integer In chkInsurance.CheckedIndices
                udtProduct = CType(CType(chkInsurance.Items(i), cListItems).ItemData, Product)
                dtConnComponent.Rows.Add(AddConnectionCommponentRow(udtProduct))
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Builds the row without adding it; the caller adds it. Lines with a stock item record
    ''' TrackableItemID and go into iTrackableItemIDs, others into iProductIDs, so each line lands
    ''' in exactly one array. E.g. a handset with item 55 and a tariff give iTrackableItemIDs {55}
    ''' and iProductIDs {tariff ID}. ProductTypeID is read again from the cache, which throws if the
    ''' product is not there.
    ''' </summary>
    Private Function AddConnectionCommponentRow(ByVal udtProduct As Product) As DataRow
        Try
            Dim drConnComponent As DataRow = dtConnComponent.NewRow
            drConnComponent("ConnectionID") = iConnectionID
            drConnComponent("ProductID") = udtProduct.pProductID
            drConnComponent("Quantity") = udtProduct.pQty
            If udtProduct.pTrackableItemID <> 0 Then
                drConnComponent("TrackableItemID") = udtProduct.pTrackableItemID
                ReDim Preserve iTrackableItemIDs(iTrackableItemIDs.GetUpperBound(0) + 1)
                iTrackableItemIDs(iTrackableItemIDs.Length - 1) = udtProduct.pTrackableItemID
            Else
                ReDim Preserve iProductIDs(iProductIDs.GetUpperBound(0) + 1)
                iProductIDs(iProductIDs.Length - 1) = udtProduct.pProductID
            End If
            drConnComponent("CommissionProviderID") = udtProduct.pCommissionProviderID
            drConnComponent("ProductTypeID") = dtProduct.Select("ProductID =" & udtProduct.pProductID)(0)("ProductTypeID")
            Return drConnComponent
        Catch ex As Exception
            ' Rethrowing keeps the original exception for SetConnectionComponentData to report.
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Creates the connection row from the definition and the session, takes iConnectionID from
    ''' whatever ConnectionID value dtConnection gives a new row, and records the tariff as
    ''' MainTariffID. A missing definition throws on (0), is shown, and returns the default False,
    ''' which stops Complete.
    ''' </summary>
    Private Function SetConnectionData() As Boolean
        Try
            Dim drConnection As DataRow

            drConnection = dtConnection.NewRow
            iConnectionID = drConnection("ConnectionID")
            Dim rsConnectionDefinition As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            drConnection("ConnectionDefinitionID") = rsConnectionDefinition("ConnectionDefinitionID")
            drConnection("ConnectionTypeID") = rsConnectionDefinition("ConnectionTypeID")
            drConnection("bPrePay") = rsConnectionDefinition("bPrePay")
            drConnection("SiteID") = cSession.LogedInSiteID
            drConnection("EmployeeID") = cSession.LogedInEmployeeID
            drConnection("bActive") = 1
            drConnection("MainTariffID") = CType(txtTariffName.Tag, Product).pProductID
            dtConnection.Rows.Add(drConnection)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
#End Region

#Region "Dialog Events"

    ''' <summary>
    ''' Resets the controls and their Tags for a fresh selection; fields such as
    ''' iConnectionDefinitionID, iServiceProviderID, iNetworkID and iProductIDs keep their values.
    ''' </summary>
    Private Sub ClearControls()
        txtHandsetName.Text = ""
        txtHandsetName.Tag = Nothing
        txtTariffName.Text = ""
        txtTariffName.Tag = Nothing
        chkInsurance.Items.Clear()
        chkServices.Items.Clear()
        chkTariffOptions.Items.Clear()
        cboSimCard.DataSource = Nothing
        cboSimCard.Tag = Nothing
        cboSimCard.Enabled = False
        bNonMobileConnection = False
    End Sub

#End Region

#Region "Form and Button Events"

    Private Sub frmDealsConnectionWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Opens frmProductSearchForChannels modally with this form as CalritroOwner and iNetworkID
    ''' among its arguments; any exception only sets gbAbortPregressThread.
    ''' </summary>
    Private Sub btnPhoneBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhoneBrowse.Click
        Try
            Dim frmDSrch As New frmProductSearchForChannels(SaleOrderChannel.All, 1, 0, 0, False, False, PriceType.Consumer, iNetworkID, 0, False, Nothing, False, 0, 0, 0, 0, False)
            frmDSrch.CalritroOwner = Me
            frmDSrch.StartPosition = FormStartPosition.CenterParent
            frmDSrch.ShowDialog()
            frmDSrch.Dispose()
        Catch ex As Exception
            gbAbortPregressThread = True
        End Try
    End Sub

    Private Sub btnTariffBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTariffBrowse.Click
        Try
            ' The held handset's product ID is passed to the search; with no handset the Tag casts
            ' to a default Product and 0 is passed.
            Dim frmDSrch As New frmProductSearchForChannels(SaleOrderChannel.All, 2, CType(txtHandsetName.Tag, Product).pProductID, 0, False, False, PriceType.Consumer, iNetworkID, 0, False, Nothing, False, 0, 0, 0, 0, False)

            frmDSrch.CalritroOwner = Me
            frmDSrch.StartPosition = FormStartPosition.CenterParent
            frmDSrch.ShowDialog()
            frmDSrch.Dispose()
        Catch ex As Exception
            gbAbortPregressThread = True
        End Try
    End Sub

    ''' <summary>
    ''' The three steps must run in this order: validation, the connection row (which sets
    ''' iConnectionID), then the component rows (which rebuild the ID arrays). Only then are the
    ''' definition, arrays and tariff cashback pushed to the owner; the casts throw if CalritroOwner
    ''' is not a frmDealsDetails, and this handler has no Try.
    ''' </summary>
    Private Sub btnComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        If Not ValidateConnection() Then Exit Sub
        If Not SetConnectionData() Then Exit Sub
        If Not SetConnectionComponentData() Then Exit Sub

        CType(CalritroOwner, frmDealsDetails).ConnectionDefinitionID = iConnectionDefinitionID
        CType(CalritroOwner, frmDealsDetails).SelectedProductIDs = iProductIDs
        CType(CalritroOwner, frmDealsDetails).SelectedTrackableItemIDs = iTrackableItemIDs
        CType(CalritroOwner, frmDealsDetails).CashBack = CType(txtTariffName.Tag, Product).pCashBack

        Me.Close()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so setting e.NewValue to Unchecked refuses a
    ''' check. The supplier test also runs on unchecking, so removing a service can open a supplier
    ''' dialog too. A checked service is stored with the restricted supplier as commission provider
    ''' and the commission ShowProductSupplierScreen returned.
    ''' </summary>
    Private Sub chkServices_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkServices.ItemCheck
        Dim dCommission As Decimal
        Dim IS_ID As Integer = CType(chkServices.Items(e.Index), cListItems).ID
        Dim iSupplierID As Integer = GetRestrictedSupplier(IS_ID, dCommission)
        If iSupplierID = 0 Then
            MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.Information, "calritro connect")
            e.NewValue = CheckState.Unchecked
            Exit Sub
        End If
        IS_ID = CType(chkServices.Items(e.Index), cListItems).ID

        If e.NewValue = CheckState.Checked Then
            CType(chkServices.Items(e.Index), cListItems).ItemData = AddProduct(IS_ID, iSupplierID, dCommission, -1, -1)
        Else
            CType(chkServices.Items(e.Index), cListItems).ItemData = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Here the supplier only decides whether the check is allowed; the stored product uses
    ''' iServiceProviderID and a looked-up commission (-1).
    ''' </summary>
    Private Sub chkTariffOptions_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkTariffOptions.ItemCheck
        Dim dCommission As Decimal
        Dim TO_ID As Integer = CType(chkTariffOptions.Items(e.Index), cListItems).ID
        Dim iSupplierID As Integer = GetRestrictedSupplier(TO_ID, dCommission)
        If iSupplierID = 0 Then
            MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.Information, "calritro connect")
            e.NewValue = CheckState.Unchecked
            Exit Sub
        End If
        If e.NewValue = CheckState.Checked Then
            CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = AddProduct(TO_ID, iServiceProviderID, -1, -1, -1)
        Else
            CType(chkTariffOptions.Items(e.Index), cListItems).ItemData = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Only a check runs the supplier test; unchecking just clears ItemData. The stored product
    ''' carries the restricted supplier and its commission, as for services.
    ''' </summary>
    Private Sub chkInsurance_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkInsurance.ItemCheck
        Dim dCommission As Decimal
        Dim I_ID As Integer = CType(chkInsurance.Items(e.Index), cListItems).ID
        Dim iSupplierID As Integer
        If e.NewValue = CheckState.Checked Then
            iSupplierID = GetRestrictedSupplier(I_ID, dCommission)
            If iSupplierID = 0 Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.Information, "calritro connect")
                e.NewValue = CheckState.Unchecked
                Exit Sub
            End If
            CType(chkInsurance.Items(e.Index), cListItems).ItemData = AddProduct(I_ID, iSupplierID, dCommission, -1, -1)
        Else
            CType(chkInsurance.Items(e.Index), cListItems).ItemData = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Only clears the selection; the form stays open and nothing is written to the caller's
    ''' tables.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ClearControls()
    End Sub


#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The blank row's ID 0 clears the SIM Tag; any other value rebuilds the Product for the
    ''' current provider. Binding and programmatic SelectedValue changes can raise this as well as a
    ''' user's choice.
    ''' </summary>
    Private Sub cboSimCard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSimCard.SelectedIndexChanged
        If cboSimCard.SelectedValue = 0 Then
            cboSimCard.Tag = Nothing
            Exit Sub
        End If
        Dim pProduct As Product = AddProduct(cboSimCard.SelectedValue, iServiceProviderID)
        cboSimCard.Tag = pProduct
    End Sub
End Class
