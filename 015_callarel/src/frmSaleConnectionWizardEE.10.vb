' Computes a gross-profit figure for the sale currently selected on the form and shows it,
' rounded, in lblGP. The sale is made up of the tariff, handset and SIM held in control Tag
' properties, every entry of the tariff-option and service lists, and the selected insurance
' entry. The first row of an offer or price table in dsTariffAndOptions supplies either a
' free-of-charge amount or an upgrade premium, which is reduced by tax and then turned into
' subsidy commissions. Those commissions are written back onto the Product objects in the Tags and
' into form fields that outlast the call. The tariff is processed before the handset because the
' handset step reads flags and commissions that the tariff step has just stored.
Imports callarel.cDataView
Imports callarel.cValidator
Imports Spire.Pdf
Imports Spire.Pdf.Graphics
Imports System.Drawing.Printing
Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase


#Region "Declaration"

#End Region

#Region "Calculations"

    ''' <summary>
    ''' Builds dGP as a sum of per-product terms, each being price plus commission plus any subsidy
    ''' commission minus cost and cash-back, and has side effects on cmbTariffSearch.Tag,
    ''' cmbPhoneSearch.Tag and several form fields.
    ''' </summary>
    Private Sub CalculateGP()
        Dim dGP As Decimal
        Dim tariffProduct As Product, phoneProduct As Product, simProduct As Product
        Dim dFOCAmount As Decimal = 0, dUpgradePremiumForSaleForHandset As Decimal
        Dim dFOCAmountsPriceForSalesByHandsetPrice As Decimal
        Dim bCalculateHandsetTariffPrice As Boolean = True
        ' The permission result chooses which commission is added for every product below:
        ' pCommissionForGP when granted, otherwise pNonSaleStaffCommissionForGP.
        bCalculateHandsetTariffPrice = mCommon.EmployeeAccessPermited(FeatureEnum.CalculateGPWithhandsetTariffPrice, False)
        Dim handsetSubsidyCommissionforGP As Decimal
        Try
            dFOCAmount = 0
            dUpgradePremiumForSaleForHandset = 0
            If Not (dsTariffAndOptions Is Nothing) Then
                ' Whenever tblFetchOffer exists, tblGetPrice is never read, even if the offer
                ' table is empty or disallows a handset.
                If Not (dsTariffAndOptions.Tables("tblFetchOffer") Is Nothing) Then
                    If dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                        ' Only row 0 is read. A false IsHandsetAllowed leaves both amounts at
                        ' zero, and a DBNull in any of these columns makes CBool or CDec throw,
                        ' which is caught at the end.
                        If CBool(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsHandsetAllowed")) Then
                            If CBool(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsFreeOfCharge")) Then
                                dFOCAmount = CDec(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("FOCAmount"))
                            Else
                                dUpgradePremiumForSaleForHandset = CDec(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("UpgradePremium"))
                            End If
                        End If
                    End If
                Else
                    If Not (dsTariffAndOptions.Tables("tblGetPrice") Is Nothing) Then
                        If dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                            If CBool(dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("IsFreeOfCharge")) Then
                                dFOCAmount = CDec(dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("FOCAmount"))
                            Else
                                dUpgradePremiumForSaleForHandset = CDec(dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("UpgradePremium"))
                            End If
                        End If
                    End If
                End If
            End If

            If Not (cmbTariffSearch.Tag Is Nothing) Then
                If dFOCAmount > 0 Then
                    tariffProduct = CType(cmbTariffSearch.Tag, Product)
                    ' Tax is removed as a percentage of the gross amount, so a FOC of 110 with a
                    ' 10% tariff rate becomes 110 - 11 = 99.
                    dFOCAmount = dFOCAmount - ((tariffProduct.pTaxRate / 100) * dFOCAmount)

                End If

                If dUpgradePremiumForSaleForHandset > 0 Then
                    tariffProduct = CType(cmbTariffSearch.Tag, Product)
                    ' The result goes into the form field dUpgradePremiumForSale, while the local
                    ' dUpgradePremiumForSaleForHandset stays gross so it can be recomputed later.
                    ' The field is only assigned when a premium is found.
                    dUpgradePremiumForSale = dUpgradePremiumForSaleForHandset - ((tariffProduct.pTaxRate / 100) * dUpgradePremiumForSaleForHandset)

                End If
            End If
            If Not (cmbPhoneSearch.Tag Is Nothing) Then
                If dFOCAmount > 0 Then
                    phoneProduct = CType(cmbPhoneSearch.Tag, Product)
                    If Not (cmbTariffSearch.Tag Is Nothing) Then
                        tariffProduct = CType(cmbTariffSearch.Tag, Product)
                    End If
                    ' Deduct Tax (GST) fot FOC only if tariff tax rate is 0
                    If tariffProduct.pTaxRate = 0 Then
                        dFOCAmount = dFOCAmount - ((phoneProduct.pTaxRate / 100) * dFOCAmount)
                    End If
                End If
                If dUpgradePremiumForSaleForHandset > 0 Then
                    phoneProduct = CType(cmbPhoneSearch.Tag, Product)
                    If Not (cmbTariffSearch.Tag Is Nothing) Then
                        tariffProduct = CType(cmbTariffSearch.Tag, Product)
                    End If
                    '  Deduct Tax (GST) fot Upgrade Premium only if tariff tax rate is 0
                    If tariffProduct.pTaxRate = 0 Then
                        dUpgradePremiumForSale = dUpgradePremiumForSaleForHandset - ((phoneProduct.pTaxRate / 100) * dUpgradePremiumForSaleForHandset)
                    End If
                End If
            End If
            ' Both fields receive the after-tax FOC before any subsidy margin is taken.
            ' dFOCAmountForConnectionTable may later be lowered to the handset price.
            dFOCAmountForConnectionTable = dFOCAmount
            dFOCAmountBeforeDeductMargin = dFOCAmount
            ' calculate GP
            If Not (cmbTariffSearch.Tag Is Nothing) Then
                tariffProduct = CType(cmbTariffSearch.Tag, Product)

                dFOCAmountsPriceForSalesByHandsetPrice = 0
                handsetSubsidyCommissionforGP = 0
                If dFOCAmount > 0 Then
                    If Not (cmbPhoneSearch.Tag Is Nothing) Then
                        phoneProduct = CType(cmbPhoneSearch.Tag, Product)
                        ' Setting this flag before the rule calculation tells the handset step
                        ' that the tariff's rule has already filled pFOCAmountForSale, so the
                        ' handset's own rule does not overwrite it.
                        phoneProduct.pIsFOCAmtForSaleCalculated = True
                        cmbPhoneSearch.Tag = phoneProduct

                        ' The subsidy base is capped at the handset price. For example, a FOC of
                        ' 300 on a 200 handset uses 200, while a FOC of 150 uses 150.
                        If dFOCAmountForConnectionTable > phoneProduct.pPrice Then

                            If tariffProduct.pCustomerHandsetSubsidyRuleID = 2 Then ' Subsidy Margin
                                dFOCAmountsPriceForSalesByHandsetPrice = phoneProduct.pPrice
                                ' Rule 2 subtracts a fixed margin. In this capped branch, a margin
                                ' above the price is lowered to the price so the commission
                                ' bottoms out at zero, and the lowered margin stays on
                                ' tariffProduct when it is written back. For example, price 200
                                ' and margin 50 give 150.
                                If phoneProduct.pPrice < tariffProduct.pSubsidyMargin Then
                                    tariffProduct.pSubsidyMargin = phoneProduct.pPrice
                                End If
                                handsetSubsidyCommissionforGP = phoneProduct.pPrice - tariffProduct.pSubsidyMargin

                            ElseIf tariffProduct.pCustomerHandsetSubsidyRuleID = 3 Then ' Subsidy Margin %
                                dFOCAmountsPriceForSalesByHandsetPrice = phoneProduct.pPrice
                                ' Rule 3 subtracts a percentage of the base. For example, price
                                ' 200 and margin 10 give 200 - 20 = 180.
                                handsetSubsidyCommissionforGP = phoneProduct.pPrice - ((tariffProduct.pSubsidyMargin / 100) * phoneProduct.pPrice)

                            Else
                                dFOCAmountsPriceForSalesByHandsetPrice = phoneProduct.pPrice
                                handsetSubsidyCommissionforGP = phoneProduct.pPrice

                            End If
                        Else

                                ' In the uncapped branch no margin limit is applied, so FOC 100
                                ' with a rule-2 margin of 150 gives -50.
                                If tariffProduct.pCustomerHandsetSubsidyRuleID = 2 Then '  Subsidy Margin
                                    dFOCAmountsPriceForSalesByHandsetPrice = dFOCAmount
                                    handsetSubsidyCommissionforGP = dFOCAmount - tariffProduct.pSubsidyMargin
                                ElseIf tariffProduct.pCustomerHandsetSubsidyRuleID = 3 Then ' Subsidy Margin %
                                    dFOCAmountsPriceForSalesByHandsetPrice = dFOCAmount
                                    handsetSubsidyCommissionforGP = dFOCAmount - ((tariffProduct.pSubsidyMargin / 100) * dFOCAmount)
                                Else
                                    dFOCAmountsPriceForSalesByHandsetPrice = dFOCAmount
                                    handsetSubsidyCommissionforGP = dFOCAmount

                            End If
                        End If
                    Else

                        If tariffProduct.pCustomerHandsetSubsidyRuleID = 2 Then '  Subsidy Margin
                            dFOCAmountsPriceForSalesByHandsetPrice = dFOCAmount
                            handsetSubsidyCommissionforGP = dFOCAmount - tariffProduct.pSubsidyMargin

                        ElseIf tariffProduct.pCustomerHandsetSubsidyRuleID = 3 Then ' Percentage of FOC price

                            dFOCAmountsPriceForSalesByHandsetPrice = dFOCAmount
                            handsetSubsidyCommissionforGP = dFOCAmount - ((tariffProduct.pSubsidyMargin / 100) * dFOCAmount)
                        Else
                            dFOCAmountsPriceForSalesByHandsetPrice = dFOCAmount
                            handsetSubsidyCommissionforGP = dFOCAmount
                        End If
                    End If

                    If Not (cmbPhoneSearch.Tag Is Nothing) Then
                        phoneProduct = CType(cmbPhoneSearch.Tag, Product)
                        If phoneProduct.pIsFOCAmtForSaleCalculated Then
                            ' The handset receives the margin-reduced amount, while the tariff
                            ' receives the unreduced capped base. For example, FOC 300, price 200
                            ' and a rule-2 margin of 50 give the handset 150 and the tariff 200.
                            phoneProduct.pFOCAmountForSale = handsetSubsidyCommissionforGP
                            cmbPhoneSearch.Tag = phoneProduct
                        End If

                        If dFOCAmountForConnectionTable > phoneProduct.pPrice Then

                            tariffProduct.pHandsetSubsidyCommissionForGP = phoneProduct.pPrice
                            cmbTariffSearch.Tag = tariffProduct
                        Else
                            tariffProduct.pHandsetSubsidyCommissionForGP = dFOCAmountsPriceForSalesByHandsetPrice
                            cmbTariffSearch.Tag = tariffProduct
                        End If

                    End If
                    ' IIf evaluates both arguments, and the cost is the dealer price if the
                    ' session says so, else the actual cost if flagged, else pCost. For example,
                    ' price 50 + commission 20 + subsidy 200 - (cost 30 + cash-back 10) = 230.
                    dGP = dGP + (tariffProduct.pPrice + IIf(bCalculateHandsetTariffPrice, tariffProduct.pCommissionForGP, tariffProduct.pNonSaleStaffCommissionForGP) + tariffProduct.pHandsetSubsidyCommissionForGP - (IIf(cSession.UseDealerPriceasCost, tariffProduct.pDealerPrice, IIf(tariffProduct.pUseActualCost, tariffProduct.pActualCost, tariffProduct.pCost)) + tariffProduct.pCashBack))
                ElseIf dUpgradePremiumForSale > 0 Then
                    If Not (cmbPhoneSearch.Tag Is Nothing) Then

                        ' The premium is stored as a negative subsidy, so a premium of 40 lowers
                        ' the tariff term by 40. This only happens when a handset is selected;
                        ' otherwise the tariff keeps its previous subsidy value.
                        tariffProduct.pHandsetSubsidyCommissionForGP = -dUpgradePremiumForSale
                        cmbTariffSearch.Tag = tariffProduct
                        phoneProduct = CType(cmbPhoneSearch.Tag, Product)
                        If Not dUpgradePremiumForSale = 0 Then
                            phoneProduct.pUpgradePremiumForSale = dUpgradePremiumForSale
                            cmbPhoneSearch.Tag = phoneProduct
                        End If

                    End If
                    dGP = dGP + (tariffProduct.pPrice + IIf(bCalculateHandsetTariffPrice, tariffProduct.pCommissionForGP, tariffProduct.pNonSaleStaffCommissionForGP) + tariffProduct.pHandsetSubsidyCommissionForGP - (IIf(cSession.UseDealerPriceasCost, tariffProduct.pDealerPrice, IIf(tariffProduct.pUseActualCost, tariffProduct.pActualCost, tariffProduct.pCost)) + tariffProduct.pCashBack))
                Else
                    ' With neither a FOC nor a premium, the tariff term has no subsidy component.
                    dGP = dGP + (tariffProduct.pPrice + IIf(bCalculateHandsetTariffPrice, tariffProduct.pCommissionForGP, tariffProduct.pNonSaleStaffCommissionForGP) - (IIf(cSession.UseDealerPriceasCost, tariffProduct.pDealerPrice, IIf(tariffProduct.pUseActualCost, tariffProduct.pActualCost, tariffProduct.pCost)) + tariffProduct.pCashBack))
                End If

            End If
            ' The handset step uses the handset's own subsidy rule and margin, not the tariff's,
            ' and reuses the after-tax dFOCAmount.
            If Not (cmbPhoneSearch.Tag Is Nothing) Then
                phoneProduct = CType(cmbPhoneSearch.Tag, Product)
                dFOCAmountsPriceForSalesByHandsetPrice = 0
                handsetSubsidyCommissionforGP = 0
                If dFOCAmount > 0 Then

                    If dFOCAmountForConnectionTable > phoneProduct.pPrice Then
                        If phoneProduct.pCustomerHandsetSubsidyRuleID = 2 Then
                            ' Subsidy Margin
                            dFOCAmountsPriceForSalesByHandsetPrice = phoneProduct.pPrice
                            If phoneProduct.pPrice < phoneProduct.pSubsidyMargin Then
                                phoneProduct.pSubsidyMargin = phoneProduct.pPrice
                            End If
                            handsetSubsidyCommissionforGP = phoneProduct.pPrice - phoneProduct.pSubsidyMargin
                        ElseIf phoneProduct.pCustomerHandsetSubsidyRuleID = 3 Then ' Percentage of FOC price

                            dFOCAmountsPriceForSalesByHandsetPrice = phoneProduct.pPrice
                            handsetSubsidyCommissionforGP = phoneProduct.pPrice - ((phoneProduct.pSubsidyMargin / 100) * phoneProduct.pPrice)

                        Else
                            dFOCAmountsPriceForSalesByHandsetPrice = phoneProduct.pPrice
                            handsetSubsidyCommissionforGP = phoneProduct.pPrice

                        End If
                    Else

                        If phoneProduct.pCustomerHandsetSubsidyRuleID = 2 Then ' Subsidy Margin
                            dFOCAmountsPriceForSalesByHandsetPrice = dFOCAmount
                            handsetSubsidyCommissionforGP = dFOCAmount - phoneProduct.pSubsidyMargin

                        ElseIf phoneProduct.pCustomerHandsetSubsidyRuleID = 3 Then ' Percentage of FOC price
                            dFOCAmountsPriceForSalesByHandsetPrice = dFOCAmount
                            handsetSubsidyCommissionforGP = dFOCAmount - ((phoneProduct.pSubsidyMargin / 100) * dFOCAmount)
                        Else
                            dFOCAmountsPriceForSalesByHandsetPrice = dFOCAmount
                            handsetSubsidyCommissionforGP = dFOCAmount
                        End If
                    End If

                    ' Plain And evaluates both sides. The handset's own rule result is stored only
                    ' when the tariff step did not run for it. Otherwise the handset gets a
                    ' subsidy commission, and only if the tariff has none.
                    If phoneProduct.pFOCAmountForSale = 0 And phoneProduct.pIsFOCAmtForSaleCalculated = False Then
                        phoneProduct.pFOCAmountForSale = handsetSubsidyCommissionforGP
                    Else
                        If Not (cmbTariffSearch.Tag Is Nothing) Then
                            tariffProduct = CType(cmbTariffSearch.Tag, Product)
                            If tariffProduct.pHandsetSubsidyCommissionForGP = 0 Then
                                If dFOCAmountForConnectionTable > phoneProduct.pPrice Then
                                    phoneProduct.pHandsetSubsidyCommissionForGP = phoneProduct.pPrice
                                Else
                                    phoneProduct.pHandsetSubsidyCommissionForGP = dFOCAmountsPriceForSalesByHandsetPrice
                                End If
                            End If
                        End If

                    End If
                    cmbPhoneSearch.Tag = phoneProduct
                    ' Both branches add the same term, and the only difference is that the
                    ' connection-table FOC is capped. For example, FOC 300 on a 200 handset stores
                    ' 200, and a 150 FOCAmountForSale makes the price part 200 - 150 = 50.
                    If dFOCAmountForConnectionTable > phoneProduct.pPrice Then

                        dFOCAmountForConnectionTable = phoneProduct.pPrice
                        dGP = dGP + ((phoneProduct.pPrice - phoneProduct.pFOCAmountForSale) + IIf(bCalculateHandsetTariffPrice, phoneProduct.pCommissionForGP, phoneProduct.pNonSaleStaffCommissionForGP) + phoneProduct.pHandsetSubsidyCommissionForGP - (IIf(cSession.UseDealerPriceasCost, phoneProduct.pDealerPrice, IIf(phoneProduct.pUseActualCost, phoneProduct.pActualCost, phoneProduct.pCost)) + phoneProduct.pCashBack))
                    Else
                        dGP = dGP + ((phoneProduct.pPrice - phoneProduct.pFOCAmountForSale) + IIf(bCalculateHandsetTariffPrice, phoneProduct.pCommissionForGP, phoneProduct.pNonSaleStaffCommissionForGP) + phoneProduct.pHandsetSubsidyCommissionForGP - (IIf(cSession.UseDealerPriceasCost, phoneProduct.pDealerPrice, IIf(phoneProduct.pUseActualCost, phoneProduct.pActualCost, phoneProduct.pCost)) + phoneProduct.pCashBack))

                    End If
                Else
                    ' The premium test again reads the form field.
                    If dUpgradePremiumForSale > 0 Then
                        phoneProduct = CType(cmbPhoneSearch.Tag, Product)
                        If Not (cmbTariffSearch.Tag Is Nothing) Then
                            tariffProduct = CType(cmbTariffSearch.Tag, Product)
                        End If

                        If tariffProduct.pTaxRate = 0 Then
                            dUpgradePremiumForSale = dUpgradePremiumForSaleForHandset - ((phoneProduct.pTaxRate / 100) * dUpgradePremiumForSaleForHandset)
                            phoneProduct.pUpgradePremiumForSale = dUpgradePremiumForSale
                        End If
                        ' The premium is added to the handset term. With both products present, a
                        ' premium of 40 is -40 on the tariff and +40 here.
                        dGP = dGP + ((phoneProduct.pPrice + phoneProduct.pUpgradePremiumForSale) + IIf(bCalculateHandsetTariffPrice, phoneProduct.pCommissionForGP, phoneProduct.pNonSaleStaffCommissionForGP) + phoneProduct.pHandsetSubsidyCommissionForGP - (IIf(cSession.UseDealerPriceasCost, phoneProduct.pDealerPrice, IIf(phoneProduct.pUseActualCost, phoneProduct.pActualCost, phoneProduct.pCost)) + phoneProduct.pCashBack))

                    Else
                        ' With neither a FOC nor a premium, the handset term has no subsidy or
                        ' premium part.
                        dGP = dGP + (phoneProduct.pPrice + IIf(bCalculateHandsetTariffPrice, phoneProduct.pCommissionForGP, phoneProduct.pNonSaleStaffCommissionForGP) - (IIf(cSession.UseDealerPriceasCost, phoneProduct.pDealerPrice, IIf(phoneProduct.pUseActualCost, phoneProduct.pActualCost, phoneProduct.pCost)) + phoneProduct.pCashBack))
                    End If
                End If
            End If
            If Not (txtSelectedSIM.Tag Is Nothing) Then
                simProduct = CType(txtSelectedSIM.Tag, Product)
                ' The SIM term never carries a subsidy or premium.
                dGP = dGP + (simProduct.pPrice + IIf(bCalculateHandsetTariffPrice, simProduct.pCommissionForGP, simProduct.pNonSaleStaffCommissionForGP) - (IIf(cSession.UseDealerPriceasCost, simProduct.pDealerPrice, IIf(simProduct.pUseActualCost, simProduct.pActualCost, simProduct.pCost)) + simProduct.pCashBack))
            End If
            Dim tariffOptionsItem As cListItems
            ' Every entry in Items is summed; check state is not consulted here. Nothing entries
            ' are skipped, and ItemData must cast to Product or the catch block runs.
            For Each tariffOptionsItem In chkTariffOptions.Items
                If Not (tariffOptionsItem Is Nothing) Then
                    tariffProduct = CType(tariffOptionsItem.ItemData, Product)
                    dGP = dGP + (tariffProduct.pPrice + IIf(bCalculateHandsetTariffPrice, tariffProduct.pCommissionForGP, tariffProduct.pNonSaleStaffCommissionForGP) - (IIf(cSession.UseDealerPriceasCost, tariffProduct.pDealerPrice, IIf(tariffProduct.pUseActualCost, tariffProduct.pActualCost, tariffProduct.pCost)) + tariffProduct.pCashBack))
                End If

            Next tariffOptionsItem
            Dim servicesItem As cListItems

            For Each servicesItem In chkServices.Items
                If Not (servicesItem Is Nothing) Then
                    tariffProduct = CType(servicesItem.ItemData, Product)
                    dGP = dGP + (tariffProduct.pPrice + IIf(bCalculateHandsetTariffPrice, tariffProduct.pCommissionForGP, tariffProduct.pNonSaleStaffCommissionForGP) - (IIf(cSession.UseDealerPriceasCost, tariffProduct.pDealerPrice, IIf(tariffProduct.pUseActualCost, tariffProduct.pActualCost, tariffProduct.pCost)) + tariffProduct.pCashBack))
                End If
            Next servicesItem

            Dim insuranceItem As cListItems
            ' Only the selected insurance entry in the list is summed.
            For Each insuranceItem In cmbInsurance.Items
                ' Is compares object references, so only the entry instance that is currently
                ' selected matches.
                If Not (insuranceItem Is Nothing) AndAlso insuranceItem Is cmbInsurance.SelectedItem Then
                    tariffProduct = CType(insuranceItem.ItemData, Product)
                    dGP = dGP + (tariffProduct.pPrice + IIf(bCalculateHandsetTariffPrice, tariffProduct.pCommissionForGP, tariffProduct.pNonSaleStaffCommissionForGP) - (IIf(cSession.UseDealerPriceasCost, tariffProduct.pDealerPrice, IIf(tariffProduct.pUseActualCost, tariffProduct.pActualCost, tariffProduct.pCost)) + tariffProduct.pCashBack))
                End If
            Next insuranceItem

            ' Math.Round on a Decimal with no mode rounds halves to even, so 12.5 shows as 12 and
            ' 13.5 as 14.
            lblGP.Text = mCommon.sGPText & CType(Math.Round(dGP, 0), String)
        Catch ex As Exception
            ' Any failure (cast, DBNull conversion, missing column) shows only the message, leaves
            ' lblGP unchanged, and keeps any Tag or field updates made before the error.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

#End Region

End Class
