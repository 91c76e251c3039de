' Works out the gross profit of the sale being built in the wizard and shows it, rounded, in
' lblGP. CalculateGP reads the first offer row from dsTariffAndOptions to get either a
' free-of-charge (FOC) amount or an upgrade premium. It strips tax from that value and splits it
' between the tariff and the phone held in the Tag of cmbTariffSearch and cmbPhoneSearch, then
' adds one profit term per product. Along the way it writes subsidy and premium fields back onto
' those Tag products and sets the two FOC fields below, so other code that reads them sees the
' results of the latest call. The SIM, tariff options, services and insurance lists then each add
' their own term, with no subsidy part.
Option Compare Text
Imports Calritro.View.Common
Imports System.Math
Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

    ''' <summary>
    ''' Every entry in this list's Items is added to the gross profit as a plain product term.
    ''' </summary>
    Friend WithEvents cmbInsurance As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Every entry in Items counts toward gross profit, whether or not it is checked.
    ''' </summary>
    Friend WithEvents chkTariffOptions As System.Windows.Forms.CheckedListBox
    ''' <summary>
    ''' Every entry in Items counts toward gross profit, whether or not it is checked.
    ''' </summary>
    Friend WithEvents chkServices As System.Windows.Forms.CheckedListBox

    ''New Upgrade Premium changes
    Dim dFOCAmountForConnectionTable As Decimal
    ''' <summary>
    ''' Holds the net FOC amount as CalculateGP first worked it out. The field above starts from the
    ''' same value, but the phone step can later lower it to the handset price.
    ''' </summary>
    Dim dFOCAmountBeforeDeductMargin As Decimal

#Region "Calculate New Gross Profit"
    ''' <summary>
    ''' Adds up gross profit in a fixed order: tariff, phone, SIM, tariff options, services, then
    ''' insurance. The tariff step must come before the phone step, because the phone step reads
    ''' pFOCAmountForSale and pHandsetSubsidyCommissionForGP that the tariff step stored on the Tag
    ''' products. Any exception is shown in a message box and leaves lblGP as it was.
    ''' </summary>
    Private Sub CalculateGP()
        Dim dGP As Decimal = 0

        Dim prodTariff As Product
        Dim prodPhone As Product

        Dim bToUpgradeNonStaffComFlag As Boolean = False
        Dim bFreeUpgradeFOCFlag As Boolean = False

        Dim bEmployeeSale As Boolean = True
        Dim cItem As cListItems

        ' The result decides which commission field every term below uses: pCommissionForGP when
        ' true, and pNonSaleStaffCommissionForGP otherwise.
        bEmployeeSale = EmployeeAccessPermited(AuthEnum.EmployeeSale, False)
        Try
            ' Only one of these two ends up non-zero, because IsFreeOfCharge picks which column is
            ' read.
            Dim dFOC_Amount As Decimal = 0, dUpgradePremium As Decimal = 0

            ' tblGetPrice is read only when the dataset has no tblFetchOffer table at all. An
            ' empty tblFetchOffer gives no FOC and no premium. IsHandsetAllowed is checked only on
            ' the tblFetchOffer path.
            If Not dsTariffAndOptions Is Nothing Then
                If Not dsTariffAndOptions.Tables("tblFetchOffer") Is Nothing Then
                    If dsTariffAndOptions.Tables("tblFetchOffer").Rows.Count > 0 Then

                        'Here We Need to take IsFreeOfCharge Value From OfferDetailsTable
                        If dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsHandsetAllowed") Then

                            If dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("IsFreeOfCharge") Then
                                dFOC_Amount = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("FOCAmount")
                            Else
                                dUpgradePremium = dsTariffAndOptions.Tables("tblFetchOffer").Rows(0)("UpgradePremium")
                            End If
                        End If
                    End If
                ElseIf Not dsTariffAndOptions.Tables("tblGetPrice") Is Nothing Then
                    If dsTariffAndOptions.Tables("tblGetPrice").Rows.Count > 0 Then
                        If dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("IsFreeOfCharge") Then
                            dFOC_Amount = dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("FOCAmount")
                        Else
                            dUpgradePremium = dsTariffAndOptions.Tables("tblGetPrice").Rows(0)("UpgradePremium")
                        End If
                    End If
                End If
            End If

            ' Tax is taken off as a share of the gross amount. For example, an FOC of 100 with a
            ' tariff tax rate of 20 gives 100 - 20 = 80.
            If Not cmbTariffSearch.Tag Is Nothing Then
                If dFOC_Amount > 0 Then
                    prodTariff = DirectCast(cmbTariffSearch.Tag, Product)
                    dFOC_Amount = dFOC_Amount - ((prodTariff.pTaxRate / 100) * dFOC_Amount)
                End If
                If dUpgradePremium > 0 Then
                    prodTariff = DirectCast(cmbTariffSearch.Tag, Product)
                    ' dUpgradePremiumForSale is a form-level field and is assigned only here and
                    ' in the phone block below. When there is no premium, it keeps whatever value
                    ' it had before.
                    dUpgradePremiumForSale = dUpgradePremium - ((prodTariff.pTaxRate / 100) * dUpgradePremium)
                End If
            End If

            ' The phone's tax rate is used only when the tariff's tax rate is zero, so the amount
            ' is never reduced by both rates.
            If Not cmbPhoneSearch.Tag Is Nothing Then
                If dFOC_Amount > 0 Then
                    prodPhone = DirectCast(cmbPhoneSearch.Tag, Product)

                    If Not cmbTariffSearch.Tag Is Nothing Then
                        prodTariff = DirectCast(cmbTariffSearch.Tag, Product)
                    End If
                    If prodTariff.pTaxRate = 0 Then
                        dFOC_Amount = dFOC_Amount - ((prodPhone.pTaxRate / 100) * dFOC_Amount)
                    End If
                End If
                If dUpgradePremium > 0 Then
                    prodPhone = DirectCast(cmbPhoneSearch.Tag, Product)
                    If Not cmbTariffSearch.Tag Is Nothing Then
                        prodTariff = DirectCast(cmbTariffSearch.Tag, Product)
                    End If
                    If prodTariff.pTaxRate = 0 Then
                        dUpgradePremiumForSale = dUpgradePremium - ((prodPhone.pTaxRate / 100) * dUpgradePremium)
                    End If
                End If
            End If
            ' Both fields start from the net FOC amount. Only dFOCAmountForConnectionTable is
            ' later capped at the handset price.
            dFOCAmountForConnectionTable = dFOC_Amount
            dFOCAmountBeforeDeductMargin = dFOC_Amount
            Dim dFOC_AmountWithMargin As Decimal

            ' Every product term below follows the same shape: price plus commission plus any
            ' subsidy term, minus cost plus cashback. Cost is pDealerPrice when the session uses
            ' dealer price as cost, otherwise pActualCost when the product's pUseActualCost is
            ' set, otherwise pCost.
            If Not cmbTariffSearch.Tag Is Nothing Then
                prodTariff = DirectCast(cmbTariffSearch.Tag, Product)
                Dim dPrice As Decimal = 0
                Dim dSubsidy_Margin As Decimal = 0
                If dFOC_Amount > 0 Then
                    If Not cmbPhoneSearch.Tag Is Nothing Then
                        prodPhone = DirectCast(cmbPhoneSearch.Tag, Product)

                        ' The subsidy is based on the smaller of the phone price and the net FOC
                        ' amount. For example, with an FOC of 80 and a phone at 60, the base is
                        ' 60.
                        If dFOCAmountForConnectionTable > prodPhone.pPrice Then
                            ' Rule 2 takes off pSubsidyMargin as a fixed amount, and rule 3 takes
                            ' it off as a percentage. Any other rule keeps the full base. For
                            ' example, with a base of 60, rule 2 with a margin of 5 gives 55, and
                            ' rule 3 with a margin of 10 gives 54.
                            If prodTariff.pCustomerHandsetSubsidyRuleID = 2 Then
                                dPrice = prodPhone.pPrice
                                dSubsidy_Margin = prodPhone.pPrice - prodTariff.pSubsidyMargin
                            ElseIf prodTariff.pCustomerHandsetSubsidyRuleID = 3 Then
                                dPrice = prodPhone.pPrice
                                dSubsidy_Margin = prodPhone.pPrice - ((prodTariff.pSubsidyMargin / 100) * prodPhone.pPrice)
                            Else
                                dPrice = prodPhone.pPrice
                                dSubsidy_Margin = prodPhone.pPrice
                            End If
                        Else
                            If prodTariff.pCustomerHandsetSubsidyRuleID = 2 Then
                                dPrice = dFOC_Amount
                                dSubsidy_Margin = dFOC_Amount - prodTariff.pSubsidyMargin
                            ElseIf prodTariff.pCustomerHandsetSubsidyRuleID = 3 Then
                                dPrice = dFOC_Amount
                                dSubsidy_Margin = dFOC_Amount - ((prodTariff.pSubsidyMargin / 100) * dFOC_Amount)
                            Else
                                dPrice = dFOC_Amount
                                dSubsidy_Margin = dFOC_Amount
                            End If
                        End If
                    Else
                        ' With no phone chosen, the base is always the net FOC amount.
                        If prodTariff.pCustomerHandsetSubsidyRuleID = 2 Then
                            dPrice = dFOC_Amount
                            dSubsidy_Margin = dFOC_Amount - prodTariff.pSubsidyMargin
                        ElseIf prodTariff.pCustomerHandsetSubsidyRuleID = 3 Then
                            dPrice = dFOC_Amount
                            dSubsidy_Margin = dFOC_Amount - ((prodTariff.pSubsidyMargin / 100) * dFOC_Amount)
                        Else
                            dPrice = dFOC_Amount
                            dSubsidy_Margin = dFOC_Amount
                        End If
                    End If
                    If Not cmbPhoneSearch.Tag Is Nothing Then
                        prodPhone = DirectCast(cmbPhoneSearch.Tag, Product)

                        ' A zero margin is not stored, which leaves pFOCAmountForSale at zero. The
                        ' phone step below then fills it using the phone's own rule.
                        If dSubsidy_Margin <> 0 Then
                            prodPhone.pFOCAmountForSale = dSubsidy_Margin
                            cmbPhoneSearch.Tag = prodPhone
                        End If

                        ' The tariff's subsidy commission is the same minimum of phone price and
                        ' FOC amount that was used as the base above.
                        If dFOCAmountForConnectionTable > prodPhone.pPrice Then
                            prodTariff.pHandsetSubsidyCommissionForGP = prodPhone.pPrice
                            cmbTariffSearch.Tag = prodTariff
                        Else
                            prodTariff.pHandsetSubsidyCommissionForGP = dPrice
                            cmbTariffSearch.Tag = prodTariff
                        End If
                    End If

                    'Real Cost - (Price + NonSaleStaffCommision + FOCAmount + HandsetSubsidyCommissionForGP) 
                    dGP = dGP + (prodTariff.pPrice + IIf(bEmployeeSale, prodTariff.pCommissionForGP, prodTariff.pNonSaleStaffCommissionForGP) + _
                              prodTariff.pHandsetSubsidyCommissionForGP) - _
                              (IIf(cSession.UseDealerPriceasCost, prodTariff.pDealerPrice, IIf(prodTariff.pUseActualCost, prodTariff.pActualCost, prodTariff.pCost)) + prodTariff.pCashBack)
                Else
                    ' The premium is entered as a negative subsidy commission, so it lowers the
                    ' tariff's profit. For example, a premium of 50 at 20% tax nets to 40, which
                    ' gives a commission of -40.
                    If dUpgradePremiumForSale > 0 Then
                        If Not cmbPhoneSearch.Tag Is Nothing Then
                            prodTariff.pHandsetSubsidyCommissionForGP = dUpgradePremiumForSale * -1
                            cmbTariffSearch.Tag = prodTariff

                            prodPhone = DirectCast(cmbPhoneSearch.Tag, Product)

                            If dUpgradePremiumForSale <> 0 Then
                                prodPhone.pUpgradePremiumForSale = dUpgradePremiumForSale
                                cmbPhoneSearch.Tag = prodPhone
                            End If
                        End If

                        ' When no phone is chosen, this uses whatever
                        ' pHandsetSubsidyCommissionForGP the tariff product already holds.
                        dGP = dGP + (prodTariff.pPrice + IIf(bEmployeeSale, prodTariff.pCommissionForGP, prodTariff.pNonSaleStaffCommissionForGP) +
                        prodTariff.pHandsetSubsidyCommissionForGP) -
                        (IIf(cSession.UseDealerPriceasCost, prodTariff.pDealerPrice, IIf(prodTariff.pUseActualCost, prodTariff.pActualCost, prodTariff.pCost)) + prodTariff.pCashBack)
                    Else
                        'Real Cost - (Price + NonSaleStaffCommision + FOCAmount + HandsetSubsidyCommissionForGP) 

                        'ONLY TARIFF SELECTED SO HANDSETSUBSIDITYCOMISION FOR GP IS O

                        dGP = dGP + (prodTariff.pPrice + IIf(bEmployeeSale, prodTariff.pCommissionForGP, prodTariff.pNonSaleStaffCommissionForGP) + _
                                  0) - _
                                  (IIf(cSession.UseDealerPriceasCost, prodTariff.pDealerPrice, IIf(prodTariff.pUseActualCost, prodTariff.pActualCost, prodTariff.pCost)) + prodTariff.pCashBack)
                    End If
                End If

            End If

            ' This mirrors the tariff subsidy calculation, but uses the phone's own subsidy rule
            ' and margin.
            If Not cmbPhoneSearch.Tag Is Nothing Then
                prodPhone = DirectCast(cmbPhoneSearch.Tag, Product)


                Dim dPrice As Decimal = 0
                Dim dSubsidy_Margin As Decimal = 0
                If dFOC_Amount > 0 Then

                    If dFOCAmountForConnectionTable > prodPhone.pPrice Then
                        If prodPhone.pCustomerHandsetSubsidyRuleID = 2 Then
                            dPrice = prodPhone.pPrice
                            dSubsidy_Margin = prodPhone.pPrice - prodPhone.pSubsidyMargin
                        ElseIf prodPhone.pCustomerHandsetSubsidyRuleID = 3 Then
                            dPrice = prodPhone.pPrice
                            dSubsidy_Margin = prodPhone.pPrice - ((prodPhone.pSubsidyMargin / 100) * prodPhone.pPrice)
                        Else
                            dPrice = prodPhone.pPrice
                            dSubsidy_Margin = prodPhone.pPrice
                        End If
                    Else
                        If prodPhone.pCustomerHandsetSubsidyRuleID = 2 Then
                            dPrice = dFOC_Amount
                            dSubsidy_Margin = dFOC_Amount - prodPhone.pSubsidyMargin
                        ElseIf prodPhone.pCustomerHandsetSubsidyRuleID = 3 Then
                            dPrice = dFOC_Amount
                            dSubsidy_Margin = dFOC_Amount - ((prodPhone.pSubsidyMargin / 100) * dFOC_Amount)
                        Else
                            dPrice = dFOC_Amount
                            dSubsidy_Margin = dFOC_Amount
                        End If
                    End If

                    ' The FOC-for-sale value set by the tariff step takes priority. The phone's
                    ' margin fills it only when it is still zero.
                    If prodPhone.pFOCAmountForSale = 0 Then
                        prodPhone.pFOCAmountForSale = dSubsidy_Margin
                    Else
                        If Not cmbTariffSearch.Tag Is Nothing Then
                            prodTariff = DirectCast(cmbTariffSearch.Tag, Product)
                            ' The phone carries the subsidy commission only when the tariff does
                            ' not already carry it, so the amount is counted once.
                            If prodTariff.pHandsetSubsidyCommissionForGP = 0 Then
                                If dFOCAmountForConnectionTable > prodPhone.pPrice Then
                                    prodPhone.pHandsetSubsidyCommissionForGP = prodPhone.pPrice
                                Else
                                    prodPhone.pHandsetSubsidyCommissionForGP = dPrice
                                End If
                            End If
                        End If
                    End If

                    ' The updated phone is stored back in the Tag so that later reads and other
                    ' callers see the new subsidy fields.
                    cmbPhoneSearch.Tag = prodPhone

                    ' The amount recorded for the connection is capped at the handset price. For
                    ' example, a net FOC of 80 with a phone at 60 records 60, while
                    ' dFOCAmountBeforeDeductMargin stays at 80. The FOC given away is subtracted
                    ' from the phone's price in the profit term.
                    If dFOCAmountForConnectionTable > prodPhone.pPrice Then
                        dFOCAmountForConnectionTable = prodPhone.pPrice
                        'Real Cost + (Price - FOCAmount + NonSaleStaffCommision + HandsetSubsidyCommissionForGP) 
                        dGP = dGP + ((prodPhone.pPrice - prodPhone.pFOCAmountForSale) + _
                                IIf(bEmployeeSale, prodPhone.pCommissionForGP, prodPhone.pNonSaleStaffCommissionForGP) + _
                                prodPhone.pHandsetSubsidyCommissionForGP) - _
                            (IIf(cSession.UseDealerPriceasCost, prodPhone.pDealerPrice, IIf(prodPhone.pUseActualCost, prodPhone.pActualCost, prodPhone.pCost)) + prodPhone.pCashBack)
                    Else
                        'Real Cost + (Price - FOCAmount + NonSaleStaffCommision + HandsetSubsidyCommissionForGP) 
                        dGP = dGP + ((prodPhone.pPrice - prodPhone.pFOCAmountForSale) + _
                                 IIf(bEmployeeSale, prodPhone.pCommissionForGP, prodPhone.pNonSaleStaffCommissionForGP) + _
                                  prodPhone.pHandsetSubsidyCommissionForGP) - _
                             (IIf(cSession.UseDealerPriceasCost, prodPhone.pDealerPrice, IIf(prodPhone.pUseActualCost, prodPhone.pActualCost, prodPhone.pCost)) + prodPhone.pCashBack)
                    End If
                Else
                    'Real Cost + (Price - FOCAmount + NonSaleStaffCommision + HandsetSubsidyCommissionForGP) 
                    If dUpgradePremiumForSale > 0 Then
                        ' When the tariff tax rate is zero, the premium is re-netted with the
                        ' phone's tax rate and stored on the phone. For a taxed tariff, the phone
                        ' keeps the value it already holds.
                        prodPhone = DirectCast(cmbPhoneSearch.Tag, Product)
                        If Not cmbTariffSearch.Tag Is Nothing Then
                            prodTariff = DirectCast(cmbTariffSearch.Tag, Product)
                        End If
                        If prodTariff.pTaxRate = 0 Then
                            dUpgradePremiumForSale = (dUpgradePremium - ((prodPhone.pTaxRate / 100) * dUpgradePremium))
                            prodPhone.pUpgradePremiumForSale = dUpgradePremiumForSale
                        End If
                        dGP = dGP + ((prodPhone.pPrice + prodPhone.pUpgradePremiumForSale + IIf(bEmployeeSale, prodPhone.pCommissionForGP, prodPhone.pNonSaleStaffCommissionForGP)) + _
                        prodPhone.pHandsetSubsidyCommissionForGP) - _
                         (IIf(cSession.UseDealerPriceasCost, prodPhone.pDealerPrice, IIf(prodPhone.pUseActualCost, prodPhone.pActualCost, prodPhone.pCost)) + prodPhone.pCashBack)
                    Else

                        ' With neither FOC nor premium, the phone adds only price plus commission,
                        ' minus cost plus cashback.
                        dGP = dGP + ((prodPhone.pPrice + IIf(bEmployeeSale, prodPhone.pCommissionForGP, prodPhone.pNonSaleStaffCommissionForGP) + _
                                    0) - _
                               (IIf(cSession.UseDealerPriceasCost, prodPhone.pDealerPrice, IIf(prodPhone.pUseActualCost, prodPhone.pActualCost, prodPhone.pCost)) + prodPhone.pCashBack))

                    End If

                End If
            End If

            '--------------------------
            'Selected SIM
            '-------------------------

            If Not txtSelectedSIM.Tag Is Nothing Then

                ' The prodPhone variable is reused here to hold the SIM product.
                prodPhone = DirectCast(txtSelectedSIM.Tag, Product)

                ' The SIM adds price plus commission, minus cost plus cashback, with no subsidy
                ' part.
                dGP = dGP + (prodPhone.pPrice + IIf(bEmployeeSale, prodPhone.pCommissionForGP, prodPhone.pNonSaleStaffCommissionForGP) + 0) - _
                              (IIf(cSession.UseDealerPriceasCost, prodPhone.pDealerPrice, IIf(prodPhone.pUseActualCost, prodPhone.pActualCost, prodPhone.pCost)) + prodPhone.pCashBack)

            End If

            '--------------------------
            'Option Tariff
            '-------------------------

            For Each cItem In chkTariffOptions.Items
                ' Nothing entries are skipped.
                If Not cItem Is Nothing Then
                    ' An entry not yet priced (no Product in ItemData) counts as an empty Product.
                    prodTariff = CType(cItem.ItemData, Product)
                    dGP = dGP + (prodTariff.pPrice + IIf(bEmployeeSale, prodTariff.pCommissionForGP, prodTariff.pNonSaleStaffCommissionForGP) + 0) - _
                        (IIf(cSession.UseDealerPriceasCost, prodTariff.pDealerPrice, IIf(prodTariff.pUseActualCost, prodTariff.pActualCost, prodTariff.pCost)) + prodTariff.pCashBack)
                End If
            Next


            '----------------------
            'Option Services 
            '----------------------

            For Each cItem In chkServices.Items
                ' Services are added exactly like tariff options.
                If Not cItem Is Nothing Then
                    prodTariff = CType(cItem.ItemData, Product)
                    dGP = dGP + (prodTariff.pPrice + IIf(bEmployeeSale, prodTariff.pCommissionForGP, prodTariff.pNonSaleStaffCommissionForGP) + 0) - _
                     (IIf(cSession.UseDealerPriceasCost, prodTariff.pDealerPrice, IIf(prodTariff.pUseActualCost, prodTariff.pActualCost, prodTariff.pCost)) + prodTariff.pCashBack)
                End If
            Next
            '--------------------------
            'Insurance Service
            '-------------------------

            For Each cItem In cmbInsurance.Items
                ' Each insurance entry in the combo's Items is added, not only the selected one.
                If Not cItem Is Nothing Then
                    prodTariff = CType(cItem.ItemData, Product)
                    dGP = dGP + (prodTariff.pPrice + IIf(bEmployeeSale, prodTariff.pCommissionForGP, prodTariff.pNonSaleStaffCommissionForGP) + 0) - _
                    (IIf(cSession.UseDealerPriceasCost, prodTariff.pDealerPrice, IIf(prodTariff.pUseActualCost, prodTariff.pActualCost, prodTariff.pCost)) + prodTariff.pCashBack)
                End If
            Next

            ' Math.Round on a Decimal with zero digits rounds halves to even, so 12.5 shows as 12
            ' and 13.5 shows as 14.
            lblGP.Text = mCommon.sGPText & Round(dGP, 0)

        Catch ex As Exception
            ' A failure anywhere in the calculation stops the sum, and the label keeps its
            ' previous text.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub
#End Region

End Class
