' Builds the Product objects that the sale connection wizard adds to a sale, using the form's
' in-memory DataTables. AddProduct starts from a product ID, and AddTrackableItem starts from a
' trackable item row and resolves it to its product. Both copy catalogue fields from the product
' row and refresh the form-level connection duration from a product class row. They then fill
' price, commissions, subsidy rule and margin from any optional argument the caller gave, or from
' GetProductPriceCommissionCashBack when that argument is left at its -1 default. Option Compare
' Text makes this file's string comparisons case-insensitive.
Option Compare Text
Imports calritro.View.Common
Imports System.ComponentModel
Imports System.Web.UI.WebControls
Imports Microsoft.Office.Interop.Word
Imports Calritro.View.Repair
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Commission
Imports Calritro.View.StaffCommission
Imports calritro.cardtransaction
Imports System.Data.SqlClient
Imports Calritro.View.Sale
Imports Calritro.View.Presenter
Imports Calritro.View.Stock
Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

    '---new component



    '---resulting dataset



    'add product 

    Private Function AddProduct(ByVal iProductID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal bDealItem As Boolean = False, Optional ByVal NonSaleStaffCommission As Decimal = -1, Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonSaleStaffCommissionForGP As Decimal = -1, Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, Optional ByVal dSubsidyMargin As Decimal = -1, Optional ByVal dHandsetSubsidyCommissionForGP As Decimal = -1, Optional ByVal dFOCAmountForSale As Decimal = -1, Optional ByVal dUpgradePremiumForSale As Decimal = -1) As Product


        Try
            ' The ID is concatenated into a DataTable filter expression; when no product row
            ' matches, the If below is skipped and the function returns Nothing without any
            ' message.
            Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID)
            ' These component rows are only consulted in edit mode, to reuse the commission
            ' provider already saved for this product.
            Dim drConnectionComponent() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID)

            If drProduct.Length > 0 Then


                '---get values from datarow
                Dim pProduct As New Product
                pProduct.pProductID = iProductID
                pProduct.pProductCode = drProduct(0)("ProductCode")
                pProduct.pName = drProduct(0)("Name")
                pProduct.pMake = IIf(IsDBNull(drProduct(0)("Make")), "", drProduct(0)("Make"))
                pProduct.pModel = IIf(IsDBNull(drProduct(0)("Model")), "", drProduct(0)("Model"))
                ' Every product built here starts at quantity 1 with no tax object.
                pProduct.pQty = 1
                pProduct.pTax = Nothing
                pProduct.pProductTypeID = drProduct(0)("ProductTypeID")
                pProduct.pProductClassID = drProduct(0)("ProductClassID")
                ' For a connection or tariff-change product, the duration comes from its own class
                ' row; otherwise it comes from the first connection or tariff-change row already
                ' in dtConnectionComponent; if neither exists, miConnectionDurationForGP keeps
                ' whatever value it had. A missing class row makes the (0) index throw, which the
                ' Catch below reports.
                If drProduct(0)("ProductTypeID") = ProductType.Connection Or drProduct(0)("ProductTypeID") = ProductType.Tariff_Equipment_Changes Then

                    miConnectionDurationForGP = IIf(IsDBNull(Me.dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, Me.dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration"))

                ElseIf dtConnectionComponent.Select("ProductTypeID=" & ProductType.Connection & " OR ProductTypeID=" & ProductType.Tariff_Equipment_Changes).Length > 0 Then
                    Dim drTariff() As DataRow = dtConnectionComponent.Select("ProductTypeID=" & ProductType.Connection & " OR ProductTypeID=" & ProductType.Tariff_Equipment_Changes)
                    Dim dProduct() As DataRow = dtProduct.Select("ProductID=" & drTariff(0)("ProductID"))
                    ' A DBNull ConnectionDuration becomes 0.
                    Me.miConnectionDurationForGP = IIf(IsDBNull(Me.dtProductClass.Select("ProductClassID=" & dProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, Me.dtProductClass.Select("ProductClassID=" & dProduct(0)("ProductClassID"))(0)("ConnectionDuration"))

                End If

                pProduct.pEBusinessProcessID = drProduct(0)("EBusinessProcessID")
                ' The form-level process ID is set to the EE constant on each call, whatever
                ' product is added.
                Me.intEBusinessProcessID = EE_EBUSINESS_PROCESS_ID
                pProduct.pDealerPrice = drProduct(0)("DealerPrice")
                pProduct.PaymentTermID = drProduct(0)("PaymentTermID")

                '---check price if specified else take from products table
                If dPrice = -1 Then
                    ' With no price passed, connection products are priced 0 and every other type
                    ' takes RetailPrice.
                    If pProduct.pProductTypeID = ProductType.Connection Then
                        pProduct.pPrice = 0
                    Else
                        pProduct.pPrice = drProduct(0)("RetailPrice")
                    End If
                Else

                    '---price given, just get price and do not overwrite with deals
                    If bDealItem Then
                        ' For a deal item the passed dPrice is ignored, and the price comes from
                        ' the tariff Product held in cmbTariffSearch.Tag, so the Tag must hold a
                        ' Product when bDealItem is True.
                        Dim objTariff As Product = cmbTariffSearch.Tag
                        pProduct.pPrice = objTariff.pPrice
                    Else
                        pProduct.pPrice = dPrice
                    End If
                End If


                ' When editing, a saved component row for this product overrides the provider
                ' passed by the caller; with no such row, the argument is used.
                If bIsEditConnection = True Then
                    If drConnectionComponent.Length > 0 Then
                        pProduct.pCommissionProviderID = drConnectionComponent(0)("CommissionProviderID")
                    Else
                        pProduct.pCommissionProviderID = iCommissionProviderID
                    End If

                Else
                    pProduct.pCommissionProviderID = iCommissionProviderID


                End If


                ' A DBNull CostPrice becomes 0. In edit mode it is replaced below by the Cost
                ' stored on the component row for this connection and product, if one exists.
                pProduct.pCost = IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice"))


                If bIsEditConnection = True Then
                    If dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "AND ProductID =" & iProductID).Length > 0 Then
                        Dim dcost As Decimal = dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "AND ProductID =" & iProductID)(0)("Cost")
                        pProduct.pCost = dcost
                    End If
                End If
                '---check cashback value if specified else get from products table
                If dCashBack = -1 Then
                    ' A DBNull CashBack becomes 0 when no cash back value is passed.
                    pProduct.pCashBack = IIf(IsDBNull(drProduct(0)("CashBack")), 0, drProduct(0)("CashBack"))
                Else
                    pProduct.pCashBack = dCashBack
                End If

                ' If any of the four commission values is defaulted, one lookup fetches all four,
                ' and only the defaulted ones are copied. For example, with dCommission = 10 and
                ' the other three at -1, the lookup fills the other three, and pCommission is set
                ' to 10 further down.
                If dCommission = -1 Or dCommissionForGP = -1 Or dNonSaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then
                    Dim dCommission1, dNonSaleStaffComm1, dCommissionForGP1, dNonSaleStaffCommForGP1 As Decimal
                    ' The four locals receive the looked-up commission values; the zeros fill the
                    ' price, cash back, subsidy rule and margin slots this call does not need.
                    GetProductPriceCommissionCashBack(pProduct.pProductID, pProduct.pCommissionProviderID, 0, _
                                         dCommission1, 0, _
                                         dNonSaleStaffComm1, dCommissionForGP1, dNonSaleStaffCommForGP1, _
                                         0, 0 _
                                           )

                    If dCommission = -1 Then pProduct.pCommission = dCommission1
                    If NonSaleStaffCommission = -1 Then pProduct.pNonSaleStaffCommission = dNonSaleStaffComm1
                    If dCommissionForGP = -1 Then pProduct.pCommissionForGP = dCommissionForGP1
                    If dNonSaleStaffCommissionForGP = -1 Then pProduct.pNonSaleStaffCommissionForGP = dNonSaleStaffCommForGP1

                End If

                ' Explicit values are applied after the lookup, so a caller's value always wins
                ' over the table value.
                If dCommission <> -1 Then pProduct.pCommission = dCommission
                If dCommissionForGP <> -1 Then pProduct.pCommissionForGP = dCommissionForGP
                If dNonSaleStaffCommissionForGP <> -1 Then pProduct.pNonSaleStaffCommissionForGP = dNonSaleStaffCommissionForGP
                If NonSaleStaffCommission <> -1 Then pProduct.pNonSaleStaffCommission = NonSaleStaffCommission

                ' With no rule ID passed, the lookup writes the subsidy rule straight into the
                ' property; VB copies a property passed ByRef back after the call.
                If iCustomerHandsetSubsidyRuleID = -1 Then
                    GetProductPriceCommissionCashBack(pProduct.pProductID, _
                                                              pProduct.pCommissionProviderID, _
                                                              0, 0, 0, _
                                                              0, 0, 0, _
                                                              pProduct.pCustomerHandsetSubsidyRuleID, 0)
                Else
                    pProduct.pCustomerHandsetSubsidyRuleID = iCustomerHandsetSubsidyRuleID
                End If


                ' The margin works the same way: it is looked up only when dSubsidyMargin is -1.
                If dSubsidyMargin = -1 Then
                    GetProductPriceCommissionCashBack(pProduct.pProductID, _
                                                              pProduct.pCommissionProviderID, _
                                                              0, 0, 0, _
                                                              0, 0, 0, _
                                                              0, pProduct.pSubsidyMargin)
                Else
                    pProduct.pSubsidyMargin = dSubsidyMargin
                End If


                ' A DBNull TaxRate becomes 0.
                pProduct.pTaxRate = IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))
                ' The form-level iProductType ends up holding the type of the last product built.
                iProductType = drProduct(0)("ProductTypeID")
                ' A non-trackable product has no cost of its own, so its actual cost equals its
                ' catalogue or saved cost.
                pProduct.pActualCost = pProduct.pCost
                ' pUseActualCost is True only when system setting 124 exists with value "2"; a
                ' missing table or setting row leaves it False.
                If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 124).Length > 0 Then
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 124)(0)("Value") = "2" Then
                        pProduct.pUseActualCost = True
                    Else
                        pProduct.pUseActualCost = False
                    End If
                Else
                    pProduct.pUseActualCost = False
                End If

                ' Assigning the result and exiting here is the only path that returns a Product.
                AddProduct = pProduct

                Exit Function
            End If

        Catch ex As Exception
            ' On any exception, for example a missing class or component row, the message is shown
            ' and the function returns Nothing, so callers must handle a Nothing result.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function


    ''' <summary>
    ''' Builds the same kind of Product as AddProduct for a serialised stock item. It has no
    ''' deal-item, FOC or upgrade premium arguments, and it always takes cash back and cost from the
    ''' product row.
    ''' </summary>
    Private Function AddTrackableItem(ByVal iTrackableItemID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, Optional ByVal dSubsidyMargin As Decimal = -1) As Product

        Try


            ' The trackable item row supplies the product ID, the format number and the item's own
            ' actual cost.
            Dim drTrackableItem() As DataRow = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)

            ' If no trackable row matches, this index throws and the Catch reports it. A missing
            ' product row instead returns Nothing silently.
            Dim iProductID As Integer = drTrackableItem(0)("ProductID")
            Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID)
            Dim drConnectionComponent() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID)

            If drProduct.Length > 0 Then

                '---get values from datarow
                Dim pProduct As New Product
                pProduct.pProductID = iProductID
                pProduct.pProductCode = drProduct(0)("ProductCode")
                pProduct.pName = drProduct(0)("Name")
                pProduct.pMake = IIf(IsDBNull(drProduct(0)("Make")), "", drProduct(0)("Make"))
                pProduct.pModel = IIf(IsDBNull(drProduct(0)("Model")), "", drProduct(0)("Model"))
                pProduct.pQty = 1
                pProduct.pProductTypeID = drProduct(0)("ProductTypeID")

                ' The duration logic matches AddProduct: the product's own class when it is a
                ' connection or tariff change, else the first connection component, else the value
                ' is left unchanged.
                If drProduct(0)("ProductTypeID") = ProductType.Connection Or drProduct(0)("ProductTypeID") = ProductType.Tariff_Equipment_Changes Then

                    miConnectionDurationForGP = IIf(IsDBNull(Me.dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, Me.dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration"))


                ElseIf dtConnectionComponent.Select("ProductTypeID=" & ProductType.Connection & " OR ProductTypeID=" & ProductType.Tariff_Equipment_Changes).Length > 0 Then
                    Dim drTariff() As DataRow = dtConnectionComponent.Select("ProductTypeID=" & ProductType.Connection & " OR ProductTypeID=" & ProductType.Tariff_Equipment_Changes)
                    Dim dProduct() As DataRow = dtProduct.Select("ProductID=" & drTariff(0)("ProductID"))
                    Me.miConnectionDurationForGP = IIf(IsDBNull(Me.dtProductClass.Select("ProductClassID=" & dProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, Me.dtProductClass.Select("ProductClassID=" & dProduct(0)("ProductClassID"))(0)("ConnectionDuration"))


                End If


                pProduct.PaymentTermID = drProduct(0)("PaymentTermID")

                ' This gives the same result as AddProduct's nested check: the saved provider is
                ' used only in edit mode when a component row exists for this product.
                If bIsEditConnection = True And drConnectionComponent.Length > 0 Then
                    pProduct.pCommissionProviderID = drConnectionComponent(0)("CommissionProviderID")
                Else
                    pProduct.pCommissionProviderID = iCommissionProviderID
                End If

                If dPrice = -1 Then
                    ' Unlike AddProduct, a connection type is not forced to 0 here, and a DBNull
                    ' RetailPrice becomes 0.
                    pProduct.pPrice = IIf(IsDBNull(drProduct(0)("RetailPrice")), 0, drProduct(0)("RetailPrice"))
                Else
                    pProduct.pPrice = dPrice
                End If

                ' Here the lookup writes directly into all four Product properties, even those the
                ' caller supplied; the explicit values below then overwrite them.
                If dCommission = -1 Or dCommissionForGP = -1 Or dNonsaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then

                    GetProductPriceCommissionCashBack(pProduct.pProductID, pProduct.pCommissionProviderID, 0, _
                                         pProduct.pCommission, 0, _
                                         pProduct.pNonSaleStaffCommission, pProduct.pCommissionForGP, pProduct.pNonSaleStaffCommissionForGP, _
                                         0, 0 _
                                           )

                End If

                If dCommission <> -1 Then pProduct.pCommission = dCommission
                If dCommissionForGP <> -1 Then pProduct.pCommissionForGP = dCommissionForGP
                If dNonsaleStaffCommissionForGP <> -1 Then pProduct.pNonSaleStaffCommissionForGP = dNonsaleStaffCommissionForGP
                If NonSaleStaffCommission <> -1 Then pProduct.pNonSaleStaffCommission = NonSaleStaffCommission

                ' The subsidy rule and margin follow the same rule as in AddProduct: they are
                ' looked up only for a -1 argument.
                If iCustomerHandsetSubsidyRuleID = -1 Then
                    GetProductPriceCommissionCashBack(pProduct.pProductID, _
                                                              pProduct.pCommissionProviderID, _
                                                              0, 0, 0, _
                                                              0, 0, 0, _
                                                              pProduct.pCustomerHandsetSubsidyRuleID, 0)
                Else
                    pProduct.pCustomerHandsetSubsidyRuleID = iCustomerHandsetSubsidyRuleID
                End If


                If dSubsidyMargin = -1 Then
                    GetProductPriceCommissionCashBack(pProduct.pProductID, _
                                                              pProduct.pCommissionProviderID, _
                                                              0, 0, 0, _
                                                              0, 0, 0, _
                                                              0, pProduct.pSubsidyMargin)
                Else
                    pProduct.pSubsidyMargin = dSubsidyMargin
                End If


                pProduct.pTaxRate = IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))
                pProduct.pTax = Nothing
                pProduct.pTrackableItemID = iTrackableItemID
                pProduct.pProductClassID = drProduct(0)("ProductClassID")
                ' The whole trackable item DataRow is assigned, not a single column.
                pProduct.pTrackableFormatNumber = drTrackableItem(0)
                ' Cash back and cost always come from the product row; there is no argument for
                ' them and no edit-mode cost override here.
                pProduct.pCashBack = IIf(IsDBNull(drProduct(0)("CashBack")), 0, drProduct(0)("CashBack"))
                pProduct.pCost = IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice"))
                ' Actual cost comes from this item's own ActualCost, with DBNull read as 0, so it
                ' can differ from the catalogue cost in pCost.
                pProduct.pActualCost = IIf(IsDBNull(drTrackableItem(0)("ActualCost")), 0, drTrackableItem(0)("ActualCost"))
                ' System setting 124 is checked the same way as in AddProduct.
                If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 124).Length > 0 Then
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 124)(0)("Value") = "2" Then
                        pProduct.pUseActualCost = True
                    Else
                        pProduct.pUseActualCost = False
                    End If
                Else
                    pProduct.pUseActualCost = False
                End If
                ' DealerPrice is null-guarded here, reading DBNull as 0.
                pProduct.pDealerPrice = IIf(IsDBNull(drProduct(0)("DealerPrice")), 0, drProduct(0)("DealerPrice"))

                AddTrackableItem = pProduct
                Exit Function
            End If

        Catch ex As Exception
            ' As in AddProduct, the error is shown and Nothing is returned.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

End Class
