' Rebuilds the receive screen's quantity, value, tax and delivery-cost figures from the rows of
' the current detail table. One pass over the non-deleted rows adds into shared fields and into
' labels used as running totals. Base values are stored before the labels are formatted with the
' currency symbol. When the currency group is shown, currency details are updated first and the
' foreign-currency conversion runs last. Option Compare Text makes string comparisons here, such
' as the empty-flag test, case-insensitive.
Option Compare Text

Imports Calritro.View.UserControls

Partial Public Class frmDealerReturnReceive

    Inherits callarel.frmBase

    ''' <summary>
    ''' Set Received Product Quantity
    ''' </summary>
    Private Sub SetReceivedProductQty()
        Try
            If grCurrency.Visible Then
                UpdateCurrencyDetails()
            End If

            Dim tblProduct As DataTable = Calritro.View.Common.cSession.dsCache.Tables("tblProduct")
            Dim rw As DataRow
            Dim DselectedTable As String
            ' New records are read from the return-detail table and existing ones from the
            ' sale-order-detail table, using the same column names in both.
            If NewMode Then
                DselectedTable = "tblDealerReturnDetail"
            Else
                DselectedTable = "tblSaleOrderDetail"
            End If

            ' All accumulators are reset, so a repeated call rebuilds the totals instead of adding
            ' to earlier ones.
            QtyExpected = 0
            QtyReceived = 0
            Dim isDeliveryProduct As Boolean
            Dim DcurItem As Integer

            ' The label is the running value total and is parsed with CDec on each row, so it must
            ' start as a plain number. The currency symbol is added only after the loop.
            lblReceivedValue.Text = 0
            lblTax.Text = 0
            FCbaseTotal = 0
            FCbaseTax = 0
            TOTALTAXPERSALEORDER = 0

            For Each rw In dsDealerReturnReceive.Tables(DselectedTable).Rows
                If rw.RowState <> DataRowState.Deleted Then
                    'to make sure that the product exists in cache to avoid meong error in the sale return with the delivery cost
                    If tblProduct.Select("ProductID=" & rw("ProductID")).Length = 0 Then
                        mCommon.UpdateProductCache(rw("ProductID"))
                    End If
                    ' Reads the first matching cached product. A ProductTypeID of 15 marks the row
                    ' for the delivery-cost label below.
                    isDeliveryProduct = IIf(tblProduct.Select("ProductID=" & rw("ProductID"))(0)("ProductTypeID") = 15, True, False)
                    If NewMode Then
                        DcurItem = -Math.Abs(rw.Item("IsDeliveryCost"))
                    Else
                        DcurItem = 0
                    End If

                    If Not (DcurItem = 1) Then

                        ' Null quantities count as zero. The received total is negated for
                        ' display, so Quantity -3 against GRAQuantity 3 shows 3/3.
                        QtyExpected += CInt(IIf(IsDBNull(rw("GRAQuantity")), 0, rw("GRAQuantity")))
                        QtyReceived += CInt(IIf(IsDBNull(rw("Quantity")), 0, rw("Quantity")))
                        lblReceivedProducts.Text = (QtyReceived * -1).ToString & "/" & QtyExpected.ToString

                        ' A null or empty flag is read as False. With the flag set, TotalTax is
                        ' added unchanged. Otherwise it is scaled by the negated absolute quantity
                        ' and rounded to 2 places away from zero, so Quantity 2 and TotalTax 1.25
                        ' add -2.50.
                        If IIf(rw("bAppliedReverseVATRule") & "" = "", "False", rw("bAppliedReverseVATRule")) Then
                            TOTALTAXPERSALEORDER = TOTALTAXPERSALEORDER + IIf(IsDBNull(rw("TotalTax")), 0, rw("TotalTax"))
                        Else
                            TOTALTAXPERSALEORDER = TOTALTAXPERSALEORDER + Math.Round(CDec(IIf(IsDBNull(rw("Quantity")), 0, -Math.Abs(rw("Quantity")))) * IIf(IsDBNull(rw("TotalTax")), 0, rw("TotalTax")), 2, MidpointRounding.AwayFromZero)
                        End If


                        ' Without a stored total, each part is rounded on its own before summing.
                        ' Quantity 2, OrginalPrice 10, RestockingFee 1 and TotalTax 2 give -20 +
                        ' -2 + -4 = -26.
                        If Not (dsDealerReturnReceive.Tables(DselectedTable).Columns.Contains("TotalReceivedValue")) Then
                            lblReceivedValue.Text = CDec(lblReceivedValue.Text) + Math.Round(CDec(IIf(IsDBNull(rw("Quantity")), 0, -Math.Abs(rw("Quantity")))) * IIf(IsDBNull(rw("OrginalPrice")), 0, rw("OrginalPrice")), 2, MidpointRounding.AwayFromZero) + Math.Round(CDec(IIf(IsDBNull(rw("Quantity")), 0, -Math.Abs(rw("Quantity")))) * IIf(IsDBNull(rw("RestockingFee")), 0, rw("RestockingFee")), 2, MidpointRounding.AwayFromZero) + Math.Round(CDec(IIf(IsDBNull(rw("Quantity")), 0, -Math.Abs(rw("Quantity")))) * IIf(IsDBNull(rw("TotalTax")), 0, rw("TotalTax")), 2, MidpointRounding.AwayFromZero)
                        Else
                            ' When the table has this column, this row's stored total is added
                            ' to the label.
                            lblReceivedValue.Text = CDec(lblReceivedValue.Text) + Math.Round(IIf(IsDBNull(rw("TotalReceivedValue")), 0, rw("TotalReceivedValue")), 2, MidpointRounding.AwayFromZero)
                        End If
                        If grCurrency.Visible Then
                            ' Only delivery-cost rows get SOExrate here. It comes from
                            ' ExchangeRate when the table has that column, with a null rate first
                            ' filled from the customer currency. Otherwise it comes straight from
                            ' the customer currency.
                            If IIf(IsDBNull(rw("isDeliveryCost")), 0, rw("isDeliveryCost")) = 1 Then
                                If dsDealerReturnReceive.Tables(DselectedTable).Columns.Item("ExchangeRate") Is Nothing Then
                                    rw("SOExrate") = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                                Else
                                    If IsDBNull(rw("ExchangeRate")) Then
                                        rw("ExchangeRate") = DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                                    End If
                                    rw("SOExrate") = rw("ExchangeRate")

                                End If
                            End If


                            ' Uses the same three rounded parts as the base value, each multiplied
                            ' by SOExrate, with a null rate counting as 1.
                            FCbaseTotal = FCbaseTotal + Math.Round(CDec(IIf(IsDBNull(rw("Quantity")), 0, -Math.Abs(rw("Quantity")))) * IIf(IsDBNull(rw("OrginalPrice")), 0, rw("OrginalPrice")) * IIf(IsDBNull(rw("SOExrate")), 1, rw("SOExrate")), 2, MidpointRounding.AwayFromZero) + Math.Round(CDec(IIf(IsDBNull(rw("Quantity")), 0, -Math.Abs(rw("Quantity")))) * IIf(IsDBNull(rw("RestockingFee")), 0, rw("RestockingFee")) * IIf(IsDBNull(rw("SOExrate")), 1, rw("SOExrate")), 2, MidpointRounding.AwayFromZero) + Math.Round(CDec(IIf(IsDBNull(rw("Quantity")), 0, -Math.Abs(rw("Quantity")))) * IIf(IsDBNull(rw("TotalTax")), 0, rw("TotalTax")) * IIf(IsDBNull(rw("SOExrate")), 1, rw("SOExrate")), 2, MidpointRounding.AwayFromZero)

                            FCbaseTax = FCbaseTax + Math.Round(CDec(IIf(IsDBNull(rw("Quantity")), 0, -Math.Abs(rw("Quantity")))) * IIf(IsDBNull(rw("TotalTax")), 0, rw("TotalTax")) * IIf(IsDBNull(rw("SOExrate")), 1, rw("SOExrate")), 2, MidpointRounding.AwayFromZero)

                        End If
                        If isDeliveryProduct Then

                            ' The negated absolute selling price is shown, so the label holds a
                            ' negative amount. When several delivery rows exist, the last one read
                            ' sets both values.
                            lblDelivaryCost.Text = Calritro.View.Common.cSession.CurrencySymbol & Math.Round(CDec(IIf(IsDBNull(rw("SellingPrice")), 0, -Math.Abs(rw("SellingPrice")))), 2).ToString("0.00")
                            baseDiliveryCost = Math.Round(CDec(IIf(IsDBNull(rw("SellingPrice")), 0, -Math.Abs(rw("SellingPrice")))), 2).ToString("0.00")
                        End If
                    End If
                End If
            Next

            ' baseTotal keeps the raw decimal sum before the label is formatted and prefixed.
            baseTotal = CDec(lblReceivedValue.Text)
            lblReceivedValue.Text = Format(Math.Round(CDec(lblReceivedValue.Text), 3), "#0.00")

            lblReceivedValue.Text = Calritro.View.Common.cSession.CurrencySymbol & lblReceivedValue.Text
            lblTax.Text = Calritro.View.Common.cSession.CurrencySymbol & Format(TOTALTAXPERSALEORDER, "#0.00")
            baseTax = TOTALTAXPERSALEORDER
            If grCurrency.Visible Then
                ' Runs only after the base totals and labels have been set.
                ConvertTOForienCurrency()
            End If
        Catch ex As Exception
            ' A failure anywhere in the pass is shown as a critical message box. Values already
            ' written before the failure stay as they are.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")


        End Try
    End Sub


End Class
