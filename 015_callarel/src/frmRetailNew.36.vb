' Builds a Product for a prepay trackable item from cached product, trackable-item and
' connection-component tables, and fills in pricing and commission values from a web-service
' lookup. AddPrePayTrackableItem first sets the form-level miPrePayConnectionDurationForGP,
' because GetPrePayProductPriceCommissionCashBack sends that field to the service, so it must be
' set before any lookup. A -1 argument marks a value the caller did not supply, and that value is
' then fetched. Option Compare Text makes string comparisons such as the system-setting check
' case-insensitive.
Option Compare Text

Imports callarel.mdlCombo
Imports callarel.mdlMain
Imports Salestar.Reports
Imports Salestar.PDFGenarator
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports System.Data.SqlClient
Imports Salestar.Common.cValidation
Imports Calritro.View.Common.cSession
Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Returns Nothing when no product row matches, or when any step throws, because the error is
    ''' shown in a message box and execution leaves the Try block without a Return. Each -1 default
    ''' means "look this value up", so a real value of -1 cannot be passed in.
    ''' </summary>
    Private Function AddPrePayTrackableItem(ByVal iTrackableItemID As Integer, Optional ByVal iCommissionProviderID As Integer = 0, Optional ByVal dCommission As Decimal = -1, Optional ByVal dPrice As Decimal = -1, Optional ByVal dCashBack As Decimal = -1, Optional ByVal NonSaleStaffCommission As Decimal = -1, Optional ByVal dCommissionForGP As Decimal = -1, Optional ByVal dNonsaleStaffCommissionForGP As Decimal = -1, Optional ByVal iCustomerHandsetSubsidyRuleID As Integer = -1, Optional dSubsidyMargin As Decimal = -1) As Product
        Try

            ' If no trackable item has this ID, the (0) index on the next line throws, and the
            ' Catch block below handles it.
            Dim drTrackableItem As DataRow() = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
            Dim iProductID As Integer = drTrackableItem(0)("ProductID")
            Dim drProduct As DataRow() = dtProduct.Select("ProductID=" & iProductID)
            Dim drConnectionComponent() As DataRow

            drConnectionComponent = dtConnectionComponent.Select("ProductID=" & iProductID)

            If drProduct.Length > 0 Then

                Dim p As New Product
                p.pProductID = iProductID
                p.pProductCode = drProduct(0)("ProductCode")
                p.pName = drProduct(0)("Name")
                p.pMake = IIf(IsDBNull(drProduct(0)("Make")), "", drProduct(0)("Make"))
                p.pModel = IIf(IsDBNull(drProduct(0)("Model")), "", drProduct(0)("Model"))
                p.pQty = 1
                p.pProductTypeID = drProduct(0)("ProductTypeID")

                Dim dtProductClass As DataTable
                dtProductClass = cSession.dsCache.Tables("tblProductClass")

                ' Product types 2 and 3 take the connection duration from their own product class.
                ' Any other product borrows it from the first type 2 or 3 connection component. If
                ' there is none, the field keeps whatever value an earlier call left in it.
                If drProduct(0)("ProductTypeID") = 2 Or drProduct(0)("ProductTypeID") = 3 Then

                    miPrePayConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID"))(0)("ConnectionDuration"))

                Else
                    'find the simcard connection duration
                    If dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then

                        Dim drprepayConnectionComponent() As DataRow
                        Dim drprepayProduct() As DataRow

                        drprepayConnectionComponent = dtConnectionComponent.Select("ProductTypeID=2 OR ProductTypeID=3")

                        drprepayProduct = dtProduct.Select("ProductID=" & drprepayConnectionComponent(0)("ProductID"))

                        miPrePayConnectionDurationForGP = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & drprepayProduct(0)("ProductClassID"))(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & drprepayProduct(0)("ProductClassID"))(0)("ConnectionDuration"))

                    End If


                End If

                p.PaymentTermID = drProduct(0)("PaymentTermID")
                p.pCommissionProviderID = iCommissionProviderID

                If dPrice = -1 Then
                    p.pPrice = IIf(IsDBNull(drProduct(0)("RetailPrice")), 0, drProduct(0)("RetailPrice"))
                Else
                    p.pPrice = dPrice
                End If


                If dCommission = -1 Or dCommissionForGP = -1 Or dNonsaleStaffCommissionForGP = -1 Or NonSaleStaffCommission = -1 Then

                    ' Passing properties ByRef makes VB copy each result back into the property
                    ' after the call. The literal zeros only fill the slots whose outputs are not
                    ' needed here.
                    GetPrePayProductPriceCommissionCashBack(p.pProductID, p.pCommissionProviderID, 0, p.pCommission, 0, p.pNonSaleStaffCommission, p.pCommissionForGP, p.pNonSaleStaffCommissionForGP)

                End If

                If dCommission <> -1 Then p.pCommission = dCommission
                If dCommissionForGP <> -1 Then p.pCommissionForGP = dCommissionForGP
                If dNonsaleStaffCommissionForGP <> -1 Then p.pNonSaleStaffCommissionForGP = dNonsaleStaffCommissionForGP
                If NonSaleStaffCommission <> -1 Then p.pNonSaleStaffCommission = NonSaleStaffCommission

                If iCustomerHandsetSubsidyRuleID = -1 Then
                    ' The subsidy rule and the subsidy margin each use a separate service call, so
                    ' one item can cause up to three lookups.
                    GetPrePayProductPriceCommissionCashBack(p.pProductID, p.pCommissionProviderID, 0, 0, 0, 0, 0, 0, p.pCustomerHandsetSubsidyRuleID)
                Else
                    p.pCustomerHandsetSubsidyRuleID = iCustomerHandsetSubsidyRuleID
                End If

                If dSubsidyMargin = -1 Then
                    ' The omitted arguments take their defaults, so only the margin is copied back
                    ' into the product.
                    GetPrePayProductPriceCommissionCashBack(p.pProductID, p.pCommissionProviderID, , , , , , , , p.pSubsidyMargin)
                Else
                    p.pSubsidyMargin = dSubsidyMargin
                End If

                p.pTaxRate = IIf(IsDBNull(drProduct(0)("TaxRate")), 0, drProduct(0)("TaxRate"))
                p.pTax = 0
                p.pTrackableItemID = iTrackableItemID
                p.pProductClassID = drProduct(0)("ProductClassID")
                p.pTrackableFormatNumber = drTrackableItem(0)


                ' Cash back comes from the cached product row, not from the service lookup.
                p.pCashBack = IIf(IsDBNull(drProduct(0)("CashBack")), 0, drProduct(0)("CashBack"))

                p.pCost = IIf(IsDBNull(drProduct(0)("CostPrice")), 0, drProduct(0)("CostPrice"))

                ' Actual cost is read from the specific trackable item, while pCost is the
                ' product's catalogue cost price.
                p.pActualCost = IIf(IsDBNull(drTrackableItem(0)("ActualCost")), 0, drTrackableItem(0)("ActualCost"))

                ' pUseActualCost is True only when the settings table exists, has row 124, and
                ' that row's Value equals "2". A missing table, a missing row or any other value
                ' leaves it False.
                If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then

                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value") = "2" Then
                        p.pUseActualCost = True
                    Else
                        p.pUseActualCost = False
                    End If
                Else
                    p.pUseActualCost = False
                End If

                p.pDealerPrice = IIf(IsDBNull(drProduct(0)("DealerPrice")), 0, drProduct(0)("DealerPrice"))

                Return p
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function


    ''' <summary>
    ''' When no row comes back, the ByRef outputs keep their incoming values. A failed lookup
    ''' throws to the caller, which shows it, so no product goes on without its values.
    ''' </summary>
    Private Function GetPrePayProductPriceCommissionCashBack(ByVal ProductID As Integer, ByVal CommissionProviderID As Integer, Optional ByRef dPrice As Decimal = 0, Optional ByRef dCommission As Decimal = 0, Optional ByRef dCashBack As Decimal = 0, Optional ByRef dNonSaleStaffCommission As Decimal = 0, Optional ByRef dCommissionForGP As Decimal = 0, Optional ByRef dNonSaleStaffCommissionForGP As Decimal = 0, Optional ByRef iCustomerHandsetSubsidyRuleID As Integer = 0, Optional ByRef dSubsidyMargin As Decimal = 0)
        Try
            Dim ds As DataSet
            ' The service filters by country, commission provider, logged-in site, dealer code and
            ' the connection duration set by the caller. Only the first row it returns is used.
            ds = oWS.ProductPriceCommissionCashBackList(CountryID, ProductID, CommissionProviderID, cSession.LogedInSiteID, miPrePayConnectionDurationForGP, cSession.DealerCode)
            Dim dt As DataTable
            dt = ds.Tables("tblProductPriceCommissionCashBack")
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow
                dr = dt.Rows(0)
                ' A null RetailPrice gives 0, as the other values do.
                dPrice = IIf(IsDBNull(dr("RetailPrice")), 0, dr("RetailPrice"))
                dCommission = IIf(IsDBNull(dr("CountryCommission")), IIf(IsDBNull(dr("CategoryCommission")), 0, dr("CategoryCommission")), dr("CountryCommission"))
                dCashBack = IIf(IsDBNull(dr("CashBack")), 0, dr("CashBack"))
                dNonSaleStaffCommission = IIf(IsDBNull(dr("CountryTotalNonSaleStaffCommission")), IIf(IsDBNull(dr("CategoryTotalNonSaleStaffCommission")), 0, dr("CategoryTotalNonSaleStaffCommission")), dr("CountryTotalNonSaleStaffCommission"))
                dCommissionForGP = IIf(IsDBNull(dr("CommissionForGP")), 0, dr("CommissionForGP"))
                dNonSaleStaffCommissionForGP = IIf(IsDBNull(dr("NonSaleStaffCommissionForGP")), 0, dr("NonSaleStaffCommissionForGP"))
                ' A null subsidy rule gives 0, not -1, so callers cannot tell "no rule" apart from
                ' a rule with ID 0.
                iCustomerHandsetSubsidyRuleID = IIf(IsDBNull(dr("CustomerHandsetSubsidyRuleID")), 0, dr("CustomerHandsetSubsidyRuleID"))
                dSubsidyMargin = IIf(IsDBNull(dr("SubsidyMargin")), 0, dr("SubsidyMargin"))
            End If
        Catch ex As Exception
            ' Rethrowing with a bare Throw keeps the original stack trace for the caller's
            ' handler.
            Throw
        End Try
    End Function

End Class
