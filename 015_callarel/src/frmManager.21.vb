' Builds and saves one invoice for a sale order from that order's despatched lines, reading the
' order, its detail lines and connection rows from the supplied data set and the rest from session
' caches and web service calls. CreateInvoiceWhenConnect empties the data set's invoice tables,
' adds a header row, then adds one detail row per despatched line while it fixes tax, totals and
' foreign-currency totals, and finally folds the detail rows into the header totals. The header's
' type, site and reference are settled only after the totals are known, because a negative total
' on sale type 1 turns it into a credit with its own reference series. The new rows go to
' InvoiceSave and its reply is returned; channel 5 and any exception return Nothing instead.
Option Compare Text
Imports System.Data.SqlClient
Imports Calritro.Resources
Imports Calritro.View.Common
Imports Calritro.View.Presenter

Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Expects dsOrderAll to hold tblSaleOrder (only row 0 is read), tblSaleOrderDetail,
    ''' tblSaleOrderItem, tblConnection, tblInvoice and tblInvoiceDetail; outside channel 5 the two
    ''' invoice tables are overwritten. iSaleChannelID drives the early exit, the tax rule and the
    ''' channel 4 tax handling, while the invoice stage comes from the order's own ChannelID. Any
    ''' failure, including a missing row or table, lands in the Catch and yields Nothing, the same
    ''' result as channel 5.
    ''' </summary>
    Public Function CreateInvoiceWhenConnect(ByVal iSaleChannelID As Integer, ByVal dsOrderAll As DataSet) As DataSet
        Try
            Dim dtCustomer As DataTable
            Dim bForeiginCustomer As Boolean
            Dim portion As Byte()

            Dim decInvoiceDiscount, decInvoicetax, decInvoiceTotal As Decimal
            Dim sngTaxRate As Single

            Dim dtProduct As DataTable = cSession.dsCache.Tables("tblProduct")
            Dim dtProductClass As DataTable = cSession.dsCache.Tables("tblProductClass")
            Dim drProduct As DataRow
            Dim arrProductClass() As DataRow

            Dim drNewInvoice As DataRow
            Dim drInvoiceDetail As DataRow
            Dim intDespatchSiteID As Integer
            Dim bMultiSites As Integer
            Dim intSaleTypeID As Integer
            Dim objDespatchList As DataSet
            Dim decPriceF As Decimal
            Dim sngProductTAX As Single
            Dim intInvoiceTypeID As Integer
            Dim dtInvoice As DataTable
            Dim dtInvoiceDetail As DataTable
            Dim bWithDespatch As Boolean

            Dim decInvoiceAvgCost As Decimal
            Dim decDetailAvgCost As Decimal

            Dim arrSaleDetail() As DataRow
            Dim arrOrderDetail() As DataRow
            Dim listofBundleProduct As New List(Of Integer)
            Dim arrChannel() As DataRow
            Dim arr() As DataRow
            Dim taxApplied As Boolean
            Dim thresholdTAXinSale As Single
            ' The product IDs are captured before tblInvoiceDetail is cleared further down; moving
            ' the Clear above this loop would leave the list empty and stop the despatched lines
            ' below from being skipped for these products.
            For Each drInvoiceDetailList As DataRow In dsOrderAll.Tables("tblInvoiceDetail").Rows
                listofBundleProduct.Add(CInt(drInvoiceDetailList.Item("ProductID")))
            Next
            intDespatchSiteID = dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("SiteID")
            ' Appending an empty string makes a DBNull FulfillmentSiteID read as "" and Val turns
            ' that into 0, so only a positive value routes the invoice to the order's SiteID at
            ' the end.
            bMultiSites = Val(dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("FulfillmentSiteID") & "")
            intSaleTypeID = dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("SaleOrderTypeID")
            ' This despatch list drives both the channel 4 threshold sum and the detail loop; only
            ' its rows with QtyDespatched > 0 are used.
            objDespatchList = Common.oWS.DespatchDetailBySaleOrderID(dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("SaleOrderID"), cSession.DealerCode)

            taxApplied = False
            ' taxApplied stays False when the settings table is missing, holds no row for setting
            ' 84, or that row's Value is DBNull; otherwise the Value is converted with CBool.
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso _
            cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 84).Length() > 0 Then
                taxApplied = CBool(IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 84)(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 84)(0)("Value")))
            Else
                taxApplied = False
            End If


            ' The channel here comes from the order's ChannelID, not from iSaleChannelID; if no
            ' channel row matches, arrChannel(0) throws and the Catch returns Nothing.
            arrChannel = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("ChannelID").ToString())

            bWithDespatch = String.Equals(arrChannel(0).Item("InvoiceStageID").ToString(), "2")
            ' Channel 5 leaves before the invoice tables are touched, so dsOrderAll keeps its
            ' existing invoice rows and the method returns Nothing.
            If iSaleChannelID = 5 Then GoTo without_detail

            dtInvoice = dsOrderAll.Tables("tblInvoice")
            dtInvoiceDetail = dsOrderAll.Tables("tblInvoiceDetail")

            decInvoiceDiscount = 0
            decInvoicetax = 0
            decInvoiceTotal = 0
            ' With both tables emptied and committed, GetChanges at the end returns just the
            ' header and detail rows this method adds.
            dtInvoice.Clear()
            dtInvoiceDetail.Clear()
            dtInvoice.AcceptChanges()
            dtInvoiceDetail.AcceptChanges()

            ' Only the trackable-item table of the decompressed despatch data is used, for a cost
            ' lookup per despatched line.
            portion = Common.oWS.DespatchLoadLookups(False, dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("SaleOrderID"), dsOrderAll, "PickListQty>0", cSession.LogedInSiteID, cSession.DealerCode)
            Dim rowcounter As Integer
            Dim dsDespatch As DataSet = mCommon.DecompressDataSet(portion, rowcounter)

            Dim dtTrackableItem As DataTable = dsDespatch.Tables("tblTrackableItem")

            ' Sorting descending puts the latest ActivatedDate at view index 0; the invoice takes
            ' that day plus the current time of day, and an empty tblConnection throws here and
            ' ends in the Catch.
            dsOrderAll.Tables("tblConnection").DefaultView.Sort = "ActivatedDate Desc"

            'Add invoice group - one per site involved in despatch
            drNewInvoice = dtInvoice.NewRow
            ' This reference is provisional: once the totals are known, the block at the end asks
            ' for a new one for the chosen site and invoice type and overwrites it.
            drNewInvoice("InvoiceReference") = Common.oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 12, cSession.DealerCode)

            drNewInvoice("InvoiceDate") = mCommon.addTimeFormat(Format(dsOrderAll.Tables("tblConnection").DefaultView.Item(0).Item("ActivatedDate"), "dd/MMM/yyyy ") & TimeOfDay.ToShortTimeString)
            drNewInvoice("SaleOrderID") = dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("SaleOrderID")
            drNewInvoice("CustomerID") = dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("CustomerID")

            ' An address ID of 0 is stored as DBNull; IsNumeric is False for DBNull, so AndAlso
            ' skips the comparison and a DBNull ID is copied across as it is.
            If IsNumeric(dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddressID")) AndAlso dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddressID") = 0 Then
                drNewInvoice("InvoiceAddressID") = DBNull.Value
            Else
                drNewInvoice("InvoiceAddressID") = dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddressID")
            End If

            drNewInvoice("InvoiceAddress") = IIf(IsDBNull(dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddress")), "", dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("InvoiceAddress"))
            drNewInvoice("DeliveryAddress") = IIf(IsDBNull(dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddress")), "", dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddress"))

            If IsNumeric(dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressID")) AndAlso dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressID") = 0 Then
                drNewInvoice("DeliveryAddressID") = DBNull.Value
            Else
                drNewInvoice("DeliveryAddressID") = dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressID")
            End If

            drNewInvoice("ContactPerson") = GetEmployeeFullName(dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("EmployeeID"))
            drNewInvoice("Note") = dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("Note").ToString
            drNewInvoice("CurrencyID") = dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("CurrencyID")
            ' The totals start at 0 because the summing loop after the detail rows adds each line
            ' onto the header's current value.
            drNewInvoice("InvoiceDiscount") = 0
            drNewInvoice("InvoiceTax") = 0
            drNewInvoice("InvoiceAmount") = 0
            drNewInvoice("InvoiceTotal") = 0
            drNewInvoice("TotalinForiegnCurrency") = 0
            drNewInvoice("InvoiceTaxinForiegnCurrency") = 0
            drNewInvoice("InvoiceAmountinForiegnCurrency") = 0
            drNewInvoice("InvoiceDiscountinForiegnCurrency") = 0
            drNewInvoice("InvoiceRestockingFeeinForiegnCurrency") = 0
            drNewInvoice("PaidAmount") = 0
            drNewInvoice("CreatedEmployeeID") = cSession.LogedInEmployeeID

            ' InvoiceStatusID becomes 2 when CheckCompleteInvoiceWithourPrint returns True or the
            ' order's channel has InvoiceStageID "2", and 1 otherwise.
            If CheckCompleteInvoiceWithourPrint() Then
                intInvoiceTypeID = 2
            Else
                intInvoiceTypeID = IIf(bWithDespatch = True, 2, 1)
            End If

            drNewInvoice("InvoiceStatusID") = intInvoiceTypeID
            drNewInvoice("DespatchID") = dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("FirstDespatchID")
            drNewInvoice("ChannelID") = iSaleChannelID

            ' The header row is added before any detail row exists; its totals are filled in place
            ' later through the same drNewInvoice reference.
            dtInvoice.Rows.Add(drNewInvoice)

            ' A DBNull TaxRuleID on the channel falls back to INCLUSIVEVAT; when iSaleChannelID
            ' matches no channel, TaxRuleID keeps the value it already held. Every later total and
            ' rounding branch depends on this value.
            arr = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & iSaleChannelID)
            If arr.Length > 0 Then
                TaxRuleID = IIf(IsDBNull(arr(0).Item("TaxRuleID")), CmbBoxItem.eVATRuleItem.INCLUSIVEVAT, arr(0).Item("TaxRuleID"))
            End If

            sngTaxRate = 0
            thresholdTAXinSale = 0
            ' For channel 4 a customer with no TaxGroupID counts as foreign with a rate of 0;
            ' otherwise the customer's DealerTaxRate is used. When taxApplied is set,
            ' thresholdTAXinSale sums SellingPrice times QtyDespatched over despatched lines whose
            ' ProductTypeID appears in VATRuleProductType; lines of 300 x 2 and 150 x 1 give 750,
            ' which is compared below with AmountThreshold.
            If iSaleChannelID = 4 Then
                dtCustomer = Common.oWS.CustomerList(dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("CustomerID"), cSession.DealerCode).Tables(0)
                If IsDBNull(dtCustomer.Rows(0).Item("TaxGroupID")) Then
                    bForeiginCustomer = True
                    sngTaxRate = 0
                Else
                    bForeiginCustomer = False
                    sngTaxRate = dtCustomer.Rows(0).Item("DealerTaxRate")
                End If

                If taxApplied Then
                    thresholdTAXinSale = 0
                    For Each drSelected As DataRow In objDespatchList.Tables("tblDespatchDetail").Select("QtyDespatched > 0")
                        arrOrderDetail = frmDespatchNSimple.FindSaleDetail(drSelected.Item("ProductID"), drSelected.Item("SaleOrderDetailID"), dsOrderAll.Tables("tblSaleOrderDetail"))
                        If cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & arrOrderDetail(0)("ProductTypeID") & "").Length > 0 Then
                            thresholdTAXinSale += IIf(IsDBNull(arrOrderDetail(0)("SellingPrice")), 0, arrOrderDetail(0)("SellingPrice")) * drSelected.Item("QtyDespatched")

                        End If
                    Next
                End If

            End If
            ' One invoice detail row is built per despatched line; arrOrderDetail(0) is the
            ' matching sale order detail row and is read without a length check.
            For Each drSelected As DataRow In objDespatchList.Tables("tblDespatchDetail").Select("QtyDespatched > 0")
                arrOrderDetail = frmDespatchNSimple.FindSaleDetail(drSelected.Item("ProductID"), drSelected.Item("SaleOrderDetailID"), dsOrderAll.Tables("tblSaleOrderDetail"))

                ' Rows.Find looks the product up by the cached tblProduct's primary key; a miss
                ' returns Nothing and the next line throws into the Catch.
                drProduct = dtProduct.Rows.Find(drSelected.Item("ProductID"))
                arrProductClass = frmDespatchNSimple.FindProductClass(drProduct.Item("ProductClassID"), dtProductClass)

                drInvoiceDetail = dtInvoiceDetail.NewRow
                decPriceF = IIf(IsDBNull(arrOrderDetail(0)("SellingPrice")), 0, arrOrderDetail(0)("SellingPrice"))
                ' By default the per-unit tax is the order line's TotalTax; only the channel 4
                ' branches below replace it.
                sngProductTAX = arrOrderDetail(0)("TotalTax")
                ' A DBNull bWithoutVAT counts as False, so tax may be recalculated; when it is
                ' True the order line's tax is kept and no tax fields are written to the detail
                ' row.
                If IIf(IsDBNull(dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("bWithoutVAT")), False, dsOrderAll.Tables("tblSaleOrder").Rows(0).Item("bWithoutVAT")) = False Then
                    If iSaleChannelID = 4 Then 'exceed VAT threshold refund to  customer

                        ' And binds tighter than Or, so the first group reads taxApplied and
                        ' (foreign customer or a non-zero customer rate). When that holds, the
                        ' summed sale reaches AmountThreshold and the product type is listed, the
                        ' session's TaxRate and TaxGroupID replace the customer's and the row is
                        ' flagged bAppliedReverseVATRule.
                        If (taxApplied And Not bForeiginCustomer And sngTaxRate <> 0 Or taxApplied And bForeiginCustomer) And (thresholdTAXinSale >= Convert.ToSingle(cSession.AmountThreshold)) AndAlso cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & arrOrderDetail(0)("ProductTypeID") & "").Length > 0 Then
                            drInvoiceDetail("TaxRate") = cSession.TaxRate
                            If TaxRuleID = CmbBoxItem.eVATRuleItem.EXCLUSIVEVAT Then
                                ' With the exclusive rule the unit tax is price times rate over
                                ' 100, so 100 at 20 gives 20; the inclusive branch leaves the
                                ' split to GetUnitVAT.
                                drInvoiceDetail("TotalTax") = Convert.ToSingle(decPriceF) * (cSession.TaxRate / 100) 'reverse tax with selected rate
                                sngProductTAX = decPriceF * IIf(IsDBNull(cSession.TaxRate), 0, cSession.TaxRate / 100)
                            ElseIf TaxRuleID = CmbBoxItem.eVATRuleItem.INCLUSIVEVAT Then
                                drInvoiceDetail("TotalTax") = mCommon.GetUnitVAT(decPriceF, IIf(IsDBNull(cSession.TaxRate), 0, cSession.TaxRate), 0, 0)
                                sngProductTAX = mCommon.GetUnitVAT(decPriceF, IIf(IsDBNull(cSession.TaxRate), 0, cSession.TaxRate), 0, 0)
                            End If
                            drInvoiceDetail("TaxGroupID") = cSession.TaxGroupID

                            drInvoiceDetail("ProductTAXRate") = arrOrderDetail(0)("TaxRate")
                            drInvoiceDetail("bAppliedReverseVATRule") = True

                        ElseIf (Not bForeiginCustomer) Then
                            ' A domestic customer that misses the threshold rule gets its own rate
                            ' and TaxGroupID; a foreign customer that misses it gets no tax fields
                            ' and keeps the order line's TotalTax.
                            drInvoiceDetail("TaxRate") = sngTaxRate
                            If TaxRuleID = CmbBoxItem.eVATRuleItem.EXCLUSIVEVAT Then
                                drInvoiceDetail("TotalTax") = Convert.ToSingle(decPriceF) * (sngTaxRate / 100) 'reverse tax with selected rate
                                sngProductTAX = decPriceF * IIf(IsDBNull(sngTaxRate), 0, sngTaxRate / 100)
                            ElseIf TaxRuleID = CmbBoxItem.eVATRuleItem.INCLUSIVEVAT Then
                                drInvoiceDetail("TotalTax") = mCommon.GetUnitVAT(decPriceF, IIf(IsDBNull(sngTaxRate), 0, sngTaxRate), 0, 0)
                                sngProductTAX = mCommon.GetUnitVAT(decPriceF, IIf(IsDBNull(sngTaxRate), 0, sngTaxRate), 0, 0)
                            End If

                            drInvoiceDetail("TaxGroupID") = dtCustomer.Rows(0).Item("TaxGroupID")
                            drInvoiceDetail("ProductTAXRate") = arrOrderDetail(0)("TaxRate")

                        End If
                    End If
                End If
                ' The row built so far is dropped without being added, so products captured at the
                ' start get no detail row from this loop.
                If listofBundleProduct.Contains(arrOrderDetail(0)("ProductID")) Then
                    Continue For
                End If
                drInvoiceDetail("SaleOrderDetailID") = arrOrderDetail(0)("SaleOrderDetailID")
                drInvoiceDetail("ProductID") = arrOrderDetail(0)("ProductID")
                drInvoiceDetail("ProductCode") = arrOrderDetail(0)("ProductCode")
                drInvoiceDetail("ProductDescription") = arrOrderDetail(0)("ProductName")
                drInvoiceDetail("Quantity") = drSelected.Item("QtyDespatched")

                decInvoiceDiscount = IIf(IsDBNull(arrOrderDetail(0)("DiscountAmount")), 0, arrOrderDetail(0)("DiscountAmount"))
                decInvoicetax = IIf(IsDBNull(sngProductTAX), 0, sngProductTAX)

                ' decInvoiceTotal here holds the line's unit RestockingFee, which is subtracted in
                ' the totals below.
                decInvoiceTotal = IIf(IsDBNull(arrOrderDetail(0)("RestockingFee")), 0, arrOrderDetail(0)("RestockingFee"))
                drInvoiceDetail("Price") = decPriceF
                drInvoiceDetail("Discount") = decInvoiceDiscount
                drInvoiceDetail("Tax") = decInvoicetax
                drInvoiceDetail("RestockingFee") = decInvoiceTotal
                'rounding
                If TaxRuleID = CmbBoxItem.eVATRuleItem.EXCLUSIVEVAT Then
                    ' The exclusive rule rounds each unit amount times quantity to 2 places before
                    ' combining, while the inclusive rule rounds the unit amounts first and then
                    ' multiplies; a price of 10.005 at quantity 3 gives 30.02 here and 30.03 in
                    ' the inclusive branch.
                    drInvoiceDetail("Total") = Math.Round(decPriceF * CDec(drSelected.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) - Math.Round(decInvoiceDiscount * CDec(drSelected.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) + Math.Round(decInvoicetax * CDec(drSelected.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero) - Math.Round(decInvoiceTotal * CDec(drSelected.Item("QtyDespatched")), 2, MidpointRounding.AwayFromZero)
                ElseIf TaxRuleID = CmbBoxItem.eVATRuleItem.INCLUSIVEVAT Then
                    drInvoiceDetail("Total") = (Math.Round(decPriceF, 2, MidpointRounding.AwayFromZero) - Math.Round(decInvoiceDiscount, 2, MidpointRounding.AwayFromZero) + Math.Round(decInvoicetax, 2, MidpointRounding.AwayFromZero) - Math.Round(decInvoiceTotal, 2, MidpointRounding.AwayFromZero)) * CDec(drSelected.Item("QtyDespatched"))

                End If
                ' A DBNull exchange rate counts as 1, so the foreign-currency totals then equal
                ' the base totals.
                Dim sngExchangeRate As Double = IIf(IsDBNull(arrOrderDetail(0)("ExchangeRate")), 1, arrOrderDetail(0)("ExchangeRate"))
                drInvoiceDetail("ExchangeRate") = sngExchangeRate

                If TaxRuleID = CmbBoxItem.eVATRuleItem.EXCLUSIVEVAT Then
                    drInvoiceDetail("TotalinForiegnCurrency") = Math.Round(decPriceF * CDec(drSelected.Item("QtyDespatched")) * sngExchangeRate, 2, MidpointRounding.AwayFromZero) - Math.Round(decInvoiceDiscount * CDec(drSelected.Item("QtyDespatched")) * sngExchangeRate, 2, MidpointRounding.AwayFromZero) + Math.Round(decInvoicetax * CDec(drSelected.Item("QtyDespatched")) * sngExchangeRate, 2, MidpointRounding.AwayFromZero) - Math.Round(decInvoiceTotal * CDec(drSelected.Item("QtyDespatched")) * sngExchangeRate, 2, MidpointRounding.AwayFromZero)
                ElseIf TaxRuleID = CmbBoxItem.eVATRuleItem.INCLUSIVEVAT Then
                    drInvoiceDetail("TotalinForiegnCurrency") = (Math.Round(decPriceF, 2, MidpointRounding.AwayFromZero) - Math.Round(decInvoiceDiscount, 2, MidpointRounding.AwayFromZero) + Math.Round(decInvoicetax, 2, MidpointRounding.AwayFromZero) - Math.Round(decInvoiceTotal, 2, MidpointRounding.AwayFromZero)) * CDec(drSelected.Item("QtyDespatched")) * sngExchangeRate

                End If

                drInvoiceDetail("DespatchDetailID") = drSelected.Item("DespatchDetailID")
                'cost in Dealer's Base currency
                decInvoiceAvgCost = IIf(IsDBNull(arrOrderDetail(0)("CostPrice")), 0, arrOrderDetail(0)("CostPrice"))

                ' The order line's CostPrice is the fallback; a first row from
                ' ProductCountryAverageCostList with a non-null AverageCost replaces it. This is
                ' one web service call per despatched line.
                decDetailAvgCost = decInvoiceAvgCost
                Dim dsAverageCost As DataSet = Nothing
                dsAverageCost = Common.oWS.ProductCountryAverageCostList(drSelected.Item("ProductID"), cSession.CountryID, cSession.DealerCode)

                If Not IsNothing(dsAverageCost) Then
                    If dsAverageCost.Tables(0).Rows.Count() > 0 AndAlso Not IsDBNull(dsAverageCost.Tables(0).Rows(0)("AverageCost")) Then
                        decDetailAvgCost = CDec(dsAverageCost.Tables(0).Rows(0)("AverageCost"))
                    End If
                End If
                drInvoiceDetail("AverageCost") = decDetailAvgCost

                Dim decCostPrice As Decimal = 0
                Dim drTrackbleItem() As DataRow
                arrSaleDetail = frmDespatchNSimple.FindSaleItemD(drSelected.Item("DespatchDetailID"), dsOrderAll.Tables("tblSaleOrderItem"))
                If arrSaleDetail.Length > 0 Then
                    For Each drTrackableItemID As DataRow In arrSaleDetail

                        drTrackbleItem = frmDespatchNSimple.FindTrackableItemDespatch(drTrackableItemID.Item("TrackableItemID"), dtTrackableItem)
                        If drTrackbleItem.Length > 0 AndAlso Not IsDBNull(drTrackbleItem(0).Item("CostPrice")) Then
                            decCostPrice = CDec(drTrackbleItem(0).Item("CostPrice"))
                        End If
                    Next
                End If
                If decCostPrice = 0 Then
                    decCostPrice = decDetailAvgCost
                End If

                dtInvoiceDetail.Rows.Add(drInvoiceDetail)

            Next


            ' The header totals are summed with the same rounding as each rule's line totals, so
            ' the header matches the sum of its lines; dtInvoiceDetail holds only the rows added
            ' above because it was cleared.
            For Each drDetail As DataRow In dtInvoiceDetail.Rows
                If TaxRuleID = CmbBoxItem.eVATRuleItem.EXCLUSIVEVAT Then
                    drNewInvoice("InvoiceDiscount") = Math.Round(CDec(drDetail.Item("Discount")) * CDec(drDetail.Item("Quantity")), 2, MidpointRounding.AwayFromZero) + drNewInvoice("InvoiceDiscount")
                    drNewInvoice("InvoiceTax") = Math.Round(CDec(drDetail.Item("Tax")) * CDec(drDetail.Item("Quantity")), 2, MidpointRounding.AwayFromZero) + drNewInvoice("InvoiceTax")
                    drNewInvoice("InvoiceAmount") = Math.Round(CDec(drDetail.Item("Price")) * CDec(drDetail.Item("Quantity")), 2, MidpointRounding.AwayFromZero) + drNewInvoice("InvoiceAmount")
                ElseIf TaxRuleID = CmbBoxItem.eVATRuleItem.INCLUSIVEVAT Then
                    drNewInvoice("InvoiceDiscount") = Math.Round(CDec(drDetail.Item("Discount")), 2, MidpointRounding.AwayFromZero) * CDec(drDetail.Item("Quantity")) + drNewInvoice("InvoiceDiscount")
                    drNewInvoice("InvoiceTax") = Math.Round(CDec(drDetail.Item("Tax")), 2, MidpointRounding.AwayFromZero) * CDec(drDetail.Item("Quantity")) + drNewInvoice("InvoiceTax")
                    drNewInvoice("InvoiceAmount") = Math.Round(CDec(drDetail.Item("Price")), 2, MidpointRounding.AwayFromZero) * CDec(drDetail.Item("Quantity")) + drNewInvoice("InvoiceAmount")

                End If


                ' InvoiceTotal adds the already rounded line totals, while the foreign tax, amount
                ' and discount are recomputed from each row's unit values and exchange rate.
                drNewInvoice("InvoiceTotal") = Math.Round(drDetail.Item("Total"), 2, MidpointRounding.AwayFromZero) + drNewInvoice("InvoiceTotal")
                Dim exchangeRate As Double = IIf(IsDBNull(drDetail.Item("ExchangeRate")), 1, drDetail.Item("ExchangeRate"))
                drNewInvoice("TotalinForiegnCurrency") = Math.Round(drDetail.Item("TotalinForiegnCurrency"), 2, MidpointRounding.AwayFromZero) + drNewInvoice("TotalinForiegnCurrency")
                If TaxRuleID = CmbBoxItem.eVATRuleItem.EXCLUSIVEVAT Then
                    drNewInvoice("InvoiceTaxinForiegnCurrency") = Math.Round(CDec(drDetail.Item("Tax")) * CDec(drDetail.Item("Quantity")) * exchangeRate, 2, MidpointRounding.AwayFromZero) + drNewInvoice("InvoiceTaxinForiegnCurrency")
                    drNewInvoice("InvoiceAmountinForiegnCurrency") = Math.Round(CDec(drDetail.Item("Price")) * CDec(drDetail.Item("Quantity")) * exchangeRate, 2, MidpointRounding.AwayFromZero) + drNewInvoice("InvoiceAmountinForiegnCurrency")
                    drNewInvoice("InvoiceDiscountinForiegnCurrency") = Math.Round(CDec(drDetail.Item("Discount")) * CDec(drDetail.Item("Quantity")) * exchangeRate, 2, MidpointRounding.AwayFromZero) + drNewInvoice("InvoiceDiscountinForiegnCurrency")

                ElseIf TaxRuleID = CmbBoxItem.eVATRuleItem.INCLUSIVEVAT Then
                    drNewInvoice("InvoiceTaxinForiegnCurrency") = Math.Round(CDec(drDetail.Item("Tax")), 2, MidpointRounding.AwayFromZero) * CDec(drDetail.Item("Quantity")) * exchangeRate + drNewInvoice("InvoiceTaxinForiegnCurrency")
                    drNewInvoice("InvoiceAmountinForiegnCurrency") = Math.Round(CDec(drDetail.Item("Price")), 2, MidpointRounding.AwayFromZero) * CDec(drDetail.Item("Quantity")) * exchangeRate + drNewInvoice("InvoiceAmountinForiegnCurrency")
                    drNewInvoice("InvoiceDiscountinForiegnCurrency") = Math.Round(CDec(drDetail.Item("Discount")), 2, MidpointRounding.AwayFromZero) * CDec(drDetail.Item("Quantity")) * exchangeRate + drNewInvoice("InvoiceDiscountinForiegnCurrency")

                End If
                drNewInvoice("InvoiceRestockingFeeinForiegnCurrency") = 0
            Next

            ' For sale type 1 a negative total makes the invoice type 2 and a zero or positive one
            ' type 1; for other sale types InvoiceTypeID is left as the row holds it.
            If intSaleTypeID = 1 Then
                drNewInvoice("InvoiceTypeID") = IIf(drNewInvoice("InvoiceTotal") < 0, 2, 1)
            End If

            ' Type 2 draws reference series 33 and any other type series 12; both branches put the
            ' invoice on the order's SiteID when bMultiSites is positive and on the logged-in site
            ' otherwise, and replace the provisional reference.
            If drNewInvoice("InvoiceTypeID") = 2 Then 'credit needs different reference

                If bMultiSites > 0 Then
                    drNewInvoice("SiteID") = intDespatchSiteID
                    drNewInvoice("InvoiceReference") = Common.oWS.GetNextReference(intDespatchSiteID, cSession.LogedInWorkstationID, 33, cSession.DealerCode)
                Else
                    drNewInvoice("SiteID") = cSession.LogedInSiteID
                    drNewInvoice("InvoiceReference") = Common.oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 33, cSession.DealerCode)

                End If
            Else
                If bMultiSites > 0 Then
                    drNewInvoice("SiteID") = intDespatchSiteID
                    drNewInvoice("InvoiceReference") = Common.oWS.GetNextReference(intDespatchSiteID, cSession.LogedInWorkstationID, 12, cSession.DealerCode)
                Else
                    drNewInvoice("SiteID") = cSession.LogedInSiteID
                    drNewInvoice("InvoiceReference") = Common.oWS.GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 12, cSession.DealerCode)

                End If
            End If


            Dim dsInvoiceSave As New DataSet
            dsInvoiceSave.Merge(dtInvoice.GetChanges)
            If Not dtInvoiceDetail.GetChanges Is Nothing Then
                dsInvoiceSave.Merge(dtInvoiceDetail.GetChanges)
            Else
                ' When no detail row was added, an empty clone keeps the tblInvoiceDetail schema
                ' in the set sent for saving.
                dsInvoiceSave.Merge(dtInvoiceDetail.Clone)
            End If
            ' The data set returned by InvoiceSave is passed straight back to the caller.
            dsInvoiceSave = Common.oWS.InvoiceSave(dsInvoiceSave, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode)
            Return dsInvoiceSave
without_detail:
            Return Nothing

        Catch ex As Exception
            ' Every exception is shown to the user in a critical message box and reported to the
            ' caller only as Nothing.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return Nothing
        End Try

    End Function

End Class
