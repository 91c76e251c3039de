' Recomputes a dealer return's receive totals from the detail rows in dsDealerReturnReceive and
' writes them to the form's fields and labels. SetReceivedProductQty first zeroes every counter.
' It then walks the detail rows whose status is not 3 and splits them into ordinary products and
' service products (product type 15) by looking each one up in the session product cache. Product
' rows feed the quantities, restocking fee, tax and received value. Service rows feed tax and a
' delivery cost built from their selling prices. When the currency group is visible, parallel
' foreign-currency totals are accumulated too, and ConvertToForienCurrency runs only after the
' loop has finished.
Option Compare Text

Imports Calritro.View.Sale
Imports callarel.mCommon
Imports Calritro.View.Commission
Imports Calritro.View.Common
Imports callarel.mInventory
Imports Calritro.View.Presenter
Imports Calritro.View.StaffCommission

Partial Public Class frmDealerReturnReceiveNew
    Inherits frmBase
    ''' <summary>
    ''' Rebuilds every total from zero on each call, so repeated calls over unchanged rows give the
    ''' same figures. The only lasting side effects are the defaults written into service rows and
    ''' any product added to the cache.
    ''' </summary>
    Private Sub SetReceivedProductQty()

        Try

            ' Each row is looked up here for its product type, and service rows also for their tax
            ' rate. Rows whose product is missing are loaded through UpdateProductCache first.
            Dim dtProduct As DataTable = cSession.dsCache.Tables("tblProduct")
            Dim drDR As DataRow


            ' The loop below only ever adds, so without this reset the values from an earlier call
            ' would be counted twice.
            QtyExpected = 0
            QtyReceived = 0
            DeliveryCost = 0


            ' Label texts restart at 0 because lblReceivedValue.Text is itself used as a running
            ' numeric total. Adding a number to the text converts it and adds, and CDec parses the
            ' text back after the loop.
            lblReceivedValue.Text = 0
            lblDelivaryCost.Text = 0
            lblTax.Text = 0


            ' Home-currency totals that are built row by row and shown in the labels at the end.
            TotalReceivedValue = 0
            TotalReceivedTax = 0


            ' Foreign-currency totals, which are only added to when grCurrency is visible.
            FCTotalReceivedValue = 0
            FCTotalReceivedTax = 0


            ' Restocking fees are summed from product rows only. The foreign one is summed only
            ' while the currency group is visible.
            dRestockingFee = 0
            FCdRestockingFee = 0

            ' Status 3 rows are left out of every total, including the quantity counts.
            For Each drDR In dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("DealerReturnDetailStatusID<>3")

                ' Reading a column of a deleted row throws, so such rows are passed over.
                If drDR.RowState = DataRowState.Deleted Then Continue For

                ' The type lookup below takes the first match. A product still absent after this
                ' refresh raises an error that the Catch turns into a message box, leaving the
                ' totals part-built.
                If dtProduct.Select("ProductID=" & drDR("ProductID")).Length = 0 Then UpdateProductCache(drDR("ProductID"))

                ' Check product is service or not
                Dim bIsService As Boolean = IIf(dtProduct.Select("ProductID=" & drDR("ProductID"))(0).Item("ProductTypeID") = 15, True, False)




                ' Product branch. Every received quantity below is turned into -|ReceivedQty|, so
                ' received amounts come out negative whatever sign is stored, and a null quantity
                ' counts as 0.
                If Not bIsService Then
                    ' Expected and received counts come only from product rows, because service
                    ' rows never reach this code.
                    QtyExpected += CInt(IIf(IsDBNull(drDR("GRAQuantity")), 0, drDR("GRAQuantity")))
                    QtyReceived += CInt(IIf(IsDBNull(drDR("ReceivedQty")), 0, drDR("ReceivedQty")))

                    ' The label is refreshed on each product row. For example, stored ReceivedQty
                    ' -2 and -1 against GRAQuantity 2 and 1 shows 3/3. With no product rows the
                    ' label keeps its earlier text.
                    lblReceivedProducts.Text = (QtyReceived * -1).ToString & "/" & QtyExpected.ToString

                    ' The fee is summed as stored per row and is not multiplied by quantity.
                    dRestockingFee += IIf(IsDBNull(drDR("RestockingFee")), 0, drDR("RestockingFee"))


                    ' This is a percentage taken from the original sales order, so 20 means 20%. A
                    ' missing rate gives 0 and therefore no tax for the row.
                    Dim iTaxRate As Decimal = IIf(IsDBNull(drDR("OriginalSOTaxRate")), 0, drDR("OriginalSOTaxRate"))

                    ' A null or empty flag becomes the string "False", which converts to False.
                    ' Any other stored value is converted to Boolean directly.
                    Dim bIsReverseApplies As Boolean = IIf(drDR("bAppliedReverseVATRule") & "" = "", "False", drDR("bAppliedReverseVATRule"))

                    ' Reverse-VAT rows add one unit's tax, not multiplied by quantity. For
                    ' example, selling price 100, restocking fee 5, discount 10 and rate 20 under
                    ' rule 1 add (100-5-10)*20/100 = 17.
                    If bIsReverseApplies Then

                        ' Rule 1 computes tax inline from the net unit price. Rule 2 takes the
                        ' per-unit amount from GetUnitVAT with the same four inputs. Any other
                        ' TaxRuleID adds no tax.
                        If TaxRuleID = 1 Then
                            TotalReceivedTax += Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * iTaxRate / 100)
                        ElseIf TaxRuleID = 2 Then
                            TotalReceivedTax += GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), iTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee")))
                        End If

                    Else

                        If TaxRuleID = 1 Then
                            ' Rows with TrackableItemID above 0 keep the unrounded product. Other
                            ' rows are rounded to 2 places away from zero, so quantity -3 with
                            ' unit tax 3.335 gives -10.005, which is stored as -10.01.
                            If Convert.ToInt32(IIf(IsDBNull(drDR("TrackableItemID")), 0, drDR("TrackableItemID")) & "") > 0 Then
                                TotalReceivedTax += CDec(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty")))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * iTaxRate / 100)
                            Else
                                TotalReceivedTax += Math.Round(CDec(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty")))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * iTaxRate / 100), 2, MidpointRounding.AwayFromZero)
                            End If

                        ElseIf TaxRuleID = 2 Then

                            ' Rule 2 multiplies the quantity by GetUnitVAT's per-unit amount with
                            ' no rounding at this step.
                            TotalReceivedTax += CDec(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty")))) * GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), iTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee")))

                        End If

                    End If

                    'Sold Unit Received and Reserved Value
                    If Not dsDealerReturnReceive.Tables("tblDealerReturnDetail").Columns.Contains("TotalReceivedValue") Then
                        ' This branch runs when the table has no stored TotalReceivedValue column,
                        ' so the row value is computed here. dRowStartValue keeps the running
                        ' total so that only this row's share is added to the label.
                        Dim dRowStartValue As Decimal = TotalReceivedValue
                        If TaxRuleID = 1 Then

                            If Convert.ToInt32(IIf(IsDBNull(drDR("TrackableItemID")), 0, drDR("TrackableItemID")) & "") > 0 Then
                                ' Row value is q*(OrginalPrice - discount) - q*restocking fee +
                                ' q*unit tax, where q = -|ReceivedQty|. The price term uses
                                ' OrginalPrice while the tax term uses sellingprice. For example,
                                ' q -2, price 100, discount 10, fee 5 and unit tax 17 give -180 +
                                ' 10 - 34 = -204.
                                TotalReceivedValue += IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * (IIf(IsDBNull(drDR("OrginalPrice")), 0, drDR("OrginalPrice")) - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) - IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("RestockingFee")), 0, drDR("RestockingFee")) + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * iTaxRate / 100)
                            Else
                                ' Same formula as the trackable case, except that only the tax
                                ' term is rounded to 2 places away from zero.
                                TotalReceivedValue += IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * (IIf(IsDBNull(drDR("OrginalPrice")), 0, drDR("OrginalPrice")) - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) - IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("RestockingFee")), 0, drDR("RestockingFee")) + Math.Round(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * iTaxRate / 100), 2, MidpointRounding.AwayFromZero)
                            End If
                        ElseIf TaxRuleID = 2 Then
                            ' Rule 2 rounds the original price and the discount to 2 places each
                            ' before subtracting them, and takes the tax term from GetUnitVAT
                            ' unrounded.
                            TotalReceivedValue += IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * (Math.Round(IIf(IsDBNull(drDR("OrginalPrice")), 0, drDR("OrginalPrice")), 2, MidpointRounding.AwayFromZero) - Math.Round(IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), 2, MidpointRounding.AwayFromZero)) - IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("RestockingFee")), 0, drDR("RestockingFee")) + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), iTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee")))
                        End If

                        ' When TaxRuleID is neither 1 nor 2 the row adds nothing, and the label
                        ' gains 0.
                        lblReceivedValue.Text += TotalReceivedValue - dRowStartValue
                    Else

                        ' The label accumulates this row's stored value. The running sum is also kept in
                        ' TotalReceivedValue.
                        lblReceivedValue.Text += Math.Round(IIf(IsDBNull(drDR("TotalReceivedValue")), 0, drDR("TotalReceivedValue")), 2, MidpointRounding.AwayFromZero)
                        ' With the stored column present, the row's price, quantity and fee
                        ' columns do not affect the home received value. Only this stored figure,
                        ' rounded to 2 places, counts.
                        TotalReceivedValue += Math.Round(IIf(IsDBNull(drDR("TotalReceivedValue")), 0, drDR("TotalReceivedValue")), 2, MidpointRounding.AwayFromZero)

                    End If

                    ' Calculation for foreign currency
                    If grCurrency.Visible = True Then

                        ' Foreign figures follow the home formulas with each term multiplied by
                        ' SOExrate, which is 1 when null. They are always recomputed from the
                        ' row's columns, even when a stored TotalReceivedValue exists.
                        If TaxRuleID = 1 Then

                            If Convert.ToInt32(IIf(IsDBNull(drDR("TrackableItemID")), 0, drDR("TrackableItemID")) & "") > 0 Then
                                ' For example, the -204 row above with SOExrate 1.5 adds -306 to
                                ' FCTotalReceivedValue.
                                FCTotalReceivedValue = FCTotalReceivedValue + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * (IIf(IsDBNull(drDR("OrginalPrice")), 0, drDR("OrginalPrice")) - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) - IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("RestockingFee")), 0, drDR("RestockingFee")) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * iTaxRate / 100) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate"))
                                FCTotalReceivedTax += IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * iTaxRate / 100) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate"))
                            Else
                                FCTotalReceivedValue = FCTotalReceivedValue + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * (IIf(IsDBNull(drDR("OrginalPrice")), 0, drDR("OrginalPrice")) - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) - IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("RestockingFee")), 0, drDR("RestockingFee")) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) + Math.Round(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * iTaxRate / 100) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")), 2, MidpointRounding.AwayFromZero)
                                ' Rounding here is applied after conversion by the exchange rate,
                                ' not to the home-currency tax.
                                FCTotalReceivedTax += Math.Round(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * iTaxRate / 100) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")), 2, MidpointRounding.AwayFromZero)
                            End If

                        ElseIf TaxRuleID = 2 Then
                            FCTotalReceivedValue = FCTotalReceivedValue + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * (IIf(IsDBNull(drDR("OrginalPrice")), 0, drDR("OrginalPrice")) - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) - IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("RestockingFee")), 0, drDR("RestockingFee")) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), iTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee"))) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate"))
                            FCTotalReceivedTax += IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), iTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee"))) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate"))
                        End If


                        ' The foreign restocking fee is read as stored rather than derived from
                        ' RestockingFee and SOExrate.
                        FCdRestockingFee += IIf(IsDBNull(drDR("FCRestockingFee")), 0, drDR("FCRestockingFee"))



                    End If

                Else 'serice updation of tax 
                    ' Service branch. Missing original price and exchange rate are written back
                    ' into the row, so the foreign-currency block below sees filled values.
                    ' Writing them also marks the row as changed in the dataset.
                    If IsDBNull(drDR("OrginalPrice")) Then drDR("OrginalPrice") = drDR("SellingPrice")

                    ' Without customer currency details on the radio button's Tag the rate is 1.
                    If IsDBNull(drDR("SOExrate")) Then drDR("SOExrate") = If(rdoCurrecyCustomer.Tag Is Nothing, 1, CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate)


                    ' Service rows fall back to the product's current cached tax rate when the
                    ' sales-order rate is null, whereas product rows fall back to 0.
                    Dim iTaxRate As Decimal = CDec(cSession.dsCache.Tables("tblproduct").Select("productid = " & drDR("ProductID"))(0).Item("taxrate"))

                    Dim OriginalSOTaxRate = CDec(IIf(IsDBNull(drDR("OriginalSOTaxRate")), iTaxRate, drDR("OriginalSOTaxRate")))

                    Dim bIsReverseApplies As Boolean = IIf(drDR("bAppliedReverseVATRule") & "" = "", "False", drDR("bAppliedReverseVATRule"))


                    ' For reverse-VAT service rows the same single-unit tax goes into both the tax
                    ' total and the received-value label.
                    If bIsReverseApplies Then

                        If TaxRuleID = 1 Then

                            TotalReceivedTax += Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * OriginalSOTaxRate / 100)

                        ElseIf TaxRuleID = 2 Then

                            TotalReceivedTax += GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), OriginalSOTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee")))

                        End If

                        ' Service rows never change TotalReceivedValue and put only their tax into
                        ' the label. Their price reaches the label through DeliveryCost after the
                        ' loop.
                        If TaxRuleID = 1 Then

                            lblReceivedValue.Text += Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * OriginalSOTaxRate / 100)

                        ElseIf TaxRuleID = 2 Then

                            lblReceivedValue.Text += GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), OriginalSOTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee")))

                        End If

                    Else

                        ' Uses the same quantity and rounding rules as the product branch, with
                        ' OriginalSOTaxRate in place of the product rate.
                        If TaxRuleID = 1 Then

                            If Convert.ToInt32(IIf(IsDBNull(drDR("TrackableItemID")), 0, drDR("TrackableItemID")) & "") > 0 Then
                                TotalReceivedTax += CDec(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty")))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * OriginalSOTaxRate / 100)
                            Else
                                TotalReceivedTax += Math.Round(CDec(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty")))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * OriginalSOTaxRate / 100), 2, MidpointRounding.AwayFromZero)
                            End If

                        ElseIf TaxRuleID = 2 Then

                            TotalReceivedTax += CDec(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty")))) * GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), OriginalSOTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee")))

                        End If

                        ' The label receives exactly the amount just added to TotalReceivedTax in
                        ' this branch.
                        If TaxRuleID = 1 Then

                            If Convert.ToInt32(IIf(IsDBNull(drDR("TrackableItemID")), 0, drDR("TrackableItemID")) & "") > 0 Then
                                lblReceivedValue.Text += CDec(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty")))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * OriginalSOTaxRate / 100)
                            Else
                                lblReceivedValue.Text += Math.Round(CDec(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty")))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * OriginalSOTaxRate / 100), 2, MidpointRounding.AwayFromZero)
                            End If

                        ElseIf TaxRuleID = 2 Then

                            lblReceivedValue.Text += CDec(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty")))) * GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), OriginalSOTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee")))

                        End If

                    End If

                    ' For Delivery Cost
                    DeliveryCost += CDec(CDec(IIf(IsDBNull(drDR("SellingPrice")), 0, -Math.Abs(drDR("SellingPrice")))).ToString)

                    ' Calculation for foreign currency
                    If grCurrency.Visible = True Then

                        ' Service foreign value is q*OrginalPrice*rate + q*restocking fee*rate +
                        ' q*unit tax*rate, with no discount term on the price part. Rounding
                        ' follows the same trackable rule as above.
                        If TaxRuleID = 1 Then
                            If Convert.ToInt32(IIf(IsDBNull(drDR("TrackableItemID")), 0, drDR("TrackableItemID")) & "") > 0 Then
                                FCTotalReceivedValue = FCTotalReceivedValue + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("OrginalPrice")), 0, drDR("OrginalPrice")) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("RestockingFee")), 0, drDR("RestockingFee")) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * OriginalSOTaxRate / 100) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate"))
                                FCTotalReceivedTax += IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * OriginalSOTaxRate / 100) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate"))
                            Else
                                FCTotalReceivedValue = FCTotalReceivedValue + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("OrginalPrice")), 0, drDR("OrginalPrice")) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("RestockingFee")), 0, drDR("RestockingFee")) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) + Math.Round(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * OriginalSOTaxRate / 100) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")), 2, MidpointRounding.AwayFromZero)
                                FCTotalReceivedTax += Math.Round(IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * Val((drDR("sellingprice") - drDR("restockingfee") - IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount"))) * OriginalSOTaxRate / 100) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")), 2, MidpointRounding.AwayFromZero)
                            End If

                        ElseIf TaxRuleID = 2 Then
                            ' Rule 2 variant, with the per-unit tax from GetUnitVAT and no
                            ' rounding.
                            FCTotalReceivedValue = FCTotalReceivedValue + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("OrginalPrice")), 0, drDR("OrginalPrice")) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * IIf(IsDBNull(drDR("RestockingFee")), 0, drDR("RestockingFee")) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate")) + IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), OriginalSOTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee"))) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate"))
                            FCTotalReceivedTax += IIf(IsDBNull(drDR("ReceivedQty")), 0, -Math.Abs(drDR("ReceivedQty"))) * GetUnitVAT(IIf(IsDBNull(drDR("sellingprice")), 0, drDR("sellingprice")), OriginalSOTaxRate, IIf(IsDBNull(drDR("DiscountAmount")), 0, drDR("DiscountAmount")), IIf(IsDBNull(drDR("restockingfee")), 0, drDR("restockingfee"))) * IIf(IsDBNull(drDR("SOExrate")), 1, drDR("SOExrate"))
                        End If

                    End If

                End If

            Next

            ' Add the delivery cost to the received value
            lblReceivedValue.Text = cSession.CurrencySymbol & CStr(Format(Math.Round(CDec(lblReceivedValue.Text) + DeliveryCost, 3), "#0.00"))

            ' DeliveryCost is summed, so it holds the negated selling prices of all service rows
            ' processed, or 0 when there are none. The "#0.00" format shows zero
            ' as "0.00" with its leading digit.
            lblDelivaryCost.Text = cSession.CurrencySymbol & Format(DeliveryCost, "#0.00")
            ' The display rounds to 2 places through "#0.00", while TotalReceivedTax keeps full
            ' precision. The received value shown above is the label's accumulated sum plus
            ' DeliveryCost, rounded to 3 places and then formatted to 2, so -204 with no services
            ' shows as the currency symbol followed by -204.00.
            lblTax.Text = cSession.CurrencySymbol & Format(TotalReceivedTax, "#0.00")

            ' The foreign totals are complete only at this point, so the conversion step is run
            ' last and only while the currency group is visible.
            If grCurrency.Visible = True Then

                ConvertToForienCurrency()

            End If

        Catch ex As Exception
            ' Any exception ends the pass early with a critical message, for example a product
            ' still missing after the cache refresh or a value that cannot be cast. The fields and
            ' labels keep whatever was accumulated before the failure.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub


End Class
