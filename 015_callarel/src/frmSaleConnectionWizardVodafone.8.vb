' Turns rows from the form's cached product, trackable item, connection component and product
' class tables into Product line items for the connection wizard. AddProduct works from a product
' ID, while AddTrackableItem first looks up the product behind a serialised item. Both take
' defaults from the product row and use an optional argument instead only when it differs from the
' -1 sentinel. Missing commissions come from GetProductPriceCommissionCashBack. Both also set
' form-level state that later steps read, such as miConnectionDurationForGP. On an exception or an
' unknown ID, the function reaches End Function without a Return, so the caller gets the default
' value for Product.
Option Compare Text
Imports calritro.cardtransaction
Imports Calritro.View.Common
Imports Calritro.Reports.clsSalesReceiptPrint
Partial Public Class frmSaleConnectionWizardVodafone
    Inherits callarel.frmBase

#Region "Common functionality"

    ''' <summary>
    ''' Every optional Decimal or Integer defaulting to -1 means "take the stored or calculated
    ''' value", so a real value of -1 can never be passed as an override. bDealItem matters only
    ''' when dPrice is also supplied.
    ''' </summary>
    Private Function AddProduct(ByVal iProductID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, _
        Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, _
        Optional ByVal bDealItem As Boolean = False, Optional ByVal NonSaleStaffCommission As Decimal = -1, Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonSaleStaffCommissionForGP As Decimal = -1, Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, Optional ByVal dSubsidyMargin As Decimal = -1, Optional ByVal dHandsetSubsidyCommissionForGP As Decimal = -1, Optional ByVal dFOCAmountForSale As Decimal = -1, Optional ByVal dUpgradePremiumForSale As Decimal = -1) As Product
        Try
            ' The filter is built by concatenating the ID. A zero-length result skips the whole
            ' body and leaves the function with no Return.
            Dim drs As DataRow() = dtProduct.Select("ProductID=" & iProductID)
            ' Components already on the connection for this product. They are used only in edit
            ' mode, to keep the commission provider already recorded.
            Dim drsConnectionComponent As DataRow() = dtConnectionComponent.Select("ProductID=" & iProductID)
            Dim objProduct As New Product
            If drs.Length > 0 Then
                objProduct.pProductID = iProductID
                objProduct.pProductCode = drs(0)("ProductCode")
                objProduct.pName = drs(0)("Name")
                objProduct.pMake = IIf(IsDBNull(drs(0)("Make")), "", drs(0)("Make"))
                objProduct.pModel = IIf(IsDBNull(drs(0)("Model")), "", drs(0)("Model"))
                objProduct.pQty = 1
                objProduct.pTax = 0
                objProduct.pProductTypeID = drs(0)("ProductTypeID")
                objProduct.pProductClassID = drs(0)("ProductClassID")
                ' Product types 2 and 3 take the GP connection duration from their own product
                ' class, and DBNull becomes 0. Indexing (0) on an empty class lookup throws, and
                ' the Catch below reports it.
                If drs(0)("ProductTypeID") = 2 Or drs(0)("ProductTypeID") = 3 Then
                    miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & drs(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & drs(0)("ProductClassID"))(0)("ConnectionDuration"))
                Else
                    ' For any other product type, the duration comes from the first component of
                    ' type 2 or 3 on the connection. If there is none, miConnectionDurationForGP
                    ' keeps whatever an earlier call left in it.
                    If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                        Dim drsProductType As DataRow() = dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3")
                        Dim drsProduct As DataRow() = dtProduct.Select("ProductID=" & drsProductType(0)("ProductID"))
                        miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & drsProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & drsProduct(0)("ProductClassID"))(0)("ConnectionDuration"))
                    Else

                    End If

                End If
                objProduct.pEBusinessProcessID = drs(0)("EBusinessProcessID")
                ' Form-level field, overwritten by each added product, so it holds the process of
                ' the last one added.
                intEBusinessProcessID = drs(0)("EBusinessProcessID")
                objProduct.pDealerPrice = drs(0)("DealerPrice")
                objProduct.PaymentTermID = drs(0)("PaymentTermID")
                ' With no price given, type 2 is priced at 0 and everything else at RetailPrice.
                ' With a price and bDealItem, the value passed is ignored and the price of the
                ' tariff Product held in cmbTariffSearch.Tag is used. For example, dPrice:=0 with
                ' bDealItem:=True gives the tag's price, not 0.
                If dPrice = -1 Then
                    If objProduct.pProductTypeID = 2 Then
                        objProduct.pPrice = 0
                    Else
                        objProduct.pPrice = drs(0)("RetailPrice")
                    End If
                Else
                    If bDealItem Then
                        objProduct.pPrice = CType(cmbTariffSearch.Tag, Product).pPrice
                    Else
                        objProduct.pPrice = dPrice
                    End If
                End If
                ' When editing, a provider already stored on an existing component wins over
                ' iCommissionProviderID. Otherwise the argument is used as given.
                If bIsEditConnection Then
                    If drsConnectionComponent.Length > 0 Then
                        objProduct.pCommissionProviderID = drsConnectionComponent(0)("CommissionProviderID")
                    Else
                        objProduct.pCommissionProviderID = iCommissionProviderID
                    End If
                Else
                    objProduct.pCommissionProviderID = iCommissionProviderID
                End If
                ' Default cost is CostPrice, with DBNull becoming 0. In edit mode, the Cost
                ' already stored on this connection's component for the same product replaces it.
                objProduct.pCost = IIf(IsDBNull(drs(0)("CostPrice")), 0, drs(0)("CostPrice"))
                If bIsEditConnection Then
                    If dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "AND ProductID =" & iProductID).Length > 0 Then
                        Dim dNewCost As Decimal = dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "AND ProductID =" & iProductID)(0)("Cost")
                        objProduct.pCost = dNewCost
                    End If
                End If
                If dCashBack = -1 Then
                    objProduct.pCashBack = IIf(IsDBNull(drs(0)("CashBack")), 0, drs(0)("CashBack"))
                Else
                    objProduct.pCashBack = dCashBack
                End If
                ' The lookup runs if any of the four commission values is missing. Only the
                ' missing ones are copied from the results, which are read from the locals passed
                ' in and stay 0 unless the call writes to them. For example, dCommission:=10 with
                ' the rest at -1 fills three values from the lookup, and the block below then sets
                ' pCommission to 10.
                If dCommission = -1 Or dCommissionForGP = -1 Or dNonSaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then
                    Dim dPriceForGP As Decimal = 0
                    Dim dCommissionPrice As Decimal = 0
                    Dim dNonSaleStaffPriceForGP As Decimal = 0
                    Dim dNonSaleStaffCommissionPrice As Decimal = 0
                    Dim dCashBackAmount As Decimal = 0
                    GetProductPriceCommissionCashBack(objProduct.pProductID, objProduct.pCommissionProviderID, 0, dCommissionPrice, dCashBackAmount, dNonSaleStaffCommissionPrice, dPriceForGP, dNonSaleStaffPriceForGP, 0, 0)
                    If dCommission = -1 Then
                        objProduct.pCommission = dCommissionPrice
                    End If
                    If NonSaleStaffCommission = -1 Then
                        objProduct.pNonSaleStaffCommission = dNonSaleStaffCommissionPrice
                    End If
                    If dCommissionForGP = -1 Then
                        objProduct.pCommissionForGP = dPriceForGP
                    End If
                    If dNonSaleStaffCommissionForGP = -1 Then
                        objProduct.pNonSaleStaffCommissionForGP = dNonSaleStaffPriceForGP
                    End If
                End If
                ' Values supplied by the caller are applied after the lookup, so they always win
                ' over calculated ones.
                If dCommission <> -1 Then
                    objProduct.pCommission = dCommission
                End If
                If dCommissionForGP <> -1 Then
                    objProduct.pCommissionForGP = dCommissionForGP
                End If
                If dNonSaleStaffCommissionForGP <> -1 Then
                    objProduct.pNonSaleStaffCommissionForGP = dNonSaleStaffCommissionForGP
                End If
                If NonSaleStaffCommission <> -1 Then
                    objProduct.pNonSaleStaffCommission = NonSaleStaffCommission
                End If
                ' With no rule ID supplied, the call receives the product's current
                ' pCustomerHandsetSubsidyRuleID, and its local outputs are discarded afterwards. A
                ' supplied rule ID is stored directly.
                If iCustomerHandsetSubsidyRuleID = -1 Then
                    Dim dNonSaleStaffPriceForGP As Decimal = 0
                    Dim dNonSaleStaffCommissionPrice As Decimal = 0
                    Dim dPriceForGP As Decimal = 0
                    Dim dCommissionPrice As Decimal = 0
                    Dim dCashBackAmount As Decimal = 0
                    GetProductPriceCommissionCashBack(objProduct.pProductID, objProduct.pCommissionProviderID, dPriceForGP, dCommissionPrice, dCashBackAmount, dNonSaleStaffCommissionPrice, dNonSaleStaffPriceForGP, 0, objProduct.pCustomerHandsetSubsidyRuleID, 0)
                Else
                    objProduct.pCustomerHandsetSubsidyRuleID = iCustomerHandsetSubsidyRuleID
                End If
                ' Same pattern for the subsidy margin: without an override, the product's
                ' pSubsidyMargin is passed as the last argument. A value other than -1 is stored
                ' as given.
                If dSubsidyMargin = -1 Then
                    Dim dSubsidyMarginCash As Decimal = 0
                    Dim dSubsidyMarginNonStaffCommission As Decimal = 0
                    Dim dSubsidyMarginNonStaffCommissionForGP As Decimal = 0
                    Dim dSubsidyMarginCashBack As Decimal = 0
                    Dim dSubsidyMarginCommission As Decimal = 0
                    Dim dSubsidyMarginCommissionForGP As Decimal = 0
                    Dim iCommissionProviderIDSubsidyMargin As Integer = 0
                    GetProductPriceCommissionCashBack(objProduct.pProductID, objProduct.pCommissionProviderID, dSubsidyMarginCash, dSubsidyMarginCommission, dSubsidyMarginCashBack, dSubsidyMarginNonStaffCommission, dSubsidyMarginCommissionForGP, dSubsidyMarginNonStaffCommissionForGP, iCommissionProviderIDSubsidyMargin, objProduct.pSubsidyMargin)
                Else
                    objProduct.pSubsidyMargin = dSubsidyMargin
                End If

                ' DBNull tax rate becomes 0. pTax itself stays 0 here.
                objProduct.pTaxRate = IIf(IsDBNull(drs(0)("TaxRate")), 0, drs(0)("TaxRate"))
                ' Form-level product type, again left at the type of the most recently added
                ' product.
                iProductType = drs(0)("ProductTypeID")
                ' For a plain product, the actual cost is the cost worked out above, including any
                ' edit-mode override.
                objProduct.pActualCost = objProduct.pCost
                ' System setting 124 with Value "2" turns on actual-cost use. A missing settings
                ' table, a missing row or any other value leaves it off.
                If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value") = "2" Then
                        objProduct.pUseActualCost = True
                    Else
                        objProduct.pUseActualCost = False
                    End If
                Else
                    objProduct.pUseActualCost = False
                End If
                Return objProduct
            End If
        Catch exp As Exception
            ' The error is only shown, not rethrown, so the caller must be ready for an empty
            ' result.
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Same sentinel rules as AddProduct, but the product ID is resolved through dtTrackableItem
    ''' first, and there is no deal-item pricing option.
    ''' </summary>
    Private Function AddTrackableItem(ByVal iTrackableItemID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, _
                                      Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, _
                                      Optional ByVal NonSaleStaffCommission As Decimal = -1, _
                                      Optional ByVal dCommissionForGP As Decimal = -1, _
                                      Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, Optional ByVal dSubsidyMargin As Decimal = -1) As Product

        Try
            ' An unknown trackable item gives an empty array, so the (0) on the next line throws
            ' and the Catch reports it.
            Dim drsTrackableItem As DataRow() = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
            Dim iProductID As Integer = drsTrackableItem(0)("ProductID")
            Dim drs As DataRow() = dtProduct.Select("ProductID=" & iProductID)
            Dim drsConnectionComponent As DataRow() = dtConnectionComponent.Select("ProductID=" & iProductID)
            If drs.Length > 0 Then
                Dim objProduct As New Product
                objProduct.pProductID = iProductID
                objProduct.pProductCode = drs(0)("ProductCode")
                objProduct.pName = drs(0)("Name")
                objProduct.pMake = IIf(IsDBNull(drs(0)("Make")), "", drs(0)("Make"))
                objProduct.pModel = IIf(IsDBNull(drs(0)("Model")), "", drs(0)("Model"))
                objProduct.pQty = 1
                objProduct.pProductTypeID = drs(0)("ProductTypeID")
                ' Same GP connection-duration rule as in AddProduct: types 2 and 3 read their own
                ' class, and other types use the first type 2 or 3 component. If neither applies,
                ' the previous value is kept.
                If drs(0)("ProductTypeID") = 2 Or drs(0)("ProductTypeID") = 3 Then
                    miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & drs(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & drs(0)("ProductClassID"))(0)("ConnectionDuration"))
                Else
                    If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                        Dim drsProductType As DataRow() = dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3")
                        Dim drsProduct As DataRow() = dtProduct.Select("ProductID=" & drsProductType(0)("ProductID"))
                        miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & drsProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & drsProduct(0)("ProductClassID"))(0)("ConnectionDuration"))
                    Else

                    End If

                End If
                objProduct.PaymentTermID = drs(0)("PaymentTermID")
                ' Same edit-mode provider rule as AddProduct, folded into one condition. And
                ' evaluates both sides, which is harmless here because both are plain comparisons.
                If bIsEditConnection And drsConnectionComponent.Length > 0 Then
                    objProduct.pCommissionProviderID = drsConnectionComponent(0)("CommissionProviderID")
                Else
                    objProduct.pCommissionProviderID = iCommissionProviderID
                End If
                ' Unlike AddProduct, type 2 is not forced to 0. A DBNull RetailPrice becomes 0.
                If dPrice = -1 Then
                    objProduct.pPrice = IIf(IsDBNull(drs(0)("RetailPrice")), 0, drs(0)("RetailPrice"))
                Else
                    objProduct.pPrice = dPrice
                End If
                ' Same fill-then-override order as AddProduct: missing commissions come from the
                ' lookup, and supplied ones replace them afterwards.
                If dCommission = -1 Or dCommissionForGP = -1 Or dNonsaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then
                    Dim dCommissionPrice As Decimal = 0
                    Dim dPriceForGP As Decimal = 0
                    Dim dNonSaleStaffCommissionPrice As Decimal = 0
                    Dim dNonSaleStaffPriceForGP As Decimal = 0
                    Dim dCashBackAmount As Decimal = 0
                    GetProductPriceCommissionCashBack(objProduct.pProductID, objProduct.pCommissionProviderID, 0, dCommissionPrice, dCashBackAmount, dNonSaleStaffCommissionPrice, dPriceForGP, dNonSaleStaffPriceForGP, 0, 0)
                    If dCommission = -1 Then
                        objProduct.pCommission = dCommissionPrice
                    End If
                    If NonSaleStaffCommission = -1 Then
                        objProduct.pNonSaleStaffCommission = dNonSaleStaffCommissionPrice
                    End If
                    If dCommissionForGP = -1 Then
                        objProduct.pCommissionForGP = dPriceForGP
                    End If
                    If dNonsaleStaffCommissionForGP = -1 Then
                        objProduct.pNonSaleStaffCommissionForGP = dNonSaleStaffPriceForGP
                    End If
                End If
                If dCommission <> -1 Then
                    objProduct.pCommission = dCommission
                End If
                If dCommissionForGP <> -1 Then
                    objProduct.pCommissionForGP = dCommissionForGP
                End If
                If dNonsaleStaffCommissionForGP <> -1 Then
                    objProduct.pNonSaleStaffCommissionForGP = dNonsaleStaffCommissionForGP
                End If
                If NonSaleStaffCommission <> -1 Then
                    objProduct.pNonSaleStaffCommission = NonSaleStaffCommission
                End If
                ' With no rule ID, the product's current rule ID goes into the lookup and the
                ' local outputs are thrown away. Otherwise the argument is stored.
                If iCustomerHandsetSubsidyRuleID = -1 Then
                    Dim dCommissionPrice As Decimal = 0
                    Dim dPriceForGP As Decimal = 0
                    Dim dNonSaleStaffCommissionPrice As Decimal = 0
                    Dim dNonSaleStaffPriceForGP As Decimal = 0
                    Dim dCashBackAmount As Decimal = 0
                    GetProductPriceCommissionCashBack(objProduct.pProductID, objProduct.pCommissionProviderID, dCommissionPrice, dPriceForGP, dCashBackAmount, dNonSaleStaffCommissionPrice, dNonSaleStaffPriceForGP, 0, objProduct.pCustomerHandsetSubsidyRuleID, 0)
                Else
                    objProduct.pCustomerHandsetSubsidyRuleID = iCustomerHandsetSubsidyRuleID
                End If
                ' Subsidy margin follows the same rule as in AddProduct: the lookup receives
                ' pSubsidyMargin unless an override other than -1 is given.
                If dSubsidyMargin = -1 Then
                    Dim dSubsidyMarginCash As Decimal = 0
                    Dim dSubsidyMarginNonStaffCommission As Decimal = 0
                    Dim dSubsidyMarginNonStaffCommissionForGP As Decimal = 0
                    Dim dSubsidyMarginCashBack As Decimal = 0
                    Dim dSubsidyMarginCommission As Decimal = 0
                    Dim dSubsidyMarginCommissionForGP As Decimal = 0
                    Dim iCommissionProviderIDSubsidyMargin As Integer = 0
                    GetProductPriceCommissionCashBack(objProduct.pProductID, objProduct.pCommissionProviderID, dSubsidyMarginCash, dSubsidyMarginCommission, dSubsidyMarginCashBack, dSubsidyMarginNonStaffCommission, dSubsidyMarginCommissionForGP, dSubsidyMarginNonStaffCommissionForGP, iCommissionProviderIDSubsidyMargin, objProduct.pSubsidyMargin)
                Else
                    objProduct.pSubsidyMargin = dSubsidyMargin
                End If
                objProduct.pTaxRate = IIf(IsDBNull(drs(0)("TaxRate")), 0, drs(0)("TaxRate"))
                objProduct.pTax = 0
                objProduct.pTrackableItemID = iTrackableItemID
                objProduct.pProductClassID = drs(0)("ProductClassID")
                ' The whole trackable item row is kept on the product, not just a number taken
                ' from it.
                objProduct.pTrackableFormatNumber = drsTrackableItem(0)
                ' Cash back and cost are always taken from the product row here. No edit-mode cost
                ' from the connection component is applied.
                objProduct.pCashBack = IIf(IsDBNull(drs(0)("CashBack")), 0, drs(0)("CashBack"))
                objProduct.pCost = IIf(IsDBNull(drs(0)("CostPrice")), 0, drs(0)("CostPrice"))
                ' The actual cost is the serialised item's own ActualCost, with DBNull becoming 0,
                ' so it can differ from the catalogue cost set just above.
                objProduct.pActualCost = IIf(IsDBNull(drsTrackableItem(0)("ActualCost")), 0, drsTrackableItem(0)("ActualCost"))
                ' Same rule as AddProduct: only setting 124 with Value "2" turns on actual-cost
                ' use.
                If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value") = "2" Then
                        objProduct.pUseActualCost = True
                    Else
                        objProduct.pUseActualCost = False
                    End If
                Else
                    objProduct.pUseActualCost = False
                End If
                ' DealerPrice is guarded against DBNull here, with DBNull becoming 0.
                objProduct.pDealerPrice = IIf(IsDBNull(drs(0)("DealerPrice")), 0, drs(0)("DealerPrice"))
                Return objProduct
            End If
        Catch exp As Exception
            ' The error is reported and the function ends without a Return, so the caller must
            ' handle an empty result.
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
#End Region

End Class
