' Computes a gross-profit figure for the sale being built on this form and shows it, rounded to
' whole units, in lblGP after the mCommon.sGPText prefix. It reads either a free-of-charge amount
' or an upgrade premium from the first row of an offer or price table in dsTariffAndOptions, takes
' tax off it, and applies a subsidy-margin rule. The tariff and handset Product objects travel in
' cmbTariffSearch.Tag and txtSelectedDevice.Tag; subsidy figures are written into them and the
' tags reassigned. The tariff block runs before the handset block because the handset block reads
' what the tariff block wrote. The SIM, ticked options and services, and the selected insurance
' then add their own margins.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports BelraTix
Imports calritro.cardtransaction
Imports System.Data.SqlClient
Imports Spire.Pdf
Imports System.Web


Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase


    ''' <summary>
    ''' Takes no arguments and works only from form state. Each tag and ItemData it reads is cast
    ''' with CType to Product, so a value of another type throws and lands in the Catch at the end.
    ''' </summary>
    Private Sub CalculateGP()
        Dim dGP As Decimal
        Dim objTariffDetails As Product
        Dim objCommonDetails As Product
        Dim objHandsetDetails As Product
        Dim bUseCommissionForAllGP As Boolean = True
        ' The initial True is always overwritten here. When the permission check returns False,
        ' every item below uses pNonSaleStaffCommissionForGP instead of pCommissionForGP.
        bUseCommissionForAllGP = mCommon.EmployeeAccessPermited(1058, False)
        Try

            Dim dFOCAmount As Decimal = 0

            Dim dUpgradePremium As Decimal = 0


            ' At most one of dFOCAmount and dUpgradePremium becomes nonzero, because
            ' IsFreeOfCharge picks one column or the other. Both stay 0 when there is no data set,
            ' no matching table, or no rows.
            If Not dsTariffAndOptions Is Nothing Then
                ' tblGetPrice is read only when tblFetchOffer is absent, not when it is empty. An
                ' empty tblFetchOffer leaves both amounts at 0. Only the tblFetchOffer path also
                ' requires IsHandsetAllowed.
                If Not dsTariffAndOptions.Tables("tblFetchOffer") Is Nothing Then

                    If dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then
                        If CBool(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsHandsetAllowed")) = True Then

                            If CBool(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsFreeOfCharge")) = True Then
                                dFOCAmount = CDec(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("FOCAmount"))
                            Else
                                dUpgradePremium = CDec(dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("UpgradePremium"))
                            End If
                        End If
                    End If
                Else
                    If Not dsTariffAndOptions.Tables("tblGetPrice") Is Nothing Then
                        If dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                            If CBool(dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("IsFreeOfCharge")) = True Then
                                dFOCAmount = CDec(dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("FOCAmount"))
                            Else
                                dUpgradePremium = CDec(dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("UpgradePremium"))
                            End If
                        End If
                    End If
                End If
            End If

            If Not cmbTariffSearch.Tag Is Nothing Then

                ' Tax is removed by subtracting the tariff's rate as a percentage of the amount
                ' itself. For example, a FOC of 120 at rate 20 gives 120 - 24 = 96.
                If dFOCAmount > 0 Then
                    objTariffDetails = CType(cmbTariffSearch.Tag, Product)
                    dFOCAmount = dFOCAmount - ((objTariffDetails.pTaxRate / 100) * dFOCAmount)
                End If

                If dUpgradePremium > 0 Then
                    objTariffDetails = CType(cmbTariffSearch.Tag, Product)
                    ' dUpgradePremiumForSale is a form field and is assigned only when a premium
                    ' was found. Otherwise it keeps whatever it held before, and later branches
                    ' test this field rather than the local.
                    dUpgradePremiumForSale = dUpgradePremium - ((objTariffDetails.pTaxRate / 100) * dUpgradePremium)
                End If

            End If

            If Not txtSelectedDevice.Tag Is Nothing Then
                If dFOCAmount > 0 Then
                    objHandsetDetails = CType(txtSelectedDevice.Tag, Product)
                    If Not cmbTariffSearch.Tag Is Nothing Then
                        objTariffDetails = CType(cmbTariffSearch.Tag, Product)
                    End If
                    ' The handset's tax rate is applied only when the tariff's rate is 0, so the
                    ' tariff rate takes precedence. An amount of 120 with tariff rate 0 and
                    ' handset rate 20 becomes 96.
                    If objTariffDetails.pTaxRate = 0 Then

                        dFOCAmount = dFOCAmount - ((objHandsetDetails.pTaxRate / 100) * dFOCAmount)

                    End If

                End If

                If dUpgradePremium > 0 Then

                    objHandsetDetails = CType(txtSelectedDevice.Tag, Product)
                    If Not cmbTariffSearch.Tag Is Nothing Then
                        objTariffDetails = CType(cmbTariffSearch.Tag, Product)
                    End If
                    If objTariffDetails.pTaxRate = 0 Then

                        dUpgradePremiumForSale = dUpgradePremium - ((objHandsetDetails.pTaxRate / 100) * dUpgradePremium)
                    End If
                End If

            End If

            ' Both fields capture the tax-free amount before any margin is taken.
            ' dFOCAmountForConnectionTable may later be capped to the handset price in the handset
            ' block.
            dFOCAmountForConnectionTable = dFOCAmount
            dFOCAmountBeforeDeductMargin = dFOCAmount
            ' Without a tariff tag the whole tariff contribution, including the subsidy written to
            ' the tariff, is skipped.
            If Not cmbTariffSearch.Tag Is Nothing Then

                objTariffDetails = CType(cmbTariffSearch.Tag, Product)
                Dim dFOCAmountStatic As Decimal = 0D
                Dim dFOCAmountAfterMargin As Decimal = 0D
                If dFOCAmount > 0 Then

                    If Not txtSelectedDevice.Tag Is Nothing Then

                        objHandsetDetails = CType(txtSelectedDevice.Tag, Product)
                        ' The subsidy base is the smaller of the FOC and the handset price. Rule 2
                        ' subtracts pSubsidyMargin as a flat amount, rule 3 as a percentage of the
                        ' base, and any other rule leaves the base unchanged. For example, FOC 96,
                        ' price 80, rule 3, margin 10: the static value is 80 and after margin it
                        ' is 80 - 8 = 72.
                        If dFOCAmountForConnectionTable > objHandsetDetails.pPrice Then
                            If objTariffDetails.pCustomerHandsetSubsidyRuleID = 2 Then
                                dFOCAmountStatic = objHandsetDetails.pPrice
                                dFOCAmountAfterMargin = (objHandsetDetails.pPrice - objTariffDetails.pSubsidyMargin)
                            ElseIf objTariffDetails.pCustomerHandsetSubsidyRuleID = 3 Then
                                dFOCAmountStatic = objHandsetDetails.pPrice
                                dFOCAmountAfterMargin = (objHandsetDetails.pPrice - ((objTariffDetails.pSubsidyMargin / 100) * objHandsetDetails.pPrice))
                            Else
                                dFOCAmountStatic = objHandsetDetails.pPrice
                                dFOCAmountAfterMargin = objHandsetDetails.pPrice
                            End If
                        Else
                            If objTariffDetails.pCustomerHandsetSubsidyRuleID = 2 Then
                                dFOCAmountStatic = dFOCAmount
                                dFOCAmountAfterMargin = (dFOCAmount - objTariffDetails.pSubsidyMargin)
                            ElseIf objTariffDetails.pCustomerHandsetSubsidyRuleID = 3 Then
                                dFOCAmountStatic = dFOCAmount
                                dFOCAmountAfterMargin = (dFOCAmount - ((objTariffDetails.pSubsidyMargin / 100) * dFOCAmount))
                            Else
                                dFOCAmountStatic = dFOCAmount
                                dFOCAmountAfterMargin = dFOCAmount
                            End If
                        End If

                    Else
                        ' With no handset the FOC itself is the base. For example, FOC 50 under
                        ' rule 2 with margin 5 gives 45.
                        If objTariffDetails.pCustomerHandsetSubsidyRuleID = 2 Then
                            dFOCAmountStatic = dFOCAmount
                            dFOCAmountAfterMargin = (dFOCAmount - objTariffDetails.pSubsidyMargin)
                        ElseIf objTariffDetails.pCustomerHandsetSubsidyRuleID = 3 Then
                            dFOCAmountStatic = dFOCAmount
                            dFOCAmountAfterMargin = (dFOCAmount - ((objTariffDetails.pSubsidyMargin / 100) * dFOCAmount))
                        Else
                            dFOCAmountStatic = dFOCAmount
                            dFOCAmountAfterMargin = dFOCAmount
                        End If
                    End If

                    If Not txtSelectedDevice.Tag Is Nothing Then
                        objHandsetDetails = CType(txtSelectedDevice.Tag, Product)

                        ' A zero result after the margin is not written, which leaves
                        ' pFOCAmountForSale at 0. The handset block then fills it from the
                        ' handset's own rule.
                        If dFOCAmountAfterMargin <> 0D Then
                            objHandsetDetails.pFOCAmountForSale = dFOCAmountAfterMargin
                            txtSelectedDevice.Tag = objHandsetDetails
                        End If

                        ' Both branches store the pre-margin base, because dFOCAmountStatic
                        ' already equals the handset price when the FOC exceeds it.
                        If dFOCAmountForConnectionTable > objHandsetDetails.pPrice Then
                            objTariffDetails.pHandsetSubsidyCommissionForGP = objHandsetDetails.pPrice
                            cmbTariffSearch.Tag = objTariffDetails
                        Else
                            objTariffDetails.pHandsetSubsidyCommissionForGP = dFOCAmountStatic
                            cmbTariffSearch.Tag = objTariffDetails
                        End If

                    End If
                    ' Tariff GP is price plus commission plus subsidy, minus cost and cashback.
                    ' Cost is the dealer price when the session says so, else the actual cost when
                    ' pUseActualCost is set, else pCost. For example, 30 + 200 + 80 - (10 + 5) =
                    ' 295. Without a handset the subsidy term is whatever the tariff already
                    ' carried.
                    dGP = (dGP + (objTariffDetails.pPrice + IIf(bUseCommissionForAllGP, objTariffDetails.pCommissionForGP, objTariffDetails.pNonSaleStaffCommissionForGP) + objTariffDetails.pHandsetSubsidyCommissionForGP -
                     (IIf(cSession.UseDealerPriceasCost, objTariffDetails.pDealerPrice, IIf(objTariffDetails.pUseActualCost, objTariffDetails.pActualCost, objTariffDetails.pCost)) + objTariffDetails.pCashBack)))

                Else
                    If dUpgradePremiumForSale > 0 Then
                        If Not txtSelectedDevice.Tag Is Nothing Then

                            ' An upgrade premium is charged to the customer, so it enters the
                            ' tariff GP as a negative subsidy. A tax-free premium of 40 lowers the
                            ' tariff GP by 40.
                            objTariffDetails.pHandsetSubsidyCommissionForGP = dUpgradePremiumForSale * -1D
                            cmbTariffSearch.Tag = objTariffDetails

                            objHandsetDetails = CType(txtSelectedDevice.Tag, Product)
                            If dUpgradePremiumForSale <> 0D Then

                                objHandsetDetails.pUpgradePremiumForSale = dUpgradePremiumForSale
                                txtSelectedDevice.Tag = objHandsetDetails

                            End If

                        End If
                        dGP = (dGP + (objTariffDetails.pPrice + IIf(bUseCommissionForAllGP, objTariffDetails.pCommissionForGP, objTariffDetails.pNonSaleStaffCommissionForGP) + objTariffDetails.pHandsetSubsidyCommissionForGP -
                             (IIf(cSession.UseDealerPriceasCost, objTariffDetails.pDealerPrice, IIf(objTariffDetails.pUseActualCost, objTariffDetails.pActualCost, objTariffDetails.pCost)) + objTariffDetails.pCashBack)))
                    Else

                        ' With neither a FOC nor a premium the subsidy term is left out of the
                        ' sum.
                        dGP = (dGP + (objTariffDetails.pPrice + IIf(bUseCommissionForAllGP, objTariffDetails.pCommissionForGP, objTariffDetails.pNonSaleStaffCommissionForGP) -
                            (IIf(cSession.UseDealerPriceasCost, objTariffDetails.pDealerPrice, IIf(objTariffDetails.pUseActualCost, objTariffDetails.pActualCost, objTariffDetails.pCost)) + objTariffDetails.pCashBack)))

                    End If
                End If
            End If

            ' This block repeats the margin rules using the handset's own rule ID and
            ' pSubsidyMargin, not the tariff's.
            If Not txtSelectedDevice.Tag Is Nothing Then

                objHandsetDetails = CType(txtSelectedDevice.Tag, Product)
                Dim dFOCAmountStatic As Decimal = 0D
                Dim dFOCAmountAfterMargin As Decimal = 0D
                If dFOCAmount > 0 Then

                    If dFOCAmountForConnectionTable > objHandsetDetails.pPrice Then
                        If objHandsetDetails.pCustomerHandsetSubsidyRuleID = 2 Then
                            dFOCAmountStatic = objHandsetDetails.pPrice
                            dFOCAmountAfterMargin = (objHandsetDetails.pPrice - objHandsetDetails.pSubsidyMargin)
                        ElseIf objHandsetDetails.pCustomerHandsetSubsidyRuleID = 3 Then
                            dFOCAmountStatic = objHandsetDetails.pPrice
                            dFOCAmountAfterMargin = (objHandsetDetails.pPrice - ((objHandsetDetails.pSubsidyMargin / 100) * objHandsetDetails.pPrice))
                        Else
                            dFOCAmountStatic = objHandsetDetails.pPrice
                            dFOCAmountAfterMargin = objHandsetDetails.pPrice
                        End If

                    Else
                        If objHandsetDetails.pCustomerHandsetSubsidyRuleID = 2 Then
                            dFOCAmountStatic = dFOCAmount
                            dFOCAmountAfterMargin = (dFOCAmount - objHandsetDetails.pSubsidyMargin)
                        ElseIf objHandsetDetails.pCustomerHandsetSubsidyRuleID = 3 Then
                            dFOCAmountStatic = dFOCAmount
                            dFOCAmountAfterMargin = (dFOCAmount - ((objHandsetDetails.pSubsidyMargin / 100) * dFOCAmount))
                        Else
                            dFOCAmountStatic = dFOCAmount
                            dFOCAmountAfterMargin = dFOCAmount
                        End If

                    End If

                    ' The handset's rule fills pFOCAmountForSale only when it is still 0.
                    ' Otherwise, if the tariff recorded no subsidy commission, the handset takes
                    ' the capped base as its own subsidy commission.
                    If objHandsetDetails.pFOCAmountForSale = 0D Then
                        objHandsetDetails.pFOCAmountForSale = dFOCAmountAfterMargin
                    Else
                        If Not cmbTariffSearch.Tag Is Nothing Then
                            objTariffDetails = CType(cmbTariffSearch.Tag, Product)
                            If objTariffDetails.pHandsetSubsidyCommissionForGP = 0D Then
                                If dFOCAmountForConnectionTable > objHandsetDetails.pPrice Then
                                    objHandsetDetails.pHandsetSubsidyCommissionForGP = objHandsetDetails.pPrice
                                Else
                                    objHandsetDetails.pHandsetSubsidyCommissionForGP = dFOCAmountStatic
                                End If
                            End If
                        End If
                    End If

                    txtSelectedDevice.Tag = objHandsetDetails

                    ' The amount stored for the connection table is capped at the handset price,
                    ' so 96 against a price of 80 becomes 80. Both branches then add the same GP
                    ' formula.
                    If dFOCAmountForConnectionTable > objHandsetDetails.pPrice Then
                        dFOCAmountForConnectionTable = objHandsetDetails.pPrice
                        ' The handset price is reduced by the FOC given away. For example, price
                        ' 80 minus FOC 72, plus commission 50 and subsidy 0, minus cost 60, gives
                        ' -2.
                        dGP = (dGP + ((objHandsetDetails.pPrice - objHandsetDetails.pFOCAmountForSale) + IIf(bUseCommissionForAllGP, objHandsetDetails.pCommissionForGP, objHandsetDetails.pNonSaleStaffCommissionForGP) + objHandsetDetails.pHandsetSubsidyCommissionForGP -
                                       (IIf(cSession.UseDealerPriceasCost, objHandsetDetails.pDealerPrice, IIf(objHandsetDetails.pUseActualCost, objHandsetDetails.pActualCost, objHandsetDetails.pCost)) + objHandsetDetails.pCashBack)))
                    Else
                        dGP = (dGP + ((objHandsetDetails.pPrice - objHandsetDetails.pFOCAmountForSale) + IIf(bUseCommissionForAllGP, objHandsetDetails.pCommissionForGP, objHandsetDetails.pNonSaleStaffCommissionForGP) + objHandsetDetails.pHandsetSubsidyCommissionForGP -
                                      (IIf(cSession.UseDealerPriceasCost, objHandsetDetails.pDealerPrice, IIf(objHandsetDetails.pUseActualCost, objHandsetDetails.pActualCost, objHandsetDetails.pCost)) + objHandsetDetails.pCashBack)))

                    End If
                Else
                    If dUpgradePremiumForSale > 0 Then

                        objHandsetDetails = CType(txtSelectedDevice.Tag, Product)
                        If Not cmbTariffSearch.Tag Is Nothing Then
                            objTariffDetails = CType(cmbTariffSearch.Tag, Product)
                        End If
                        ' This repeats the handset-tax adjustment of the premium when the tariff
                        ' carries no tax. When the tariff rate is nonzero, pUpgradePremiumForSale
                        ' keeps the value the tariff block stored, if any.
                        If objTariffDetails.pTaxRate = 0 Then

                            dUpgradePremiumForSale = dUpgradePremium - ((objHandsetDetails.pTaxRate / 100) * dUpgradePremium)
                            objHandsetDetails.pUpgradePremiumForSale = dUpgradePremiumForSale
                        End If

                        ' Here the premium adds to the handset price, mirroring the negative
                        ' subsidy already booked on the tariff.
                        dGP = (dGP + ((objHandsetDetails.pPrice + objHandsetDetails.pUpgradePremiumForSale) + IIf(bUseCommissionForAllGP, objHandsetDetails.pCommissionForGP, objHandsetDetails.pNonSaleStaffCommissionForGP) + objHandsetDetails.pHandsetSubsidyCommissionForGP -
                                  (IIf(cSession.UseDealerPriceasCost, objHandsetDetails.pDealerPrice, IIf(objHandsetDetails.pUseActualCost, objHandsetDetails.pActualCost, objHandsetDetails.pCost)) + objHandsetDetails.pCashBack)))

                    Else
                        ' With no FOC and no premium the handset contributes plain price plus
                        ' commission minus cost and cashback.
                        dGP = (dGP + (objHandsetDetails.pPrice + IIf(bUseCommissionForAllGP, objHandsetDetails.pCommissionForGP, objHandsetDetails.pNonSaleStaffCommissionForGP) -
                            (IIf(cSession.UseDealerPriceasCost, objHandsetDetails.pDealerPrice, IIf(objHandsetDetails.pUseActualCost, objHandsetDetails.pActualCost, objHandsetDetails.pCost)) + objHandsetDetails.pCashBack)))
                    End If
                End If

            End If

            ' The SIM carries no subsidy terms, so it adds only its plain margin.
            If Not txtSelectedSIM.Tag Is Nothing Then
                objCommonDetails = CType(txtSelectedSIM.Tag, Product)
                dGP = (dGP + (objCommonDetails.pPrice + IIf(bUseCommissionForAllGP, objCommonDetails.pCommissionForGP, objCommonDetails.pNonSaleStaffCommissionForGP) -
                                (IIf(cSession.UseDealerPriceasCost, objCommonDetails.pDealerPrice, IIf(objCommonDetails.pUseActualCost, objCommonDetails.pActualCost, objCommonDetails.pCost)) + objCommonDetails.pCashBack)))
            End If

            ' This sums over CheckedItems, so only ticked entries in the list count.
            ' Nothing entries are skipped.
            For Each lstItm As cListItems In chkTariffOptions.CheckedItems
                If Not lstItm Is Nothing Then
                    objCommonDetails = CType(lstItm.ItemData, Product)
                    dGP = (dGP + (objCommonDetails.pPrice + IIf(bUseCommissionForAllGP, objCommonDetails.pCommissionForGP, objCommonDetails.pNonSaleStaffCommissionForGP) -
                                   (IIf(cSession.UseDealerPriceasCost, objCommonDetails.pDealerPrice, IIf(objCommonDetails.pUseActualCost, objCommonDetails.pActualCost, objCommonDetails.pCost)) + objCommonDetails.pCashBack)))
                End If
            Next

            ' Services use the same plain per-item margin as the options, again counting only
            ' ticked entries.
            For Each lstItm As cListItems In chkServices.CheckedItems
                If Not lstItm Is Nothing Then
                    objCommonDetails = CType(lstItm.ItemData, Product)
                    dGP = (dGP + (objCommonDetails.pPrice + IIf(bUseCommissionForAllGP, objCommonDetails.pCommissionForGP, objCommonDetails.pNonSaleStaffCommissionForGP) -
                                  (IIf(cSession.UseDealerPriceasCost, objCommonDetails.pDealerPrice, IIf(objCommonDetails.pUseActualCost, objCommonDetails.pActualCost, objCommonDetails.pCost)) + objCommonDetails.pCashBack)))
                End If
            Next

            ' Only the selected insurance entry in the combo is summed.
            For Each lstItm As cListItems In cmbInsurance.Items
                ' The match uses reference identity with SelectedItem. When nothing is selected,
                ' insurance adds nothing.
                If Not lstItm Is Nothing AndAlso lstItm Is cmbInsurance.SelectedItem Then
                    objCommonDetails = CType(lstItm.ItemData, Product)
                    dGP = (dGP + (objCommonDetails.pPrice + IIf(bUseCommissionForAllGP, objCommonDetails.pCommissionForGP, objCommonDetails.pNonSaleStaffCommissionForGP) -
                                  (IIf(cSession.UseDealerPriceasCost, objCommonDetails.pDealerPrice, IIf(objCommonDetails.pUseActualCost, objCommonDetails.pActualCost, objCommonDetails.pCost)) + objCommonDetails.pCashBack)))
                End If
            Next

            ' Math.Round with no mode rounds halves to even, so a GP of 294.5 shows as 294 and
            ' 295.5 shows as 296.
            lblGP.Text = mCommon.sGPText & Math.Round(dGP, 0)

        Catch ex As Exception
            ' On any failure the label keeps its previous text. Tag values written before the
            ' exception stay as they were set.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

End Class
