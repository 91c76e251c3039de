' Builds Product objects for the sale connection wizard from in-memory DataTables, starting either
' from a product ID or from a trackable item ID. Each builder finds the product row, copies its
' descriptive fields, and then sets price, commission provider, cost, cashback, commissions and
' tax rate. For the optional Decimal overrides, -1 means "not supplied": any commission left at -1
' comes from GetProductPriceCommissionCashBack, and any supplied value is written over it
' afterwards. Both builders also update form-level state as a side effect, chiefly
' miConnectionDurationForGP. If the product row is missing, or any exception is caught and shown,
' the function returns Nothing.
Option Compare Text

Imports Microsoft.VisualBasic
Imports callarel.PDFGenarator
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Calritro.View.Common
Imports Calritro.View.Customer
Imports Calritro.View.sale
Imports Calritro.View.Utility
Imports Guifreaks.NavigationBar
Imports Calritro.View.Repair

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase

#Region "Declarations"

#End Region



    ''' <summary>
    ''' Because -1 is the "not supplied" marker, a caller cannot pass -1 as a real price, cashback
    ''' or commission. Passing 0 is a real value here and is kept.
    ''' </summary>
    Private Function AddProduct(ByVal iProductID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal bDealItem As Boolean = False, Optional ByVal NonSaleStaffCommission As Decimal = -1, Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonSaleStaffCommissionForGP As Decimal = -1, Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, Optional ByVal dSubsidyMargin As Decimal = -1, Optional ByVal dHandsetSubsidyCommissionForGP As Decimal = -1, Optional ByVal dFOCAmountForSale As Decimal = -1, Optional ByVal dUpgradePremiumForSale As Decimal = -1) As Product
        Try

            ' The filters are built by string concatenation on the integer ID.
            ' drConnectionComponent is read only in edit mode, to reuse the stored commission
            ' provider.
            Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID)
            Dim drConnectionComponent() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID)
            Dim oProduct As New Product

            ' When no product row matches, nothing is built and the function falls through to
            ' return Nothing.
            If drProduct.Length > 0 Then
                oProduct.pProductID = iProductID
                oProduct.pProductCode = drProduct(0)("ProductCode")
                oProduct.pName = drProduct(0)("Name")
                oProduct.pMake = IIf(IsDBNull(drProduct(0)("Make")), "", drProduct(0)("Make"))
                oProduct.pModel = IIf(IsDBNull(drProduct(0)("Model")), "", drProduct(0)("Model"))
                oProduct.pQty = 1
                oProduct.pTax = 0

                oProduct.pProductTypeID = drProduct(0)("ProductTypeID")
                ''GP
                oProduct.pProductClassID = CInt((drProduct(0)("ProductClassID")))

                ' Types 2 and 3 take the connection duration from their own product class. Any
                ' other type borrows it from the first type 2 or 3 row already in
                ' dtConnectionComponent. If there is none, miConnectionDurationForGP keeps its
                ' previous value. A missing class row makes the (0) index throw, which the Catch
                ' block reports.
                If CBool(drProduct(0)("ProductTypeID") = 2 Or drProduct(0)("ProductTypeID") = 3) Then
                    miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.[Select]("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.[Select]("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration"))
                Else
                    If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                        Dim drConnectionComponents() As DataRow = dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3")
                        Dim dr() As DataRow = dtProduct.Select("ProductID=" & drConnectionComponents(0)("ProductID"))
                        miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.[Select]("ProductClassID=" & dr(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.[Select]("ProductClassID=" & dr(0)("ProductClassID"))(0)("ConnectionDuration"))
                    Else

                    End If
                End If

                ''GP
                oProduct.pEBusinessProcessID = CInt(drProduct(0)("EBusinessProcessID"))
                ' intEBusinessProcessID is form-level, so each call overwrites it and the last
                ' product added wins.
                intEBusinessProcessID = CInt(drProduct(0)("EBusinessProcessID"))
                oProduct.pDealerPrice = CDec(drProduct(0)("DealerPrice"))
                oProduct.PaymentTermID = drProduct(0)("PaymentTermID")

                ' With no price override, type 2 is priced at 0 and other types at RetailPrice.
                ' With an override, a deal item ignores the dPrice value and copies the price of
                ' the Product held in cmbTariffSearch.Tag. So dPrice=0 with bDealItem False yields
                ' a price of 0.
                If dPrice = -1 Then
                    If (oProduct.pProductTypeID = 2) Then
                        oProduct.pPrice = 0
                    Else
                        oProduct.pPrice = CDec(drProduct(0)("RetailPrice"))
                    End If

                Else
                    If bDealItem Then

                        oProduct.pPrice = CType(cmbTariffSearch.Tag, Product).pPrice

                    Else
                        oProduct.pPrice = dPrice
                    End If
                End If

                ' When editing a connection that already has a component row for this product, the
                ' stored provider is kept over the argument.
                If bIsEditConnection Then
                    If drConnectionComponent.Length > 0 Then
                        oProduct.pCommissionProviderID = CInt(drConnectionComponent(0)("CommissionProviderID"))
                    Else
                        oProduct.pCommissionProviderID = iCommissionProviderID
                    End If
                Else
                    oProduct.pCommissionProviderID = iCommissionProviderID
                End If

                oProduct.pCost = CDec(IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice")))

                ' In edit mode, the cost saved on this connection's component row for the product
                ' replaces the catalogue CostPrice. This keeps an edited connection at its
                ' original cost.
                If bIsEditConnection Then
                    If dtConnectionComponent.Select("ConnectionID=" & iConnectionID & "AND " & "ProductID =" & iProductID).Length > 0 Then
                        Dim conComCost As Decimal = dtConnectionComponent.[Select]("ConnectionID=" & iConnectionID & "AND " & "ProductID =" & iProductID)(0)("Cost")

                        oProduct.pCost = conComCost
                    End If
                End If

                If dCashBack = -1 Then
                    oProduct.pCashBack = CDec(IIf(IsDBNull(drProduct(0)("CashBack")), 0, drProduct(0)("CashBack")))
                Else
                    oProduct.pCashBack = dCashBack
                End If

                ' A single lookup runs if any of the four commissions is missing. Only the missing
                ' ones are taken from it: bmp2 becomes commission, np non-sale-staff commission, p
                ' commission for GP, and bmp3 non-sale-staff commission for GP.
                If dCommission = -1 Or dCommissionForGP = -1 Or dNonSaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then
                    Dim p As Decimal, np As Decimal, bmp3 As Decimal, bmp2 As Decimal
                    GetProductPriceCommissionCashBack(oProduct.pProductID, oProduct.pCommissionProviderID, 0, bmp2, 0, np, p, bmp3, 0, 0)

                    If dCommission = -1 Then
                        oProduct.pCommission = bmp2
                    End If
                    If NonSaleStaffCommission = -1 Then
                        oProduct.pNonSaleStaffCommission = np
                    End If
                    If dCommissionForGP = -1 Then
                        oProduct.pCommissionForGP = p
                    End If
                    If dNonSaleStaffCommissionForGP = -1 Then
                        oProduct.pNonSaleStaffCommissionForGP = bmp3
                    End If
                End If

                ' Supplied values are applied after the lookup. For example, dCommission=12.5 with
                ' the other three at -1 gives pCommission 12.5 and the other three from the
                ' lookup.
                If dCommission <> -1 Then
                    oProduct.pCommission = dCommission
                End If


                If dCommissionForGP <> -1 Then
                    oProduct.pCommissionForGP = dCommissionForGP
                End If

                If dNonSaleStaffCommissionForGP <> -1 Then
                    oProduct.pNonSaleStaffCommissionForGP = dNonSaleStaffCommissionForGP
                End If

                If NonSaleStaffCommission <> -1 Then
                    oProduct.pNonSaleStaffCommission = NonSaleStaffCommission
                End If

                oProduct.pTaxRate = CDec(IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate")))
                ' iProductType is form-level and reflects the most recent product added.
                iProductType = drProduct(0)("ProductTypeID")

                ' Actual cost mirrors pCost, including the edit-mode cost taken from the component
                ' row.
                oProduct.pActualCost = oProduct.pCost

                ' System setting 124 with value "2" turns on actual-cost use. A missing settings
                ' table or a missing row leaves it off.
                If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").[Select]("SystemSettingID=124").Length > 0 Then

                    If cSession.SystemSettings.Tables("tblSystemSetting").[Select]("SystemSettingID=124")(0)("Value") = "2" Then
                        oProduct.pUseActualCost = True
                    Else
                        oProduct.pUseActualCost = False
                    End If

                Else

                    oProduct.pUseActualCost = False

                End If

                Return oProduct

            End If

        Catch ex As Exception
            ' After the message is shown, the function ends without a return, so the caller
            ' receives Nothing.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Same flow as AddProduct, but keyed by a trackable item whose row supplies the product ID and
    ''' the actual cost. It has no deal-item path and leaves the e-business process and product type
    ''' fields untouched.
    ''' </summary>
    Private Function AddTrackableItem(ByVal iTrackableItemID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, Optional ByVal dSubsidyMargin As Decimal = -1) As Product
        Try

            Dim drTrackableItem() As DataRow = dtTrackableItem.[Select]("TrackableItemID=" & iTrackableItemID)
            ' The (0) index assumes the trackable item exists. An unknown ID throws here and is
            ' reported by the Catch block.
            Dim iProductID As Integer = drTrackableItem(0)("ProductID")
            Dim drProduct() As DataRow = dtProduct.[Select]("ProductID=" & iProductID)
            Dim drConnectionComponent() As DataRow = dtConnectionComponent.[Select]("ProductID=" & iProductID)

            If drProduct.Length > 0 Then
                Dim oProduct As New Product
                oProduct.pProductID = iProductID
                oProduct.pProductCode = drProduct(0)("ProductCode")
                oProduct.pName = drProduct(0)("Name")
                oProduct.pMake = IIf(IsDBNull(drProduct(0)("Make")), "", drProduct(0)("Make"))
                oProduct.pModel = IIf(IsDBNull(drProduct(0)("Model")), "", drProduct(0)("Model"))
                oProduct.pQty = 1

                oProduct.pProductTypeID = drProduct(0)("ProductTypeID")

                ' Connection duration is chosen exactly as in AddProduct.
                If CBool(drProduct(0)("ProductTypeID") = 2 Or drProduct(0)("ProductTypeID") = 3) Then
                    miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.[Select]("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.[Select]("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration"))
                Else
                    If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                        Dim drConnectionComponents() As DataRow = dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3")
                        Dim dr() As DataRow = dtProduct.Select("ProductID=" & drConnectionComponents(0)("ProductID"))
                        miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.[Select]("ProductClassID=" & dr(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.[Select]("ProductClassID=" & dr(0)("ProductClassID"))(0)("ConnectionDuration"))

                    Else

                    End If
                End If

                oProduct.PaymentTermID = drProduct(0)("PaymentTermID")

                ' Unlike AddProduct, both conditions sit in one And. The outcome is the same:
                ' stored provider only when editing and a component row exists.
                If bIsEditConnection And drConnectionComponent.Length > 0 Then
                    oProduct.pCommissionProviderID = CInt(drConnectionComponent(0)("CommissionProviderID"))
                Else
                    oProduct.pCommissionProviderID = iCommissionProviderID
                End If

                ' Here 0 also counts as "not supplied". dPrice=0 gives the RetailPrice (or 0 if
                ' null), whereas AddProduct would keep 0. A null RetailPrice becomes 0 instead of
                ' failing.
                If dPrice = -1 Or dPrice = 0 Then
                    oProduct.pPrice = CDec(IIf(IsDBNull(drProduct(0)("RetailPrice")), 0, drProduct(0)("RetailPrice")))
                Else
                    oProduct.pPrice = dPrice
                End If

                ' The Product's own commission properties are passed in the same argument
                ' positions AddProduct uses for its locals. The supplied overrides below are
                ' therefore reapplied after the call, so they take precedence over whatever the
                ' lookup leaves.
                If dCommission = -1 Or dCommissionForGP = -1 Or dNonsaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then
                    GetProductPriceCommissionCashBack(oProduct.pProductID, oProduct.pCommissionProviderID, 0, oProduct.pCommission, 0, oProduct.pNonSaleStaffCommission, oProduct.pCommissionForGP, oProduct.pNonSaleStaffCommissionForGP, 0, 0)
                End If


                If dCommission <> -1 Then
                    oProduct.pCommission = dCommission
                End If

                If dCommissionForGP <> -1 Then
                    oProduct.pCommissionForGP = dCommissionForGP
                End If

                If dNonsaleStaffCommissionForGP <> -1 Then
                    oProduct.pNonSaleStaffCommissionForGP = dNonsaleStaffCommissionForGP
                End If

                If NonSaleStaffCommission <> -1 Then
                    oProduct.pNonSaleStaffCommission = NonSaleStaffCommission
                End If

                oProduct.pTaxRate = CDec(IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate")))
                oProduct.pTax = 0

                oProduct.pTrackableItemID = iTrackableItemID
                oProduct.pProductClassID = CInt((drProduct(0)("ProductClassID")))
                ' The whole trackable item DataRow is stored on the product, not a single column.
                oProduct.pTrackableFormatNumber = drTrackableItem(0)

                If dCashBack = -1 Then
                    oProduct.pCashBack = CDec(IIf(IsDBNull(drProduct(0)("CashBack")), 0, drProduct(0)("CashBack")))
                Else
                    oProduct.pCashBack = dCashBack
                End If

                ' pCost is the catalogue CostPrice, with no edit-mode override here. pActualCost
                ' is the individual item's ActualCost, so the two can differ.
                oProduct.pCost = CDec(IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice")))
                oProduct.pActualCost = CDec(IIf(IsDBNull(drTrackableItem(0)("ActualCost")), 0, drTrackableItem(0)("ActualCost")))

                ' Same setting 124 rule as AddProduct decides whether the item's actual cost is
                ' used.
                If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").[Select]("SystemSettingID=124").Length > 0 Then

                    If cSession.SystemSettings.Tables("tblSystemSetting").[Select]("SystemSettingID=124")(0)("Value") = "2" Then
                        oProduct.pUseActualCost = True
                    Else
                        oProduct.pUseActualCost = False
                    End If

                Else

                    oProduct.pUseActualCost = False

                End If

                ' A null DealerPrice becomes 0, whereas AddProduct converts it without a null
                ' check.
                oProduct.pDealerPrice = CDec(IIf(IsDBNull(drProduct(0)("DealerPrice")), 0, drProduct(0)("DealerPrice")))


                Return oProduct

            End If

        Catch ex As Exception
            ' Errors are shown and the function returns Nothing, so callers must handle a missing
            ' Product.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Function
End Class
