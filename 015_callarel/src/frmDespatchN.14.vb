' Builds an invoice in memory for a completed despatch and returns it as a DataSet that holds the
' new header row and its detail rows, or Nothing when no invoice is raised. The single method
' reads the form's shared state: the sale order in dsSaleLocal, the despatch in dsDespatch and
' dtDespatchDetail, and the product and sale detail tables. It writes into the form-level
' dtInvoice and dtInvoiceDetail tables, clearing them first. It adds one header row, then one
' detail line per despatched line, plus the negative-quantity lines of a return order. It then
' sums the header totals from those lines, picks credit or charge from the sign of the total, and
' fetches a reference from the web service. The work runs only when blSaveComplete is set and the
' despatch row's status is Completed.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Spire.Pdf
Imports Spire.Pdf.Graphics
Imports System.Data.OleDb
Imports System.ServiceProcess
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Math
Partial Public Class frmDespatchN
    Inherits frmBase

    ''' <summary>
    ''' Returns Nothing for the online channel, when the save is incomplete, when nothing is
    ''' despatched or the status is not Completed, when the connection checks fail for channels that
    ''' raise on the connected date, when those channels end with no detail lines, and after any
    ''' exception. Otherwise it returns a new DataSet holding copies of the added invoice rows.
    ''' </summary>
    Private Function CreateInvoiceToSaveWithinDespatchSave() As DataSet
        Try

