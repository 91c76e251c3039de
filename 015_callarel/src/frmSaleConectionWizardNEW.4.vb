' Builds the Product objects that the sale connection wizard adds to a connection. It reads them
' from form-level tables: dtProduct, dtProductClass, dtConnectionComponent and dtTrackableItem.
' AddProduct starts from a product ID and AddTrackableItem from a trackable item's product. Both
' copy identity fields from the product row and record a connection duration in
' miConnectionDurationForGP as a side effect. Each commission argument left at the -1 sentinel is
' filled from GetProductPriceCommissionCashBack, and pUseActualCost is set from system setting
' 124. Any exception is shown in a message box, and the function then ends without reaching a
' Return statement, as it also does when no product row matches.
Option Compare Text

Imports Calritro.View.Common
Imports salestartariff_controller
Imports salestartariff_model
Imports System.Windows.Forms
Imports BelraTix
Imports WIA
Imports System.Drawing.Imaging


Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase
    ''' <summary>
    ''' Components of the connection being built or edited, searched by ProductID, ProductTypeID and
    ''' ConnectionID. Both builder methods call Select on it unconditionally, so it must be assigned
    ''' before either runs.
    ''' </summary>
    Private dtConnectionComponent As DataTable
    ''' <summary>
    ''' Set by AddProduct to the ProductTypeID of the last product it built; AddTrackableItem does
    ''' not change it.
    ''' </summary>
    Private iProductType As Integer
    ''' <summary>
    ''' ConnectionDuration of the connection's type-2 or type-3 product class, with DBNull read as
    ''' 0. It keeps its previous value when neither the product nor any component is of those types.
    ''' </summary>
    Private miConnectionDurationForGP As Integer
    ''' <summary>
    ''' Inside AddProduct the optional parameter of the same name shadows this field.
    ''' </summary>
    Private dUpgradePremiumForSale As Decimal

    ''' <summary>
    ''' Each optional Decimal defaults to -1, meaning "not supplied", so a real value of -1 cannot
    ''' be passed. Supplied values override what is read from the product row or the commission
    ''' lookup.
    ''' </summary>
    Private Function AddProduct(ByVal iProductID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal bDealItem As Boolean = False, Optional ByVal NonSaleStaffCommission As Decimal = -1, Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonSaleStaffCommissionForGP As Decimal = -1, Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, Optional ByVal dSubsidyMargin As Decimal = -1, Optional ByVal dHandsetSubsidyCommissionForGP As Decimal = -1, Optional ByVal dFOCAmountForSale As Decimal = -1, Optional ByVal dUpgradePremiumForSale As Decimal = -1) As Product
        Dim dProductCommission As Decimal
        Dim dProductNonSaleStaffCommission As Decimal
        Dim dProductCommissionForGP As Decimal
        Dim dProductNonSaleStaffCommissionForGP As Decimal

        Try

            ' The filter is built by concatenating the integer ID, so only the first matching row
            ' is used below.
            Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID)
            Dim drConnectionComponent() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID)
            Dim pProduct As New Product
            If drProduct.Length > 0 Then
                pProduct.pProductID = iProductID
                pProduct.pProductCode = drProduct(0)("ProductCode")
                pProduct.pName = drProduct(0)("Name")
                pProduct.pMake = IIf(IsDBNull(drProduct(0)("Make")), "", drProduct(0)("Make"))
                pProduct.pModel = IIf(IsDBNull(drProduct(0)("Model")), "", drProduct(0)("Model"))
                pProduct.pQty = 1
                pProduct.pTax = 0
                pProduct.pProductTypeID = drProduct(0)("ProductTypeID")
                pProduct.pProductClassID = drProduct(0)("ProductClassID")
                ' A type-2 or type-3 product takes the duration from its own class. Select(...)(0)
                ' throws if the class row is missing, which the Catch turns into a message box.
                ' IIf evaluates both branches, so the Select runs twice either way.
                If drProduct(0)("ProductTypeID") = 2 Or drProduct(0)("ProductTypeID") = 3 Then
                    miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration"))
                Else
                    ' Any other product takes the duration from the first type-2 or type-3 row
                    ' already in dtConnectionComponent. Adding such a product before any
                    ' connection product leaves the duration unchanged.
                    If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                        Dim drConnectionComponents() As DataRow = dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3")
                        Dim drProducts() As DataRow = dtProduct.Select("ProductID=" & drConnectionComponents(0)("ProductID"))
                        miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & drProducts(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & drProducts(0)("ProductClassID"))(0)("ConnectionDuration"))
                    Else
                    End If
                End If
                pProduct.pEBusinessProcessID = drProduct(0)("EBusinessProcessID")
                ' Also updates the form-level process ID, so it always reflects the most recently
                ' added product.
                intEBusinessProcessID = drProduct(0)("EBusinessProcessID")
                pProduct.pDealerPrice = drProduct(0)("DealerPrice")
                pProduct.PaymentTermID = drProduct(0)("PaymentTermID")
                ' With no price supplied, a type-2 product is priced at 0 and others at
                ' RetailPrice, which is read without a DBNull check. With a price supplied and
                ' bDealItem set, the price comes from the Product stored in cmbTariffSearch.Tag
                ' and the value of dPrice itself is ignored.
                If dPrice = -1 Then
                    If pProduct.pProductTypeID = 2 Then
                        pProduct.pPrice = 0
                    Else
                        pProduct.pPrice = drProduct(0)("RetailPrice")
                    End If
                Else
                    If bDealItem Then
                        Dim selectedDealItem As Product = cmbTariffSearch.Tag
                        pProduct.pPrice = selectedDealItem.pPrice
                    Else
                        pProduct.pPrice = dPrice
                    End If
                End If

                ' When editing, an existing component for this product keeps its saved commission
                ' provider, overriding the argument.
                If bIsEditConnection Then
                    If drConnectionComponent.Length > 0 Then
                        pProduct.pCommissionProviderID = drConnectionComponent(0)("CommissionProviderID")
                    Else
                        pProduct.pCommissionProviderID = iCommissionProviderID
                    End If
                Else
                    pProduct.pCommissionProviderID = iCommissionProviderID
                End If
                pProduct.pCost = IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice"))
                If bIsEditConnection Then
                    ' When editing, the cost saved on this connection's component replaces the
                    ' product's CostPrice. That cost also feeds pActualCost below.
                    If dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "AND ProductID =" & iProductID).Length > 0 Then
                        Dim dConnectionCost As Decimal = dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "AND ProductID =" & iProductID)(0)("Cost")
                        pProduct.pCost = dConnectionCost
                    End If
                End If
                ' A supplied cash back wins; otherwise the product's CashBack is used, with DBNull
                ' read as 0.
                If dCashBack = -1 Then
                    pProduct.pCashBack = IIf(IsDBNull(drProduct(0)("CashBack")), 0, drProduct(0)("CashBack"))
                Else
                    pProduct.pCashBack = dCashBack
                End If

                ' A single lookup fetches all four default commissions if any one is missing, and
                ' fills only the missing ones. Example: dCommission = 5 with the rest at -1 runs
                ' the lookup and skips pCommission here, then the override below sets it to 5.
                If dCommission = -1 Or dCommissionForGP = -1 Or dNonSaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then
                    GetProductPriceCommissionCashBack(pProduct.pProductID, pProduct.pCommissionProviderID, , dProductCommission, , dProductNonSaleStaffCommission, dProductCommissionForGP, dProductNonSaleStaffCommissionForGP)
                    If dCommission = -1 Then
                        pProduct.pCommission = dProductCommission
                    End If
                    If NonSaleStaffCommission = -1 Then
                        pProduct.pNonSaleStaffCommission = dProductNonSaleStaffCommission
                    End If
                    If dCommissionForGP = -1 Then
                        pProduct.pCommissionForGP = dProductCommissionForGP
                    End If
                    If dNonSaleStaffCommissionForGP = -1 Then
                        pProduct.pNonSaleStaffCommissionForGP = dProductNonSaleStaffCommissionForGP
                    End If
                End If
                ' Supplied commissions are applied after the lookup, so they always take
                ' precedence.
                If Not dCommission = -1 Then
                    pProduct.pCommission = dCommission
                End If
                If Not dCommissionForGP = -1 Then
                    pProduct.pCommissionForGP = dCommissionForGP
                End If
                If Not dNonSaleStaffCommissionForGP = -1 Then
                    pProduct.pNonSaleStaffCommissionForGP = dNonSaleStaffCommissionForGP
                End If
                If Not NonSaleStaffCommission = -1 Then
                    pProduct.pNonSaleStaffCommission = NonSaleStaffCommission
                End If
                pProduct.pTaxRate = IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))
                iProductType = drProduct(0)("ProductTypeID")
                ' For ordinary products the actual cost is simply the cost chosen above, including
                ' an edited connection cost.
                pProduct.pActualCost = pProduct.pCost

                ' Setting 124 equal to "2" turns on actual-cost use. A missing settings table, a
                ' missing row or any other value leaves it off.
                If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing Then
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value") = "2" Then
                            pProduct.pUseActualCost = True
                        Else
                            pProduct.pUseActualCost = False
                        End If
                    Else
                        pProduct.pUseActualCost = False
                    End If
                Else
                    pProduct.pUseActualCost = False
                End If

                Return pProduct
            End If

        Catch e As Exception
            ' Errors are only reported, not rethrown, so callers get no Product back after a
            ' failure.
            MsgBox(e.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function
    ''' <summary>
    ''' Same sentinel scheme as AddProduct, with a few differences. The product ID comes from the
    ''' trackable item row, and drTrackableItem(0) throws inside the Try if the item ID is not
    ''' found.
    ''' </summary>
    Private Function AddTrackableItem(ByVal iTrackableItemID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, Optional ByVal dSubsidyMargin As Decimal = -1) As Product
        Try
            Dim drTrackableItem() As DataRow = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
            Dim iProductID As Integer = drTrackableItem(0)("ProductID")

            Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID)
            Dim drConnectionComponent() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID)
            If drProduct.Length > 0 Then
                Dim pProduct As New Product
                pProduct.pProductID = iProductID
                pProduct.pProductCode = drProduct(0)("ProductCode")
                pProduct.pName = drProduct(0)("Name")
                pProduct.pMake = IIf(IsDBNull(drProduct(0)("Make")), "", drProduct(0)("Make"))
                pProduct.pModel = IIf(IsDBNull(drProduct(0)("Model")), "", drProduct(0)("Model"))
                pProduct.pQty = 1
                pProduct.pProductTypeID = drProduct(0)("ProductTypeID")
                ' Same duration rule as AddProduct, written to the same shared field.
                If drProduct(0)("ProductTypeID") = 2 Or drProduct(0)("ProductTypeID") = 3 Then
                    miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration"))
                Else
                    If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                        Dim drConnectionComponent1() As DataRow = dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3")
                        Dim drProducts() As DataRow = dtProduct.Select("ProductID=" & drConnectionComponent1(0)("ProductID"))
                        miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & drProducts(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & drProducts(0)("ProductClassID"))(0)("ConnectionDuration"))
                    Else

                    End If
                End If
                pProduct.PaymentTermID = drProduct(0)("PaymentTermID")
                ' Unlike AddProduct, both conditions are checked together. And evaluates both
                ' operands, which is harmless here since each is a plain value.
                If bIsEditConnection And drConnectionComponent.Length > 0 Then
                    pProduct.pCommissionProviderID = drConnectionComponent(0)("CommissionProviderID")
                Else
                    pProduct.pCommissionProviderID = iCommissionProviderID
                End If
                ' Here a price of 0 is also treated as not supplied, so a trackable item can never
                ' be priced at 0 through dPrice. RetailPrice DBNull becomes 0.
                If dPrice = -1 Or dPrice = 0 Then
                    pProduct.pPrice = IIf(IsDBNull(drProduct(0)("RetailPrice")), 0, drProduct(0)("RetailPrice"))
                Else
                    pProduct.pPrice = dPrice
                End If

                ' The lookup's outputs are passed as the product's own members rather than locals,
                ' so it sets all four values. The supplied overrides below then replace whichever
                ' were given.
                If dCommission = -1 Or dCommissionForGP = -1 Or dNonsaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then
                    GetProductPriceCommissionCashBack(pProduct.pProductID, pProduct.pCommissionProviderID, , pProduct.pCommission, , pProduct.pNonSaleStaffCommission, pProduct.pCommissionForGP, pProduct.pNonSaleStaffCommissionForGP)
                End If

                If Not dCommission = -1 Then
                    pProduct.pCommission = dCommission
                End If
                If Not dCommissionForGP = -1 Then
                    pProduct.pCommissionForGP = dCommissionForGP
                End If
                If Not dNonsaleStaffCommissionForGP = -1 Then
                    pProduct.pNonSaleStaffCommissionForGP = dNonsaleStaffCommissionForGP
                End If
                If Not NonSaleStaffCommission = -1 Then
                    pProduct.pNonSaleStaffCommission = NonSaleStaffCommission
                End If
                pProduct.pTaxRate = IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))
                pProduct.pTax = 0
                pProduct.pTrackableItemID = iTrackableItemID
                pProduct.pProductClassID = drProduct(0)("ProductClassID")
                ' The whole trackable item row is stored on the product, not a single column.
                pProduct.pTrackableFormatNumber = drTrackableItem(0)
                ' Cash back and cost come straight from the product row, with DBNull read as 0,
                ' and are not replaced by any saved connection cost.
                pProduct.pCashBack = IIf(IsDBNull(drProduct(0)("CashBack")), 0, drProduct(0)("CashBack"))
                pProduct.pCost = IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice"))

                'Add Actual cost for trackable items
                pProduct.pActualCost = IIf(IsDBNull(drTrackableItem(0)("ActualCost")), 0, drTrackableItem(0)("ActualCost"))

                ' Same setting 124 rule as AddProduct. Here it governs the trackable item's own
                ' ActualCost rather than the product cost.
                If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing Then
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value") = "2" Then
                            pProduct.pUseActualCost = True
                        Else
                            pProduct.pUseActualCost = False
                        End If
                    Else
                        pProduct.pUseActualCost = False
                    End If
                Else
                    pProduct.pUseActualCost = False
                End If

                ' DealerPrice is DBNull-guarded here, whereas AddProduct reads it directly.
                pProduct.pDealerPrice = IIf(IsDBNull(drProduct(0)("DealerPrice")), 0, drProduct(0)("DealerPrice"))

                Return pProduct
            End If

        Catch e As Exception
            ' As in AddProduct, the error is shown and the function ends without a Product.
            MsgBox(e.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

End Class
