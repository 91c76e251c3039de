' Builds a Product object for a trackable item in a connection sale, using the form's cached
' DataTables and fetching a trackable item from the web service when it is not cached. The
' function finds the trackable item row, then its product row, and copies identity, price, tax,
' cost and cash-back fields onto the new Product. Commissions come from caller overrides where
' given, otherwise from GetProductPriceCommissionCashBack. As a side effect it sets the shared
' field miConnectionDurationForGP, so code that reads that field depends on this call having run
' first.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

#Region "Function"

#Region "AddProduct"

    'Function for adding trackable item
    Private Function AddTrackableItemLayaway(ByVal iTrackableItemID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, _
                                    Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, _
                                    Optional ByVal dCashBack As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, _
                                    Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, _
                                    Optional ByVal dSubsidyMargin As Decimal = -1) As Product
        ' Any exception, including a trackable item that the service also cannot find, is shown in
        ' a message box and swallowed, so callers get Nothing just as they do for a missing
        ' product.
        Try
            'Get the TrackableItem details
            Dim aryTrackableItem() As DataRow = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
            ' On a cache miss the rows for this one ID are fetched and merged into
            ' dtTrackableItem, so later calls for the same item find it locally.
            If aryTrackableItem.Length = 0 Then
                'If trackable item is not in the Data table, get the trackable item detail
                Dim dsTrackableItem As DataSet = oWS.TrackableItemListWithTrackable(0, 0, 0, 0, iTrackableItemID, False, cSession.DealerCode)
                aryTrackableItem = dsTrackableItem.Tables(0).Select("TrackableItemID=" & iTrackableItemID)
                dtTrackableItem.Merge(dsTrackableItem.Tables(0))
            End If

            'Get Product Detail
            Dim iProductID As Integer = aryTrackableItem(0)("ProductID")
            Dim aryProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID)
            ' The connection component rows are read only in the edit branch below.
            Dim aryConnectionComponent() As DataRow = dtConnectionComponent.Select("ProductID=" & iProductID)
            If aryProduct.Length > 0 Then
                Dim oProduct As New Product

                '********************Get Product details
                oProduct.pProductID = iProductID 'Product ID 
                oProduct.pProductCode = aryProduct(0)("ProductCode") 'Product Code
                oProduct.pName = aryProduct(0)("Name")      'Product Name
                oProduct.pMake = IIf(IsDBNull(aryProduct(0)("Make")), "", aryProduct(0)("Make"))    'Product Make
                oProduct.pModel = IIf(IsDBNull(aryProduct(0)("Model")), "", aryProduct(0)("Model")) 'Product Model

                '********************Quantity and product type
                oProduct.pQty = 1 'Initialize Qty to 1
                oProduct.pProductTypeID = aryProduct(0)("ProductTypeID")

                'get the GP connection duration if the product is sim
                If aryProduct(0)("ProductTypeID") = 2 Or aryProduct(0)("ProductTypeID") = 3 Then
                    ' The duration comes from this product's own class row, and DBNull becomes 0.
                    miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & aryProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & aryProduct(0)("ProductClassID"))(0)("ConnectionDuration"))
                Else
                    ' For other product types the duration is borrowed from the first type 2 or 3
                    ' row already in the connection. If there is no such row,
                    ' miConnectionDurationForGP keeps whatever value it held before.
                    If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                        Dim r() As DataRow = dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3")
                        Dim rProduct() As DataRow = dtProduct.Select("ProductID=" & r(0)("ProductID"))
                        miConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & rProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & rProduct(0)("ProductClassID"))(0)("ConnectionDuration"))
                    Else

                    End If
                End If

                '*****get Payment term*****
                oProduct.PaymentTermID = aryProduct(0)("PaymentTermID")


                ' When editing, the provider stored on the existing component takes precedence
                ' over the argument.
                If bIsEditConnection And aryConnectionComponent.Length > 0 Then
                    'Get Commission provider 
                    oProduct.pCommissionProviderID = aryConnectionComponent(0)("CommissionProviderID") 'Commission Provider ID
                Else
                    oProduct.pCommissionProviderID = iCommissionProviderID 'Commission Provider ID
                End If

                'Get the Price
                If dPrice = -1 Or dPrice = 0 Then
                    oProduct.pPrice = IIf(IsDBNull(aryProduct(0)("RetailPrice")), 0, aryProduct(0)("RetailPrice")) 'Get sale Price
                Else
                    oProduct.pPrice = dPrice
                End If

                ' -1 marks a commission that was not supplied. If any of the four is missing, all
                ' four are looked up first, and the lines below then overwrite the ones the caller
                ' did supply.
                If dCommission = -1 Or dCommissionForGP = -1 Or dNonsaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then
                    GetProductPriceCommissionCashBack(oProduct.pProductID, _
                                                          oProduct.pCommissionProviderID, _
                                                          0, _
                                                          oProduct.pCommission, _
                                                          0, _
                                                          oProduct.pNonSaleStaffCommission, oProduct.pCommissionForGP, oProduct.pNonSaleStaffCommissionForGP, _
                                                          0, _
                                                          0)
                End If

                ' Example: with dCommission = 10 and the other three omitted, the lookup runs,
                ' pCommission is reset to 10, and the other three keep their looked-up values.
                If dCommission <> -1 Then oProduct.pCommission = dCommission
                If dCommissionForGP <> -1 Then oProduct.pCommissionForGP = dCommissionForGP
                If dNonsaleStaffCommissionForGP <> -1 Then oProduct.pNonSaleStaffCommissionForGP = dNonsaleStaffCommissionForGP
                If NonSaleStaffCommission <> -1 Then oProduct.pNonSaleStaffCommission = NonSaleStaffCommission

                oProduct.pTaxRate = IIf(IsDBNull(aryProduct(0)("TaxRate")), 0, aryProduct(0)("TaxRate")) 'Tax Rate
                ' The tax amount starts at 0 here and only the rate is taken from the product.
                oProduct.pTax = 0 'Tax Amount        

                oProduct.pTrackableItemID = iTrackableItemID

                '-------------------For Accessories and Handset----------------

                oProduct.pProductClassID = aryProduct(0)("ProductClassID")
                oProduct.pTrackableFormatNumber = aryTrackableItem(0)
                oProduct.pCashBack = IIf(IsDBNull(aryProduct(0)("CashBack")), 0, aryProduct(0)("CashBack"))
                oProduct.pCost = IIf(IsDBNull(aryProduct(0)("CostPrice")), 0, aryProduct(0)("CostPrice"))
                ' ActualCost comes from the trackable item row, while pCost above comes from the
                ' product row.
                oProduct.pActualCost = IIf(IsDBNull(aryTrackableItem(0)("ActualCost")), 0, aryTrackableItem(0)("ActualCost"))
                ' System setting 124 with Value "2" turns on actual cost. A missing table, a
                ' missing row or any other value leaves pUseActualCost False.
                If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value") = "2" Then
                        oProduct.pUseActualCost = True
                    Else
                        oProduct.pUseActualCost = False
                    End If
                Else
                    oProduct.pUseActualCost = False
                End If

                oProduct.pDealerPrice = IIf(IsDBNull(aryProduct(0)("DealerPrice")), 0, aryProduct(0)("DealerPrice"))  'Dealer price
                Return oProduct
            Else
                'product deleted/not found
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Function


#End Region

   
#End Region

End Class