#Region "Create Invoice"


            ' The online channel never gets an invoice from this path, so the channel lookup below
            ' is skipped for it entirely.
            If iSaleChannelID = SalesChannels.ONLINE Then Return Nothing
            Dim bRaiseInvoice As Boolean = False
            Dim oData As DataSet = Calritro.View.Common.cSession.ChannelList
            Dim drChannel() As DataRow
            ' The filter is built by string concatenation, so for channel 7 it reads
            ' "bRaiseInvoiceOnConnectedDate=1 and ChannelID=7". Any matching row turns on the
            ' connection checks in the detail loop and the empty-invoice check after it.
            drChannel = oData.Tables("tblChannel").Select("bRaiseInvoiceOnConnectedDate=1 and ChannelID=" & iSaleChannelID)
            If drChannel.Length > 0 Then
                bRaiseInvoice = True
            End If
            ' There are three gates in order: the save finished, at least one despatch detail has
            ' a positive despatched quantity, and the despatch header's status equals the
            ' Completed entry of lstDespatchStatusType. If any gate fails, control falls through
            ' to the final Return Nothing.
            If blSaveComplete Then
                If dtDespatchDetail.Select("QtyDespatched > 0").Length > 0 Then
                    If dsDespatch.Tables("tblDespatch").Rows(0)("DespatchStatusID") = lstDespatchStatusType("Completed") Then

                        Dim dInvoiceTaxRate As Decimal
                        Dim dInvoiceAmountWithoutTax As Decimal
                        Dim decInvAmountInForiegnCurrency As Decimal

                        dInvoiceTaxRate = 0
                        dInvoiceAmountWithoutTax = 0
                        decInvAmountInForiegnCurrency = 0

                        ' Clear removes any rows left from an earlier call, and AcceptChanges then
                        ' commits the empty state. As a result, the GetChanges calls at the end
                        ' see only the rows added during this call, each in the Added state.
                        dtInvoice.Clear()
                        dtInvoiceDetail.Clear()

                        dtInvoice.AcceptChanges()
                        dtInvoiceDetail.AcceptChanges()

                        ' dr stays a live reference to the header row after it is added to
                        ' dtInvoice, so the totals, type, site and reference set further down
                        ' update that same row.
                        Dim dr As DataRow = dtInvoice.NewRow()

                        ' The date part comes from the despatch date picker and the time part from
                        ' the current clock. They are joined with a space and passed through
                        ' mCommon.addTimeFormat before being stored.
                        dr("InvoiceDate") = mCommon.addTimeFormat(Format(dtpDespatchDate.Value.Date, "dd/MMM/yyyy ") & DateAndTime.TimeOfDay.ToShortTimeString)
                        dr("SaleOrderID") = iSaleID
                        dr("CustomerID") = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("CustomerID")
                        ' A numeric address ID of zero is stored as DBNull, so the invoice does
                        ' not point at address 0. Any other value, including a non-numeric one, is
                        ' copied across unchanged.
                        If (IsNumeric(dsSaleLocal.Tables("tblSaleOrder").Rows(0)("InvoiceAddressID"))) AndAlso _
                                (dsSaleLocal.Tables("tblSaleOrder").Rows(0)("InvoiceAddressID")) = 0 Then
                            dr("InvoiceAddressID") = DBNull.Value
                        Else
                            dr("InvoiceAddressID") = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("InvoiceAddressID")
                        End If
                        ' Null address text becomes an empty string, so the invoice never carries
                        ' DBNull in the address text columns.
                        dr("InvoiceAddress") = IIf(IsDBNull(dsSaleLocal.Tables("tblSaleOrder").Rows(0)("InvoiceAddress")), "", dsSaleLocal.Tables("tblSaleOrder").Rows(0)("InvoiceAddress"))
                        dr("DeliveryAddress") = IIf(IsDBNull(dsSaleLocal.Tables("tblSaleOrder").Rows(0)("DeliveryAddress")), "", dsSaleLocal.Tables("tblSaleOrder").Rows(0)("DeliveryAddress"))
                        If (IsNumeric(dsSaleLocal.Tables("tblSaleOrder").Rows(0)("DeliveryAddressID"))) AndAlso _
                               (dsSaleLocal.Tables("tblSaleOrder").Rows(0)("DeliveryAddressID")) = 0 Then
                            dr("DeliveryAddressID") = DBNull.Value
                        Else
                            dr("DeliveryAddressID") = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("DeliveryAddressID")
                        End If
                        ' CInt on a null EmployeeID throws. That exception lands in the Catch
                        ' block, which shows the message and returns Nothing.
                        dr("ContactPerson") = GetEmployeeFullName(CInt(dsSaleLocal.Tables("tblSaleOrder").Rows(0)("EmployeeID")))
                        dr("Note") = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("Note").ToString()
                        dr("CurrencyID") = dsSaleLocal.Tables("tblSaleOrder").Rows(0)("CurrencyID")
                        ' Every total starts at zero because the loop over dtInvoiceDetail near
                        ' the end adds each line's amounts onto these existing values.
                        dr("InvoiceDiscount") = 0
                        dr("InvoiceTax") = 0
                        dr("InvoiceAmount") = 0
                        dr("InvoiceTotal") = 0
                        dr("TotalinForiegnCurrency") = 0
                        dr("InvoiceTaxinForiegnCurrency") = 0
                        dr("InvoiceAmountinForiegnCurrency") = 0
                        dr("InvoiceDiscountinForiegnCurrency") = 0
                        dr("InvoiceRestockingFeeinForiegnCurrency") = 0
                        dr("PaidAmount") = 0
                        dr("CreatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                        Dim iStatus As Integer
                        ' The status is PendingPrint whenever CheckCompleteInvoiceWithourPrint
                        ' returns True. Otherwise bThisStagePrintInvoice chooses between
                        ' PendingPrint and PendingDespatch.
                        If CheckCompleteInvoiceWithourPrint() = True Then
                            iStatus = MainStates.Invoice.PendingPrint
                        Else
                            iStatus = IIf(bThisStagePrintInvoice = True, MainStates.Invoice.PendingPrint, MainStates.Invoice.PendingDespatch)
                        End If
                        dr("InvoiceStatusID") = iStatus
                        dr("DespatchID") = dsDespatch.Tables("tblDespatch").Rows(0)("DespatchID")
                        dr("ChannelID") = iSaleChannelID

                        ' The header is added before its totals are known. The totals are filled
                        ' in later through dr, which still refers to this row.
                        dtInvoice.Rows.Add(dr)

                        ' These two Single values are only set on the BELREVIO channel. Elsewhere
                        ' they stay 0, and bnoTax stays False.
                        Dim DNTaxRate As Single
                        Dim dborderAmountWithoutTax As Single
                        DNTaxRate = CSng(0)
                        dborderAmountWithoutTax = CSng(0)
                        Dim bnoTax As Boolean
                        Dim dt As DataTable
                        ' For BELREVIO the customer's tax group decides the rate. A null TaxGroupID
                        ' means no tax group, with rate 0. Otherwise the dealer tax rate from the
                        ' same row is used.
                        If iSaleChannelID = SalesChannels.BELREVIO Then
                            ' The customer row comes from the web service, and only its first row
                            ' is read. The same dt is read again later for TaxGroupID when the
                            ' dealer tax branch is taken.
                            dt = oWS.CustomerList(CInt(dsSaleLocal.Tables("tblSaleOrder").Rows(0)("CustomerID")), cSession.DealerCode).Tables(0)
                            If IsDBNull(dt.Rows(0)("TaxGroupID")) Then bnoTax = True Else bnoTax = False
                            If IsDBNull(dt.Rows(0)("TaxGroupID")) Then
                                DNTaxRate = CSng(0)
                            Else
                                DNTaxRate = CSng(dt.Rows(0)("DealerTaxRate"))
                            End If
                            ' With mbVATRule on, this sums selling price times despatched
                            ' quantity, but only for lines whose product type appears in
                            ' VATRuleProductType; a null price counts as 0. For example, a listed
                            ' line at 10.00 × 3 and an unlisted line at 5.00 × 2 give 30. That sum
                            ' is later compared with cSession.AmountThreshold.
                            If mbVATRule Then
                                dborderAmountWithoutTax = CSng(0)
                                Dim rwDD() As DataRow = dsDespatch.Tables("tblDespatchDetail").Select("QtyDespatched > 0")
                                For Each rwDespatchDetail As DataRow In rwDD
                                    ' FindSaleDetail matches on both product and sale order detail
                                    ' ID, and only element 0 of the result is used. If no row
                                    ' matches, indexing it throws and the Catch block returns
                                    ' Nothing.
                                    Dim rwDNSalesOrderDetail() As DataRow = frmDespatchNSimple.FindSaleDetail(CInt(rwDespatchDetail("ProductID")), CInt(rwDespatchDetail("SaleOrderDetailID")), dtSaleOrderDetail)
                                    If cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & rwDNSalesOrderDetail(0)("ProductTypeID") & "").Length > 0 Then
                                        dborderAmountWithoutTax += IIf(IsDBNull(rwDNSalesOrderDetail(0)("SellingPrice")), 0, rwDNSalesOrderDetail(0)("SellingPrice")) * rwDespatchDetail("QtyDespatched")
                                    End If
                                Next rwDespatchDetail
                            End If
                        End If

                        Dim bInvoiceDetailsCreated As Boolean
                        bInvoiceDetailsCreated = False

                        ' Each despatch detail with a positive quantity produces exactly one
                        ' invoice detail line. The loop reads dsDespatch's own detail table, not
                        ' dtDespatchDetail.
                        For Each rwDespatchDetail As DataRow In dsDespatch.Tables("tblDespatchDetail").Select("QtyDespatched > 0")

                            ' Because bInvoiceDetailsCreated becomes True after the first pass,
                            ' the connection checks run only once, on the first despatched line.
                            ' If the sale has a connection table and the connected set exists, the
                            ' two row counts must match. If there is no connected set, any sale
                            ' connection whose ConnectionStatusID is 1 or 2 stops the invoice.
                            If bRaiseInvoice And bInvoiceDetailsCreated = False Then
                                If dsSaleLocal.Tables.Contains("tblConnection") Then
                                    If Not mdsConnetedConnections Is Nothing AndAlso _
                                            mdsConnetedConnections.Tables.Contains("tblConnection") Then
                                        If dsSaleLocal.Tables("tblConnection").Rows.Count = mdsConnetedConnections.Tables("tblConnection").Rows.Count Then
                                        Else
                                            Return Nothing
                                        End If
                                    ElseIf dsSaleLocal.Tables("tblConnection").Rows.Count > 0 Then
                                        Dim drconnection() As DataRow = dsSaleLocal.Tables("tblConnection").Select("ConnectionStatusID in (1,2) ")
                                        If drconnection.Length > 0 Then
                                            Return Nothing
                                        End If
                                    End If

                                End If

                            End If

                            bInvoiceDetailsCreated = True

                            Dim drSalesDetail() As DataRow = frmDespatchNSimple.FindSaleDetail(CInt(rwDespatchDetail("ProductID")), CInt(rwDespatchDetail("SaleOrderDetailID")), dtSaleOrderDetail)
                            ' Rows.Find looks up dtProduct by its primary key, so that table must
                            ' have one set. A missing product leaves drProduct as Nothing, and the
                            ' next line then throws into the Catch block.
                            Dim drProduct As DataRow = dtProduct.Rows.Find(rwDespatchDetail("ProductID"))
                            Dim drclass() As DataRow = frmDespatchNSimple.FindProductClass(CInt(drProduct("ProductClassID")), dtProductClass)

                            Dim dritemD() As DataRow

                            Dim newrw As DataRow = dtInvoiceDetail.NewRow
                            Dim dCostPric As Decimal

                            ' dCostPric holds the sale line's unit selling price, with null read
                            ' as 0. It is used as the Price of the invoice line and as the base
                            ' for any recalculated tax.
                            dCostPric = CDec(IIf(IsDBNull(drSalesDetail(0)("SellingPrice")), 0, drSalesDetail(0)("SellingPrice")))
                            Dim dblProductTax As Single
                            ' This starts as the sale line's own TotalTax. Only the two BELREVIO
                            ' branches below overwrite it. On any other channel, or when
                            ' bWithoutVAT is set, the sale line's tax carries through unchanged,
                            ' and TaxRate, TotalTax and TaxGroupID stay unset on the invoice line.
                            dblProductTax = drSalesDetail(0)("TotalTax")

                            ' A null bWithoutVAT counts as False, so tax recalculation is allowed
                            ' unless the order is explicitly flagged as without VAT.
                            If IIf(IsDBNull(dsSaleLocal.Tables("tblSaleOrder").Rows(0)("bWithoutVAT")), False, dsSaleLocal.Tables("tblSaleOrder").Rows(0)("bWithoutVAT")) = False Then
                                If iSaleChannelID = SalesChannels.BELREVIO Then
                                    ' VB binds And tighter than Or, so the bracket means that
                                    ' mbVATRule is on and either the customer has a tax group with
                                    ' a non-zero rate or has none at all. The listed-product total
                                    ' must also reach the threshold, and this line's product type
                                    ' must be listed. For example, with a threshold of 1000, a
                                    ' listed total of 1200 takes this branch with the session
                                    ' rate, while 800 falls to the dealer-rate branch.
                                    If (mbVATRule And bnoTax = False And DNTaxRate <> 0 Or mbVATRule And bnoTax = True) And _
                                        dborderAmountWithoutTax >= Convert.ToSingle(cSession.AmountThreshold) AndAlso cSession.VATRuleProductType.Tables(0).Select("ProductTypeID =" & drSalesDetail(0)("ProductTypeID") & "").Length > 0 Then

                                        newrw("TaxRate") = cSession.TaxRate

                                        ' Inclusive computes unit tax as price times rate over
                                        ' 100, so 50.00 at 20 gives 10.00. Exclusive delegates the
                                        ' unit figure to mCommon.GetUnitVAT, passing the same
                                        ' price and rate with two zero arguments.
                                        If TaxRuleID = TaxRules.Inclusive Then
                                            newrw("TotalTax") = Convert.ToSingle(dCostPric) * (cSession.TaxRate / 100)
                                            dblProductTax = dCostPric * IIf(IsDBNull(cSession.TaxRate), 0, (cSession.TaxRate / 100))

                                        ElseIf TaxRuleID = TaxRules.Exclusive Then
                                            newrw("TotalTax") = mCommon.GetUnitVAT(dCostPric, CDec(IIf(IsDBNull(cSession.TaxRate), 0, cSession.TaxRate)), 0, 0)
                                            dblProductTax = Convert.ToSingle(mCommon.GetUnitVAT(dCostPric, CDec(IIf(IsDBNull(cSession.TaxRate), 0, cSession.TaxRate)), 0, 0))
                                        End If
                                        ' This branch alone marks the line with
                                        ' bAppliedReverseVATRule, and it takes TaxGroupID from the
                                        ' session rather than from the customer. The original
                                        ' product rate is kept in ProductTAXRate.
                                        newrw("TaxGroupID") = cSession.TaxGroupID
                                        newrw("ProductTAXRate") = drSalesDetail(0)("TaxRate")
                                        newrw("bAppliedReverseVATRule") = True
                                    ElseIf bnoTax = False Then
                                        newrw("TaxRate") = DNTaxRate
                                        If TaxRuleID = TaxRules.Inclusive Then
                                            newrw("TotalTax") = Convert.ToSingle(dCostPric) * (DNTaxRate / 100)
                                            dblProductTax = dCostPric * IIf(IsDBNull(DNTaxRate), 0, (DNTaxRate / 100))
                                        ElseIf TaxRuleID = TaxRules.Exclusive Then
                                            newrw("TotalTax") = mCommon.GetUnitVAT(dCostPric, CDec(IIf(IsDBNull(DNTaxRate), 0, DNTaxRate)), 0, 0)
                                            dblProductTax = Convert.ToSingle(mCommon.GetUnitVAT(dCostPric, CDec(IIf(IsDBNull(DNTaxRate), 0, DNTaxRate)), 0, 0))
                                        End If
                                        newrw("TaxGroupID") = dt.Rows(0)("TaxGroupID")
                                        newrw("ProductTAXRate") = drSalesDetail(0)("TaxRate")
                                    End If
                                End If
                            End If
                            newrw("SaleOrderDetailID") = drSalesDetail(0)("SaleOrderDetailID")
                            newrw("ProductID") = drSalesDetail(0)("ProductID")
                            newrw("ProductCode") = drSalesDetail(0)("ProductCode")
                            newrw("ProductDescription") = drSalesDetail(0)("ProductName")
                            newrw("Quantity") = rwDespatchDetail("QtyDespatched")
                            Dim dcDiscount As Decimal
                            Dim dcTax As Decimal
                            Dim dcRestockingFee As Decimal

                            ' Discount, tax and restocking fee are per-unit values, each
                            ' defaulting to 0 when null. They are multiplied by the despatched
                            ' quantity in the totals below.
                            dcDiscount = CDec(IIf(IsDBNull(drSalesDetail(0)("DiscountAmount")), 0, drSalesDetail(0)("DiscountAmount")))
                            dcTax = CDec(IIf(IsDBNull(dblProductTax), 0, dblProductTax))
                            dcRestockingFee = CDec(IIf(IsDBNull(drSalesDetail(0)("RestockingFee")), 0, drSalesDetail(0)("RestockingFee")))
                            newrw("Price") = dCostPric
                            newrw("Discount") = dcDiscount
                            newrw("Tax") = dcTax
                            newrw("RestockingFee") = dcRestockingFee


                            ' The two tax rules round at different points. Inclusive multiplies
                            ' each part by the quantity and then rounds; Exclusive rounds the unit
                            ' parts and then multiplies. With price 9.995, tax 1.999 and quantity
                            ' 3, Inclusive gives 29.99 + 6.00 = 35.99, while Exclusive gives
                            ' (10.00 + 2.00) × 3 = 36.00.
                            If TaxRuleID = TaxRules.Inclusive Then
                                newrw("Total") = Math.Round(dCostPric * CDec(rwDespatchDetail("QtyDespatched")), 2, MidpointRounding.AwayFromZero) - _
                                                        Math.Round(dcDiscount * CDec(rwDespatchDetail("QtyDespatched")), 2, MidpointRounding.AwayFromZero) + _
                                                        Math.Round(dcTax * CDec(rwDespatchDetail("QtyDespatched")), 2, MidpointRounding.AwayFromZero) - _
                                                        Math.Round(dcRestockingFee * CDec(rwDespatchDetail("QtyDespatched")), 2, MidpointRounding.AwayFromZero)
                            ElseIf TaxRuleID = TaxRules.Exclusive Then
                                newrw("Total") = (Math.Round(dCostPric, 2, MidpointRounding.AwayFromZero) - Math.Round(dcDiscount, 2, MidpointRounding.AwayFromZero) + _
                                                        Math.Round(dcTax, 2, MidpointRounding.AwayFromZero) - Math.Round(dcRestockingFee, 2, MidpointRounding.AwayFromZero)) * CDec(rwDespatchDetail("QtyDespatched"))
                            End If
                            Dim ExchRate As Double
                            ' A null exchange rate counts as 1, so the foreign total then equals
                            ' the local total. Inclusive rounds each part after applying the rate;
                            ' Exclusive applies the rate to the already rounded local total and
                            ' does not round again.
                            ExchRate = CDbl(IIf(IsDBNull(drSalesDetail(0)("ExchangeRate")), 1, drSalesDetail(0)("ExchangeRate")))
                            newrw("ExchangeRate") = ExchRate
                            If TaxRuleID = TaxRules.Inclusive Then
                                newrw("TotalinForiegnCurrency") = (Math.Round((dCostPric * CDec(rwDespatchDetail("QtyDespatched"))) * ExchRate, 2, MidpointRounding.AwayFromZero) - _
                                                        Math.Round((dcDiscount * CDec(rwDespatchDetail("QtyDespatched"))) * ExchRate, 2, MidpointRounding.AwayFromZero) + _
                                                        Math.Round((dcTax * CDec(rwDespatchDetail("QtyDespatched"))) * ExchRate, 2, MidpointRounding.AwayFromZero) - _
                                                        Math.Round((dcRestockingFee * CDec(rwDespatchDetail("QtyDespatched"))) * ExchRate, 2, MidpointRounding.AwayFromZero))

                            ElseIf TaxRuleID = TaxRules.Exclusive Then
                                newrw("TotalinForiegnCurrency") = ((Math.Round(dCostPric, 2, MidpointRounding.AwayFromZero) - Math.Round(dcDiscount, 2, MidpointRounding.AwayFromZero) + _
                                                        Math.Round(dcTax, 2, MidpointRounding.AwayFromZero) - Math.Round(dcRestockingFee, 2, MidpointRounding.AwayFromZero)) * CDec(rwDespatchDetail("QtyDespatched"))) * ExchRate
                            End If
                            newrw("DespatchDetailID") = rwDespatchDetail("DespatchDetailID")

                            Dim avgCost As Decimal

                            ' Average cost starts at the sale line's CostPrice, with null read as
                            ' 0. It is replaced by the country average from the web service
                            ' whenever that call returns a row with a non-null AverageCost.
                            avgCost = CDec(IIf(IsDBNull(drSalesDetail(0)("CostPrice")), 0, drSalesDetail(0)("CostPrice")))
                            Dim decAvgCost As Decimal
                            decAvgCost = avgCost
                            Dim dsAveCost As DataSet = Nothing
                            dsAveCost = oWS.ProductCountryAverageCostList(CInt(rwDespatchDetail("ProductID")), cSession.CountryID, cSession.DealerCode)
                            If Not IsNothing(dsAveCost) Then
                                If dsAveCost.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsAveCost.Tables(0).Rows(0).Item("AverageCost")) Then
                                    decAvgCost = CDec(dsAveCost.Tables(0).Rows(0).Item("AverageCost"))
                                End If
                            End If
                            newrw("AverageCost") = decAvgCost

                            Dim decActualCost As Decimal = 0
                            dritemD = frmDespatchNSimple.FindSaleItemD(CInt(rwDespatchDetail("DespatchDetailID")), dtSaleOrderItem)
                            If dritemD.Length > 0 Then
                                For Each rws As DataRow In dritemD
                                    Dim dTaratData() As DataRow
                                    decActualCost = CDec(0)
                                    dTaratData = frmDespatchNSimple.FindTrackableItemDespatch(rws("TrackableItemID"), dtTrackableItemDespatch)
                                    If dTaratData.Length > 0 AndAlso Not IsDBNull(dTaratData(0)("CostPrice")) Then
                                        decActualCost = CDec(dTaratData(0)("CostPrice"))
                                    End If
                                Next
                            End If
                            If decActualCost.Equals(CDec(0)) Then
                                decActualCost = decAvgCost
                            End If
                            ' The row is added only after every column is set, so a failure
                            ' partway through the line leaves no half-filled detail row behind.
                            dtInvoiceDetail.Rows.Add(newrw)

                        Next rwDespatchDetail

                        ' For return orders, every sale order line with a negative quantity is
                        ' added whether or not it was despatched, copying its own price, discount,
                        ' tax and fee. No BELREVIO tax recalculation is done for these lines.
                        If iSaleOrderTypeID = SaleOrderType.Returns Then
                            Dim drReturnables() As DataRow = dtSaleOrderDetail.Select("Quantity < 0")
                            For Each dr2 As DataRow In drReturnables
                                Dim drProduct As DataRow = dtProduct.Rows.Find(dr2("ProductID"))
                                Dim drclass() As DataRow = frmDespatchNSimple.FindProductClass(CInt(drProduct("ProductClassID")), dtProductClass)
                                Dim dritemD() As DataRow
                                Dim newrw As DataRow = dtInvoiceDetail.NewRow()
                                newrw("SaleOrderDetailID") = dr2("SaleOrderDetailID")
                                newrw("ProductID") = dr2("ProductID")
                                newrw("ProductCode") = dr2("ProductCode")
                                newrw("ProductDescription") = dr2("ProductName")
                                ' The quantity stays negative, so this line's Total, and its share
                                ' of the header sums, reduce the invoice total.
                                newrw("Quantity") = dr2("Quantity")
                                ' ExchangeRate is copied as it is, null included. The foreign
                                ' total expressions below read a null rate as 1.
                                newrw("ExchangeRate") = dr2("ExchangeRate")
                                Dim dCostPric As Decimal
                                Dim decDiscount As Decimal
                                Dim decTax As Decimal
                                Dim decRestockingFee As Decimal

                                dCostPric = CDec(IIf(IsDBNull(dr2("SellingPrice")), 0, dr2("SellingPrice")))
                                decDiscount = CDec(IIf(IsDBNull(dr2("DiscountAmount")), 0, dr2("DiscountAmount")))
                                decTax = CDec(IIf(IsDBNull(dr2("TotalTax")), 0, dr2("TotalTax")))
                                decRestockingFee = CDec(IIf(IsDBNull(dr2("RestockingFee")), 0, dr2("RestockingFee")))

                                newrw("Price") = dCostPric
                                newrw("Discount") = decDiscount
                                newrw("Tax") = decTax
                                newrw("RestockingFee") = decRestockingFee
                                ' The same two rounding schemes as above apply. For example,
                                ' quantity −2 at 10.00 with tax 2.00 gives −20.00 + −4.00 = −24.00
                                ' under either rule.
                                If TaxRuleID = TaxRules.Inclusive Then
                                    newrw("Total") = Math.Round(dCostPric * CDec(dr2("Quantity")), 2, MidpointRounding.AwayFromZero) - _
                                                                            Math.Round(decDiscount * CDec(dr2("Quantity")), 2, MidpointRounding.AwayFromZero) + _
                                                                            Math.Round(decTax * CDec(dr2("Quantity")), 2, MidpointRounding.AwayFromZero) - _
                                                                            Math.Round(decRestockingFee * CDec(dr2("Quantity")), 2, MidpointRounding.AwayFromZero)

                                    newrw("TotalinForiegnCurrency") = Math.Round((dCostPric * CDec(dr2("Quantity"))) * _
                                                           (IIf(IsDBNull(dr2("ExchangeRate")), 1, dr2("ExchangeRate"))), 2, MidpointRounding.AwayFromZero) - _
                                           Math.Round((decDiscount * CDec(dr2("Quantity"))) * (IIf(IsDBNull(dr2("ExchangeRate")), 1, dr2("ExchangeRate"))), 2, MidpointRounding.AwayFromZero) + _
                                           Math.Round((decTax * CDec(dr2("Quantity"))) * (IIf(IsDBNull(dr2("ExchangeRate")), 1, dr2("ExchangeRate"))), 2, MidpointRounding.AwayFromZero) - _
                                           Math.Round((decRestockingFee * CDec(dr2("Quantity"))) * (IIf(IsDBNull(dr2("ExchangeRate")), 1, dr2("ExchangeRate"))), 2, MidpointRounding.AwayFromZero)

                                ElseIf TaxRuleID = TaxRules.Exclusive Then
                                    newrw("Total") = (Math.Round(dCostPric, 2, MidpointRounding.AwayFromZero) - _
                                                                            Math.Round(decDiscount, 2, MidpointRounding.AwayFromZero) + _
                                                                            Math.Round(decTax, 2, MidpointRounding.AwayFromZero) - _
                                                                            Math.Round(decRestockingFee, 2, MidpointRounding.AwayFromZero)) * CDec(dr2("Quantity"))

                                    ' Exclusive multiplies the rounded unit total by the rate and
                                    ' the quantity and leaves the product unrounded. Inclusive,
                                    ' above, rounds each part after applying the rate.
                                    newrw("TotalinForiegnCurrency") = (Math.Round(dCostPric, 2, MidpointRounding.AwayFromZero) - _
                                                                            Math.Round(decDiscount, 2, MidpointRounding.AwayFromZero) + _
                                                                            Math.Round(decTax, 2, MidpointRounding.AwayFromZero) - _
                                                                            Math.Round(decRestockingFee, 2, MidpointRounding.AwayFromZero)) * (IIf(IsDBNull(dr2("ExchangeRate")), 1, dr2("ExchangeRate"))) * CDec(dr2("Quantity"))
                                End If

                                Dim avgCost As Decimal

                                ' The cost lookup matches the despatched-line path: sale line
                                ' CostPrice first, then the service's country average when one is
                                ' returned.
                                avgCost = CDec(IIf(IsDBNull(dr2("CostPrice")), 0, dr2("CostPrice")))

                                Dim decAvgCost As Decimal
                                decAvgCost = avgCost
                                Dim dsAveCost As DataSet = Nothing
                                dsAveCost = oWS.ProductCountryAverageCostList(dr2("ProductID"), cSession.CountryID, cSession.DealerCode)
                                If Not IsNothing(dsAveCost) Then
                                    If dsAveCost.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsAveCost.Tables(0).Rows(0).Item("AverageCost")) Then
                                        decAvgCost = CDec(dsAveCost.Tables(0).Rows(0).Item("AverageCost"))
                                    End If
                                End If
                                newrw("AverageCost") = decAvgCost

                                Dim decActualCost As Decimal = 0
                                dritemD = dtSaleOrderItem.Select("SaleOrderDetailID = " & dr2("SaleOrderDetailID").ToString)
                                If dritemD.Length > 0 Then
                                    For Each rws As DataRow In dritemD
                                        If FindActualCostOfTrackableItem(CInt(rws("TrackableItemID"))) > 0 Then
                                            decActualCost = FindActualCostOfTrackableItem(CInt(rws("TrackableItemID")))
                                            Exit For
                                        End If
                                    Next
                                End If

                                If decActualCost.Equals(CDec(0)) Then
                                    decActualCost = decAvgCost
                                End If

                                ' The returned line joins dtInvoiceDetail in the Added state, so
                                ' the GetChanges call at the end carries it into the result.
                                dtInvoiceDetail.Rows.Add(newrw)

                            Next dr2
                        End If

                        ' Only channels that raise on the connected date treat an empty detail
                        ' table as a reason to return Nothing. Other channels carry on with a
                        ' header whose totals stay at zero.
                        If bRaiseInvoice Then
                            If dtInvoiceDetail.Rows.Count = 0 Then
                                Return Nothing
                            End If
                        End If

                        ' Header sums follow the same rounding order as the lines. Inclusive
                        ' rounds each line's unit amount times quantity; Exclusive rounds the unit
                        ' amount and then multiplies. InvoiceTotal adds the lines' rounded Total
                        ' values, so lines of 35.99 and 12.00 give 47.99.
                        For Each rwInvoiceDetail As DataRow In dtInvoiceDetail.Rows
                            If TaxRuleID = TaxRules.Inclusive Then
                                dr("InvoiceDiscount") = Math.Round(CDec(rwInvoiceDetail("Discount")) * CDec(rwInvoiceDetail("Quantity")), 2, MidpointRounding.AwayFromZero) + dr("InvoiceDiscount")
                                dr("InvoiceTax") = Math.Round(CDec(rwInvoiceDetail("Tax")) * CDec(rwInvoiceDetail("Quantity")), 2, MidpointRounding.AwayFromZero) + dr("InvoiceTax")
                                dr("InvoiceAmount") = Math.Round(CDec(rwInvoiceDetail("Price")) * CDec(rwInvoiceDetail("Quantity")), 2, MidpointRounding.AwayFromZero) + dr("InvoiceAmount")
                            ElseIf TaxRuleID = TaxRules.Exclusive Then
                                dr("InvoiceDiscount") = (Math.Round(CDec(rwInvoiceDetail("Discount")), 2, MidpointRounding.AwayFromZero) * CDec(rwInvoiceDetail("Quantity"))) + dr("InvoiceDiscount")
                                dr("InvoiceTax") = (Math.Round(CDec(rwInvoiceDetail("Tax")), 2, MidpointRounding.AwayFromZero) * CDec(rwInvoiceDetail("Quantity"))) + dr("InvoiceTax")
                                dr("InvoiceAmount") = (Math.Round(CDec(rwInvoiceDetail("Price")), 2, MidpointRounding.AwayFromZero) * CDec(rwInvoiceDetail("Quantity"))) + dr("InvoiceAmount")
                            End If

                            dr("InvoiceTotal") = (Math.Round(rwInvoiceDetail("Total"), 2, MidpointRounding.AwayFromZero)) + dr("InvoiceTotal")

                            Dim dbExRate As Double
                            ' Each line's own exchange rate is used, with null read as 1, so lines
                            ' at different rates each convert separately into the foreign sums.
                            dbExRate = CDbl(IIf(IsDBNull(rwInvoiceDetail("ExchangeRate")), 1, rwInvoiceDetail("ExchangeRate")))
                            dr("TotalinForiegnCurrency") = (Math.Round(rwInvoiceDetail("TotalinForiegnCurrency"), 2, MidpointRounding.AwayFromZero)) + dr("TotalinForiegnCurrency")

                            If TaxRuleID = TaxRules.Inclusive Then
                                dr("InvoiceTaxinForiegnCurrency") = (Math.Round((CDec(rwInvoiceDetail("Tax")) * CDec(rwInvoiceDetail("Quantity"))) * dbExRate, 2, MidpointRounding.AwayFromZero) + dr("InvoiceTaxinForiegnCurrency"))
                                dr("InvoiceAmountinForiegnCurrency") = (Math.Round((CDec(rwInvoiceDetail("Price")) * CDec(rwInvoiceDetail("Quantity"))) * dbExRate, 2, MidpointRounding.AwayFromZero) + dr("InvoiceAmountinForiegnCurrency"))
                                dr("InvoiceDiscountinForiegnCurrency") = (Math.Round((CDec(rwInvoiceDetail("Discount")) * CDec(rwInvoiceDetail("Quantity"))) * dbExRate, 2, MidpointRounding.AwayFromZero) + dr("InvoiceDiscountinForiegnCurrency"))
                            ElseIf TaxRuleID = TaxRules.Exclusive Then
                                dr("InvoiceTaxinForiegnCurrency") = (((Math.Round(CDec(rwInvoiceDetail("Tax")), 2, MidpointRounding.AwayFromZero) * CDec(rwInvoiceDetail("Quantity"))) * dbExRate) + dr("InvoiceTaxinForiegnCurrency"))
                                dr("InvoiceAmountinForiegnCurrency") = (((Math.Round(CDec(rwInvoiceDetail("Price")), 2, MidpointRounding.AwayFromZero) * CDec(rwInvoiceDetail("Quantity"))) * dbExRate) + dr("InvoiceAmountinForiegnCurrency"))
                                dr("InvoiceDiscountinForiegnCurrency") = (((Math.Round(CDec(rwInvoiceDetail("Discount")), 2, MidpointRounding.AwayFromZero) * CDec(rwInvoiceDetail("Quantity"))) * dbExRate) + dr("InvoiceDiscountinForiegnCurrency"))
                            End If
                            ' The foreign restocking fee on the header is reset to 0 on every
                            ' pass, whatever the lines carry.
                            dr("InvoiceRestockingFeeinForiegnCurrency") = 0
                        Next
                        ' The type comes from the sign of the total. A Sale is Credit only when
                        ' the total is below zero. Returns and ChargeOrder are Credit when the
                        ' total is zero or below, so a Sale totalling zero is a Charge but a zero
                        ' Return is a Credit.
                        If iSaleOrderTypeID = SaleOrderType.Sale Then
                            dr("InvoiceTypeID") = IIf(dr("InvoiceTotal") < 0, InvoiceTypes.Credit, InvoiceTypes.Charge)
                        End If
                        If iSaleOrderTypeID = SaleOrderType.Returns Then
                            dr("InvoiceTypeID") = IIf(dr("InvoiceTotal") <= 0, InvoiceTypes.Credit, InvoiceTypes.Charge)
                        End If
                        If iSaleOrderTypeID = SaleOrderType.ChargeOrder Then
                            dr("InvoiceTypeID") = IIf(dr("InvoiceTotal") <= 0, InvoiceTypes.Credit, InvoiceTypes.Charge)
                        End If
                        ' Credit invoices take the next reference from the Invoice sequence and
                        ' all others from the SalesOrder sequence. The site is the sale's site
                        ' when a fulfillment site ID above zero is set, and otherwise the
                        ' logged-in site.
                        If dr("InvoiceTypeID") = InvoiceTypes.Credit Then
                            If iFulfillmentSiteID > 0 Then
                                dr("SiteID") = iSaleSiteID
                                dr("InvoiceReference") = oWS.GetNextReference(iSaleSiteID, Calritro.View.Common.cSession.LogedInWorkstationID, DataObjects.Invoice, cSession.DealerCode)
                            Else
                                dr("SiteID") = Calritro.View.Common.cSession.LogedInSiteID
                                dr("InvoiceReference") = oWS.GetNextReference(Calritro.View.Common.cSession.LogedInSiteID, Calritro.View.Common.cSession.LogedInWorkstationID, DataObjects.Invoice, cSession.DealerCode)
                            End If
                        Else
                            If iFulfillmentSiteID > 0 Then
                                dr("SiteID") = iSaleSiteID
                                dr("InvoiceReference") = oWS.GetNextReference(iSaleSiteID, Calritro.View.Common.cSession.LogedInWorkstationID, DataObjects.SalesOrder, cSession.DealerCode)
                            Else
                                dr("SiteID") = Calritro.View.Common.cSession.LogedInSiteID
                                dr("InvoiceReference") = oWS.GetNextReference(Calritro.View.Common.cSession.LogedInSiteID, Calritro.View.Common.cSession.LogedInWorkstationID, DataObjects.SalesOrder, cSession.DealerCode)
                            End If
                        End If

                        Dim dsInvoice As New DataSet
                        ' GetChanges returns copies of the added header row, and Merge brings in
                        ' that table's schema with it.
                        dsInvoice.Merge(dtInvoice.GetChanges())

                        ' GetChanges returns Nothing when no detail rows were added. In that case
                        ' an empty clone is merged so the returned DataSet still has a detail
                        ' table with the right columns.
                        If Not dtInvoiceDetail.GetChanges() Is Nothing Then
                            dsInvoice.Merge(dtInvoiceDetail.GetChanges())
                        Else
                            dsInvoice.Merge(dtInvoiceDetail.Clone())
                        End If
                        Return dsInvoice
                    End If
                End If
            End If

#End Region
            ' This is reached when any of the three gates at the top of the region fails.
            Return Nothing
        Catch ex As Exception
            ' Any exception in the build is shown in a critical message box, and the caller gets
            ' Nothing instead of an invoice. Rows already added to dtInvoice or dtInvoiceDetail
            ' stay there until the next call clears them.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return Nothing
        End Try

    End Function

End Class
