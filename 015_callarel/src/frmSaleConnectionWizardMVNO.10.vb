' Computes an estimated gross profit for the sale being built in the wizard and shows it, rounded
' to a whole number, in lblGP. CalculateGP reads either a free-of-charge (FOC) amount or an
' upgrade premium from the first row of the offer or price table in dsTariffAndOptions. It takes
' VAT off that amount using the tariff's tax rate, or the handset's rate when the tariff rate is
' zero. It then adds one profit term each for the tariff, handset and SIM, and one for every
' listed option, service and insurance entry. Along the way it writes subsidy figures back into
' the Product objects held in the Tag of cmbTariffSearch and cmbPhoneSearch and sets several form
' fields, so the tariff step must run before the handset step.
Imports Calritro.CardTransaction
Imports callarel.mCommon
Imports callarel.mStockAllocated
Imports Calritro.PDFGenarator
Imports Calritro.View.Common
Imports System.Web

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits callarel.frmBase

#Region "Controls"

#End Region

#Region "Variables"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Each product's profit term has the form price plus commission minus cost plus cashback. FOC
    ''' and upgrade-premium amounts shift part of the handset value between the tariff term and the
    ''' handset term. Any exception is caught at the end.
    ''' </summary>
    Private Sub CalculateGP()
        Dim dGP As Decimal
        Dim pTariff As Product
        Dim pHandset As Product
        Dim pOptions As Product
        Dim bHasPermission As Boolean = False
        Dim bError As Boolean = False
        'Employee has permission to  calulate total price with out margin 
        Dim bHasPermissionForTotalPriceWithOutMargin As Boolean = True
        ' Permission 1058 decides which commission every term uses: pCommissionForGP when granted,
        ' pNonSaleStaffCommissionForGP otherwise. The True initial value is always overwritten
        ' here.
        bHasPermissionForTotalPriceWithOutMargin = EmployeeAccessPermited(1058, False)
        Try
            Dim dFOCAmountForSale As Decimal = 0
            Dim dUpgradePremium As Decimal = 0

            'UPFRONT PAYMENT RULE SECTION AND CALCULATION FRAMEWORK

            If Not dsTariffAndOptions Is Nothing Then
                ' The offer table takes precedence. The price table below is consulted only when
                ' tblFetchOffer is absent from the data set, not when it is present but has no
                ' rows.
                If Not dsTariffAndOptions.Tables("tblFetchOffer") Is Nothing Then
                    If dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                        ' Only the first row is read. The offer table yields an amount only when
                        ' the offer allows a handset, while the price table has no such check.
                        If CBool(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsHandsetAllowed")) Then
                            ' A row yields either an FOC amount or an upgrade premium, never both,
                            ' so at most one of the two locals is non-zero from here on.
                            If CBool(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsFreeOfCharge")) Then
                                ''See the handset is free and get the free amount to consider as Price for FOC 
                                dFOCAmountForSale = CDec(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("FOCAmount"))

                            Else
                                dUpgradePremium = CDec(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("UpgradePremium"))
                            End If
                        End If
                    End If
                ElseIf Not dsTariffAndOptions.Tables("tblGetPrice") Is Nothing Then
                    If dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                        If CBool(dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("IsFreeOfCharge")) Then
                            dFOCAmountForSale = CDec(dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("FOCAmount"))

                        Else
                            dUpgradePremium = CDec(dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("UpgradePremium"))

                        End If

                    End If

                End If

            End If


            '----Commission is Deducted with VAT amount only in reports when get data from reports sp,Here all the numbers are w/o VAT only(since VAT has been added in Price table) and they considered as Price w/o VAT for commission calculation.

            ' Calculate Tariff Price w/o VAT
            If cmbTariffSearch.Tag IsNot Nothing Then
                ' VAT is removed by subtracting the rate as a percentage of the amount itself. An
                ' FOC amount of 120 at a rate of 20 becomes 120 - 24 = 96.
                If dFOCAmountForSale > 0 Then
                    pTariff = cmbTariffSearch.Tag
                    dFOCAmountForSale = dFOCAmountForSale - ((pTariff.pTaxRate / 100) * dFOCAmountForSale)

                End If
                If dUpgradePremium > 0 Then
                    pTariff = cmbTariffSearch.Tag
                    ' dUpgradePremiumForSale is a form-level field and is assigned only when a
                    ' premium was read. Otherwise it keeps the value it held before this call, and
                    ' the later branches test that field.
                    dUpgradePremiumForSale = dUpgradePremium - ((pTariff.pTaxRate / 100) * dUpgradePremium)

                End If
            End If

            ' Calculate Handset Price w/o VAT
            If cmbPhoneSearch.Tag IsNot Nothing Then
                If dFOCAmountForSale > 0 Then
                    pHandset = cmbPhoneSearch.Tag

                    If cmbTariffSearch.Tag IsNot Nothing Then
                        pTariff = cmbTariffSearch.Tag
                    End If

                    ' The handset rate is applied only when the tariff rate is zero, so at most
                    ' one of the two rates is taken off the FOC amount.
                    If pTariff.pTaxRate = 0 Then ' If Tariff VAT is 0 then handset should have vat amount deducted.
                        dFOCAmountForSale = dFOCAmountForSale - ((pHandset.pTaxRate / 100) * dFOCAmountForSale)
                    End If

                End If
                If dUpgradePremium > 0 Then
                    pHandset = cmbPhoneSearch.Tag

                    If cmbTariffSearch.Tag IsNot Nothing Then
                        pTariff = cmbTariffSearch.Tag
                    End If

                    If pTariff.pTaxRate = 0 Then
                        ' Unlike the FOC path, this starts again from the raw premium and replaces
                        ' the value computed from the tariff rate.
                        dUpgradePremiumForSale = dUpgradePremium - ((pHandset.pTaxRate / 100) * dUpgradePremium)
                    End If

                End If
            End If

            ' dFOCAmountForConnectionTable starts as the VAT-free FOC amount and is capped to the
            ' handset price in the handset step. dFOCAmountBeforeDeductMargin keeps the uncapped
            ' value.
            dFOCAmountForConnectionTable = dFOCAmountForSale
            dFOCAmountBeforeDeductMargin = dFOCAmountForConnectionTable

            ' Calculate GP based on selected items
            If cmbTariffSearch.Tag IsNot Nothing Then
                pTariff = cmbTariffSearch.Tag
                Dim dHandsetPrice As Decimal = 0
                Dim dHandsetSubsidyMargin As Decimal = 0

                '3993 check if handset is free or paid

                If dFOCAmountForSale > 0 Then
                    Dim pHandSub As Product
                    If cmbPhoneSearch.Tag IsNot Nothing Then
                        pHandSub = cmbPhoneSearch.Tag
                        ' When the FOC amount exceeds the handset price, the handset price is the
                        ' base; otherwise the FOC amount is. Rule 2 subtracts pSubsidyMargin as a
                        ' fixed sum, rule 3 subtracts it as a percentage of the base, and any
                        ' other rule leaves the margin equal to the base. Example: FOC 96, handset
                        ' 80, rule 3 with margin 10 gives base 80 and margin 80 - 8 = 72.
                        If dFOCAmountForConnectionTable > pHandSub.pPrice Then
                            If pTariff.pCustomerHandsetSubsidyRuleID = 2 Then
                                dHandsetPrice = pHandSub.pPrice
                                dHandsetSubsidyMargin = pHandSub.pPrice - pTariff.pSubsidyMargin

                            ElseIf pTariff.pCustomerHandsetSubsidyRuleID = 3 Then
                                dHandsetPrice = pHandSub.pPrice
                                dHandsetSubsidyMargin = pHandSub.pPrice - ((pTariff.pSubsidyMargin / 100) * pHandSub.pPrice)
                            Else
                                dHandsetPrice = pHandSub.pPrice
                                dHandsetSubsidyMargin = pHandSub.pPrice
                            End If
                        Else

                            If pTariff.pCustomerHandsetSubsidyRuleID = 2 Then
                                dHandsetPrice = dFOCAmountForSale
                                dHandsetSubsidyMargin = dFOCAmountForSale - pTariff.pSubsidyMargin
                            ElseIf pTariff.pCustomerHandsetSubsidyRuleID = 3 Then
                                dHandsetPrice = dFOCAmountForSale
                                dHandsetSubsidyMargin = dFOCAmountForSale - ((pTariff.pSubsidyMargin / 100) * dFOCAmountForSale)
                            Else
                                dHandsetPrice = dFOCAmountForSale
                                dHandsetSubsidyMargin = dFOCAmountForSale
                            End If

                        End If
                    Else
                        ' With no handset selected, the FOC amount itself is the base, still under
                        ' the tariff's subsidy rule.
                        If pTariff.pCustomerHandsetSubsidyRuleID = 2 Then
                            dHandsetPrice = dFOCAmountForSale
                            dHandsetSubsidyMargin = dFOCAmountForSale - pTariff.pSubsidyMargin
                        ElseIf pTariff.pCustomerHandsetSubsidyRuleID = 3 Then
                            dHandsetPrice = dFOCAmountForSale
                            dHandsetSubsidyMargin = dFOCAmountForSale - ((pTariff.pSubsidyMargin / 100) * dFOCAmountForSale)
                        Else
                            dHandsetPrice = dFOCAmountForSale
                            dHandsetSubsidyMargin = dFOCAmountForSale
                        End If
                    End If

                    If cmbPhoneSearch.Tag IsNot Nothing Then
                        pHandset = cmbPhoneSearch.Tag

                        ' A zero margin is not stored, so the handset keeps any earlier
                        ' pFOCAmountForSale. The handset step below keeps a non-zero value there
                        ' instead of assigning its own margin.
                        If Not (dHandsetSubsidyMargin = 0) Then
                            pHandset.pFOCAmountForSale = dHandsetSubsidyMargin
                            cmbPhoneSearch.Tag = pHandset
                        End If

                        'For MNO only paid handset
                        If dFOCAmountForConnectionTable > pHandset.pPrice Then
                            ' The tariff's subsidy commission becomes the smaller of the FOC
                            ' amount and the handset price, which is 80 in the example above. The
                            ' handset step later reads this value.
                            pTariff.pHandsetSubsidyCommissionForGP = pHandset.pPrice
                            cmbTariffSearch.Tag = pTariff
                        Else
                            pTariff.pHandsetSubsidyCommissionForGP = dHandsetPrice
                            cmbTariffSearch.Tag = pTariff
                        End If


                    End If
                    ' Cost is the dealer price when the session says so, else the actual cost when
                    ' the product flags it, else pCost. IIf evaluates all its arguments, so every
                    ' property named is read regardless of the flags.
                    dGP += pTariff.pPrice + IIf(bHasPermissionForTotalPriceWithOutMargin, pTariff.pCommissionForGP, pTariff.pNonSaleStaffCommissionForGP) + pTariff.pHandsetSubsidyCommissionForGP - _
                      (IIf(cSession.UseDealerPriceasCost, pTariff.pDealerPrice, IIf(pTariff.pUseActualCost, pTariff.pActualCost, pTariff.pCost)) + pTariff.pCashBack)
                Else
                    ''''THIS ACTION CANCELLE THE UPGRADSE PREMIUM AMOUNT
                    If dUpgradePremiumForSale > 0 Then
                        If cmbPhoneSearch.Tag IsNot Nothing Then
                            ' The premium is recorded as a negative subsidy commission on the
                            ' tariff, which lowers the tariff term by the premium. The handset
                            ' term later adds it back through pUpgradePremiumForSale.
                            pTariff.pHandsetSubsidyCommissionForGP = dUpgradePremiumForSale * -1
                            cmbTariffSearch.Tag = pTariff

                            pHandset = cmbPhoneSearch.Tag
                            If Not (dUpgradePremiumForSale = 0) Then
                                pHandset.pUpgradePremiumForSale = dUpgradePremiumForSale
                                cmbPhoneSearch.Tag = pHandset
                            End If
                        End If

                        ' With no handset selected, the tariff's existing
                        ' pHandsetSubsidyCommissionForGP is still included as it stands.
                        dGP += pTariff.pPrice + IIf(bHasPermissionForTotalPriceWithOutMargin, pTariff.pCommissionForGP, pTariff.pNonSaleStaffCommissionForGP) + pTariff.pHandsetSubsidyCommissionForGP - _
                (IIf(cSession.UseDealerPriceasCost, pTariff.pDealerPrice, IIf(pTariff.pUseActualCost, pTariff.pActualCost, pTariff.pCost)) + pTariff.pCashBack)
                    Else
                        ' With neither an FOC amount nor a premium, the tariff term has no subsidy
                        ' part.
                        dGP += pTariff.pPrice + IIf(bHasPermissionForTotalPriceWithOutMargin, pTariff.pCommissionForGP, pTariff.pNonSaleStaffCommissionForGP) - _
                                (IIf(cSession.UseDealerPriceasCost, pTariff.pDealerPrice, IIf(pTariff.pUseActualCost, pTariff.pActualCost, pTariff.pCost)) + pTariff.pCashBack)
                    End If
                End If
            End If

            If cmbPhoneSearch.Tag IsNot Nothing Then
                pHandset = cmbPhoneSearch.Tag
                Dim dHandsetPrice As Decimal = 0
                Dim dHandsetSubsidyMargin As Decimal = 0

                If dFOCAmountForSale > 0 Then

                    ' The handset repeats the margin calculation with its own subsidy rule and
                    ' margin instead of the tariff's, under the same cap at the handset price.
                    If dFOCAmountForConnectionTable > pHandset.pPrice Then


                        If pHandset.pCustomerHandsetSubsidyRuleID = 2 Then
                            ''3993 FOC HANDSET PRICE AND MARGIN FIX 
                            dHandsetPrice = pHandset.pPrice
                            dHandsetSubsidyMargin = pHandset.pPrice - pHandset.pSubsidyMargin

                        ElseIf pHandset.pCustomerHandsetSubsidyRuleID = 3 Then
                            dHandsetPrice = pHandset.pPrice
                            dHandsetSubsidyMargin = pHandset.pPrice - ((pHandset.pSubsidyMargin / 100) * pHandset.pPrice)
                        Else
                            dHandsetPrice = pHandset.pPrice
                            dHandsetSubsidyMargin = pHandset.pPrice

                        End If
                    Else
                        If pHandset.pCustomerHandsetSubsidyRuleID = 2 Then
                            dHandsetPrice = dFOCAmountForSale
                            dHandsetSubsidyMargin = dFOCAmountForSale - pHandset.pSubsidyMargin

                        ElseIf pHandset.pCustomerHandsetSubsidyRuleID = 3 Then
                            dHandsetPrice = dFOCAmountForSale
                            dHandsetSubsidyMargin = dFOCAmountForSale - ((pHandset.pSubsidyMargin / 100) * dFOCAmountForSale)
                        Else
                            dHandsetPrice = dFOCAmountForSale
                            dHandsetSubsidyMargin = dFOCAmountForSale


                        End If
                    End If

                    ''Reset(More) subsidies

                    If pHandset.pFOCAmountForSale = 0 Then

                        ' The handset's own margin becomes its pFOCAmountForSale only while that
                        ' value is still zero. Otherwise the margin stored by the tariff step is
                        ' kept.
                        pHandset.pFOCAmountForSale = dHandsetSubsidyMargin
                    Else

                        If cmbTariffSearch.Tag IsNot Nothing Then
                            pTariff = cmbTariffSearch.Tag

                            ' The handset gets the smaller of the FOC amount and its price as
                            ' subsidy commission only when the tariff's is zero, so in this call
                            ' the amount is not assigned to both products.
                            If pTariff.pHandsetSubsidyCommissionForGP = 0 Then

                                If dFOCAmountForConnectionTable > pHandset.pPrice Then
                                    pHandset.pHandsetSubsidyCommissionForGP = pHandset.pPrice
                                Else
                                    pHandset.pHandsetSubsidyCommissionForGP = dHandsetPrice
                                End If

                            End If
                        End If

                    End If

                    ' Written back so the updated figures stay on the product held in the combo's
                    ' Tag.
                    cmbPhoneSearch.Tag = pHandset

                    If dFOCAmountForConnectionTable > pHandset.pPrice Then
                        ' The connection-table amount is capped here, so 96 becomes 80 in the
                        ' example. The GP formula is the same in both branches.
                        dFOCAmountForConnectionTable = pHandset.pPrice

                        ' The handset term subtracts pFOCAmountForSale, the part given away. With
                        ' price 80, margin 72, commission 5, subsidy commission 0, cost 60 and no
                        ' cashback, the term is 80 - 72 + 5 + 0 - 60 = -47.
                        dGP += pHandset.pPrice - pHandset.pFOCAmountForSale + IIf(bHasPermissionForTotalPriceWithOutMargin, pHandset.pCommissionForGP, pHandset.pNonSaleStaffCommissionForGP) + pHandset.pHandsetSubsidyCommissionForGP - _
                        (IIf(cSession.UseDealerPriceasCost, pHandset.pDealerPrice, IIf(pHandset.pUseActualCost, pHandset.pActualCost, pHandset.pCost)) + pHandset.pCashBack)
                    Else
                        dGP += pHandset.pPrice - pHandset.pFOCAmountForSale + IIf(bHasPermissionForTotalPriceWithOutMargin, pHandset.pCommissionForGP, pHandset.pNonSaleStaffCommissionForGP) + pHandset.pHandsetSubsidyCommissionForGP - _
                        (IIf(cSession.UseDealerPriceasCost, pHandset.pDealerPrice, IIf(pHandset.pUseActualCost, pHandset.pActualCost, pHandset.pCost)) + pHandset.pCashBack)
                    End If
                ElseIf (dUpgradePremiumForSale > 0) Then

                    pHandset = cmbPhoneSearch.Tag
                    If cmbTariffSearch.Tag IsNot Nothing Then
                        pTariff = cmbTariffSearch.Tag
                    End If
                    If pTariff.pTaxRate = 0 Then
                        ' With a zero tariff rate, the premium is recomputed from the raw amount
                        ' with the handset's VAT rate and stored on the handset before it is added
                        ' below.
                        dUpgradePremiumForSale = dUpgradePremium - ((pHandset.pTaxRate / 100) * dUpgradePremium)
                        pHandset.pUpgradePremiumForSale = dUpgradePremiumForSale
                    End If

                    ' Adding the premium here offsets the negative subsidy commission placed on
                    ' the tariff.
                    dGP += pHandset.pPrice + pHandset.pUpgradePremiumForSale + IIf(bHasPermissionForTotalPriceWithOutMargin, pHandset.pCommissionForGP, pHandset.pNonSaleStaffCommissionForGP) + pHandset.pHandsetSubsidyCommissionForGP - _
                                (IIf(cSession.UseDealerPriceasCost, pHandset.pDealerPrice, IIf(pHandset.pUseActualCost, pHandset.pActualCost, pHandset.pCost)) + pHandset.pCashBack)

                Else
                    dGP += pHandset.pPrice + IIf(bHasPermissionForTotalPriceWithOutMargin, pHandset.pCommissionForGP, pHandset.pNonSaleStaffCommissionForGP) - _
                               (IIf(cSession.UseDealerPriceasCost, pHandset.pDealerPrice, IIf(pHandset.pUseActualCost, pHandset.pActualCost, pHandset.pCost)) + pHandset.pCashBack)
                End If
            End If

            ' Add selected SIM price (if any) into GP, SIM price is considered as w/o VAT. No need to reduce.
            If txtSelectedSIM.Tag IsNot Nothing Then
                ' The SIM product is kept in the text box's Tag. Its term has no FOC or premium
                ' part.
                pHandset = txtSelectedSIM.Tag
                dGP += pHandset.pPrice + IIf(bHasPermissionForTotalPriceWithOutMargin, pHandset.pCommissionForGP, pHandset.pNonSaleStaffCommissionForGP) - _
                       (IIf(cSession.UseDealerPriceasCost, pHandset.pDealerPrice, IIf(pHandset.pUseActualCost, pHandset.pActualCost, pHandset.pCost)) + pHandset.pCashBack)
            End If

            ' Every non-null entry in Items is summed whether or not it is checked, and each
            ' ItemData is treated as a Product.
            For Each cListItem As cListItems In chkTariffOptions.Items
                If Not cListItem Is Nothing Then
                    pOptions = cListItem.ItemData
                    dGP += pOptions.pPrice + IIf(bHasPermissionForTotalPriceWithOutMargin, pOptions.pCommissionForGP, pOptions.pNonSaleStaffCommissionForGP) - _
                           (IIf(cSession.UseDealerPriceasCost, pOptions.pDealerPrice, IIf(pOptions.pUseActualCost, pOptions.pActualCost, pOptions.pCost)) + pOptions.pCashBack)
                End If
            Next

            ' Services follow the same rule: every non-null entry in Items adds its term.
            For Each cListItem As cListItems In chkServices.Items
                If Not cListItem Is Nothing Then
                    pOptions = cListItem.ItemData
                    dGP += pOptions.pPrice + IIf(bHasPermissionForTotalPriceWithOutMargin, pOptions.pCommissionForGP, pOptions.pNonSaleStaffCommissionForGP) - _
                           (IIf(cSession.UseDealerPriceasCost, pOptions.pDealerPrice, IIf(pOptions.pUseActualCost, pOptions.pActualCost, pOptions.pCost)) + pOptions.pCashBack)
                End If
            Next

            ' Every non-null insurance entry in the combo's Items is summed, not only the selected
            ' one.
            For Each cListItem As cListItems In cmbInsurance.Items
                If Not cListItem Is Nothing Then
                    pOptions = cListItem.ItemData
                    dGP += pOptions.pPrice + IIf(bHasPermissionForTotalPriceWithOutMargin, pOptions.pCommissionForGP, pOptions.pNonSaleStaffCommissionForGP) - _
                       (IIf(cSession.UseDealerPriceasCost, pOptions.pDealerPrice, IIf(pOptions.pUseActualCost, pOptions.pActualCost, pOptions.pCost)) + pOptions.pCashBack)
                End If
            Next

            ' Decimal.Round with no mode uses banker's rounding, so 12.5 shows as 12 and 13.5 as
            ' 14. sGPText supplies the label prefix.
            lblGP.Text = sGPText & Decimal.Round(dGP, 0)
        Catch ex As Exception
            ' Any failure, such as a DBNull or non-numeric column in the CBool or CDec
            ' conversions, is shown in a message box and leaves lblGP with its previous text.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

#End Region

End Class
