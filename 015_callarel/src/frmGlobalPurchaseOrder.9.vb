' Groups sale-order lines for one product into a purchase-order grid and keeps the totals in step
' with it. AddRowsToDisplaySO fills dtDispalyProductDetails with one summary header row followed
' by one detail row per sale-order line. It also records each sale order in dtSelectedSaleOrders.
' SetGridImage and BoldHeaderRowsFont then style the bound dgvDetails rows using the bHeader flag.
' CalulateHeaderTotals and CalculateAndDisplayTotals read the same table back to produce
' per-product and overall money figures.
Option Strict Off

Imports System.Windows.Forms
Imports System.Drawing
Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

#Region "Variables"

    ''' <summary>
    ''' Created once per form instance and shared by every header row, so styling rows does not
    ''' create a new Font object each time.
    ''' </summary>
    Private ReadOnly fntHeaderRowBold As New System.Drawing.Font("Tahoma", 8, FontStyle.Bold)

#End Region

#Region "Functions"

    ''' <summary>
    ''' Function adds selected rows to master grid
    ''' </summary>
    ''' <param name="dr">Detail rows</param>
    Public Sub AddRowsToDisplaySO(ByVal dr() As DataRow)
        ' An empty array adds nothing at all, not even a header row; otherwise dr is treated as
        ' lines for one product, and its first element supplies the product-level fields.
        If dr.Length > 0 Then
            Dim drVar As DataRow
            Dim dr0 As DataRow
            Dim drHeader As DataRow
            Dim drDetail As DataRow
            Dim SupplierID As Object
            Dim drLocations() As DataRow
            Dim drAddress() As DataRow
            Dim drDeliveryAddress() As DataRow
            Dim SuggestedOrderQty As Integer
            Dim QtyInStock As Integer
            Dim QtyOnOrder As Integer
            Dim QtyInTransit As Integer
            Dim QtyONBackorder As Integer
            Dim QtyAllocated As Integer
            Dim nTotalPurchaseAmt As Decimal

            SuggestedOrderQty = 0
            nTotalPurchaseAmt = 0
            QtyInStock = 0
            QtyOnOrder = 0
            QtyInTransit = 0
            QtyONBackorder = 0
            QtyAllocated = 0
            ' Sums each quantity column across all lines for the header row. A DBNull value counts
            ' as 0: IIf yields the string "0", which CInt then converts.
            For Each dr0 In dr
                SuggestedOrderQty = SuggestedOrderQty + CInt(IIf(IsDBNull(dr0("SuggestedOrderQty")), "0", dr0("SuggestedOrderQty")))
                nTotalPurchaseAmt = nTotalPurchaseAmt + CDec(IIf(IsDBNull(dr0("Total")), "0", dr0("Total")))
                QtyInStock = QtyInStock + CInt(IIf(IsDBNull(dr0("QtyInStock")), "0", dr0("QtyInStock")))
                QtyOnOrder = QtyOnOrder + CInt(IIf(IsDBNull(dr0("QtyOnOrder")), "0", dr0("QtyOnOrder")))
                QtyInTransit = QtyInTransit + CInt(IIf(IsDBNull(dr0("QtyInTransit")), "0", dr0("QtyInTransit")))
                QtyONBackorder = QtyONBackorder + CInt(IIf(IsDBNull(dr0("QtyONBackorder")), "0", dr0("QtyONBackorder")))
                QtyAllocated = QtyAllocated + CInt(IIf(IsDBNull(dr0("QtyAllocated")), "0", dr0("QtyAllocated")))
            Next

            ' The header row takes ProductID, code, name, supplier, tax and delivery method from
            ' dr(0). SaleOrderID, SiteID and SaleOrderDetailID are set to 0, and DeliveryAddress
            ' is left empty.
            drHeader = dtDispalyProductDetails.NewRow()
            drHeader("ProductID") = dr(0)("ProductID")
            drHeader("SaleOrderID") = 0
            drHeader("ProductCode") = dr(0)("ProductCode")
            drHeader("Name") = dr(0)("Name")
            If drHeader.Table.Columns.Contains("SupplierProductCode") AndAlso dr(0).Table.Columns.Contains("SupplierProductCode") Then
                drHeader("SupplierProductCode") = dr(0)("SupplierProductCode")
            End If
            drHeader("SuggestedOrderQty") = SuggestedOrderQty
            drHeader("SupplierCost") = CDec(IIf(IsDBNull(dr(0)("SupplierCost")), 0, dr(0)("SupplierCost")))
            ' The header's PurchaseQty starts at the summed suggested quantity. Its Total prices
            ' that quantity at the first line's SupplierCost. For example, lines with quantities 3
            ' and 5 and a cost of 2.50 give PurchaseQty 8 and Total 20.00.
            drHeader("PurchaseQty") = SuggestedOrderQty
            drHeader("Total") = SuggestedOrderQty * CDec(IIf(IsDBNull(dr(0)("SupplierCost")), 0, dr(0)("SupplierCost")))
            drHeader("SupplierName") = dr(0)("SupplierName")
            ' A non-null CheapestSupplier value is shown prefixed with the session currency symbol
            ' and a space; DBNull becomes an empty string.
            drHeader("CheapestSupplier") = IIf(IsDBNull(dr(0)("CheapestSupplier")), "", cSession.CurrencySymbol + " " + dr(0)("CheapestSupplier"))
            drHeader("QtyInStock") = QtyInStock
            drHeader("QtyOnOrder") = QtyOnOrder
            drHeader("QtyInTransit") = QtyInTransit
            drHeader("QtyONBackorder") = QtyONBackorder
            drHeader("QtyAllocated") = QtyAllocated

            drHeader("Note") = dr(0)("Note")
            ' bHeader marks the row as the product summary, which SetGridImage, BoldHeaderRowsFont
            ' and both total routines select on. Headers start visible; detail rows below start
            ' with bVisible False.
            drHeader("bHeader") = True
            drHeader("bVisible") = True

            drHeader("SupplierID") = dr(0)("SupplierID")
            ' A DBNull supplier is passed as 0, and the result of ExcludeVATSettings is stored in
            ' bVATNotApplicable. CalculateAndDisplayTotals later reads that flag to decide whether
            ' a header's tax counts.
            SupplierID = IIf(System.DBNull.Value.Equals(dr(0)("SupplierID")), 0, dr(0)("SupplierID"))
            drHeader("bVATNotApplicable") = ExcludeVATSettings(SupplierID)
            drHeader("TaxGroupID") = dr(0)("TaxGroupID")
            drHeader("TaxRate") = dr(0)("TaxRate")
            drHeader("TaxCode") = dr(0)("TaxCode")
            drHeader("bActionPricePermanent") = 0
            drHeader("SiteID") = 0
            drHeader("SaleOrderDetailID") = 0
            drHeader("DeliveryAddress") = ""
            drHeader("DeliveryMethod") = IIf(IsDBNull(dr(0)("DeliveryMethod")) = True, 0, dr(0)("DeliveryMethod"))
            dtDispalyProductDetails.Rows.Add(drHeader)

            ' Each source line becomes a detail row. The sale-order reference is put in the Name
            ' column, and ProductCode is left blank.
            For Each drVar In dr
                drDetail = dtDispalyProductDetails.NewRow()
                drDetail("ProductID") = drVar("ProductID")
                drDetail("SaleOrderID") = drVar("SaleOrderID")
                drDetail("ProductCode") = ""
                drDetail("Name") = drVar("SaleOrderRef")

                drDetail("SuggestedOrderQty") = drVar("SuggestedOrderQty")
                drDetail("SupplierCost") = System.DBNull.Value
                drDetail("PurchaseQty") = drVar("SuggestedOrderQty")
                ' A detail Total is that line's own suggested quantity times its own SupplierCost,
                ' with DBNull treated as 0. The detail's SupplierCost column itself is stored as
                ' DBNull.
                drDetail("Total") = CDec(IIf(IsDBNull(drVar("SuggestedOrderQty")), 0, drVar("SuggestedOrderQty"))) * CDec(IIf(IsDBNull(drVar("SupplierCost")), 0, drVar("SupplierCost")))
                drDetail("SupplierName") = drVar("SupplierName")
                drDetail("CheapestSupplier") = drVar("CheapestSupplier")
                drDetail("QtyInStock") = drVar("QtyInStock")
                drDetail("QtyOnOrder") = drVar("QtyOnOrder")
                drDetail("QtyInTransit") = drVar("QtyInTransit")
                drDetail("QtyONBackorder") = drVar("QtyONBackorder")
                drDetail("QtyAllocated") = drVar("QtyAllocated")
                drDetail("Note") = drVar("Note")
                drDetail("bHeader") = False
                drDetail("bVisible") = False

                drDetail("SupplierID") = drVar("SupplierID")
                SupplierID = IIf(System.DBNull.Value.Equals(drVar("SupplierID")), 0, drVar("SupplierID"))
                drDetail("bVATNotApplicable") = ExcludeVATSettings(SupplierID)
                drDetail("TaxGroupID") = drVar("TaxGroupID")
                drDetail("TaxRate") = drVar("TaxRate")
                drDetail("TaxCode") = drVar("TaxCode")
                drDetail("bActionPricePermanent") = 0
                drDetail("SiteID") = drVar("SiteID")
                drDetail("SaleOrderDetailID") = drVar("SaleOrderDetailID")

                'Checking Whether Purchase Order generation is by Site(Purchased)
                If rbPurchasedSites.Checked = True Then

                    ' Purchased-sites mode uses the line's own site. The delivery address is built
                    ' as "FullAddress, PostCode" from the site's address, and a DBNull postcode
                    ' leaves a trailing ", ".
                    drLocations = dsLookups.Tables("tblSite").[Select]("SiteID=" & drVar("SiteID"))
                    If drLocations IsNot Nothing AndAlso drLocations.Length <> 0 AndAlso Not IsDBNull(drLocations(0)("SiteID")) Then
                        drAddress = dsLookups.Tables("tblAddress").[Select]("AddressID=" & drLocations(0)("AddressID"))
                        If Not (drAddress Is Nothing) AndAlso Not (drAddress.Length = 0) AndAlso Not (IsDBNull(drAddress(0)("AddressID"))) Then
                            drDetail("DeliveryAddress") = drAddress(0)("FullAddress").ToString + ", " + IIf(IsDBNull(drAddress(0)("PostCode")), "", drAddress(0)("PostCode").ToString)
                        End If
                    End If

                    'Checking Whether Purchase Order generation is by Site(Specified)
                ElseIf rbSpecifiedSite.Checked = True Then
                    ' Specified-site mode only proceeds when the combo holds a numeric value. The
                    ' chosen site and its address are looked up only to confirm they exist; the
                    ' text typed in txtAddressDelivery is what gets stored.
                    If IsNumeric(cboSpecifiedSite.SelectedValue) Then
                        drLocations = dsLookups.Tables("tblSite").[Select]("SiteID=" & cboSpecifiedSite.SelectedValue)
                        If Not (drLocations Is Nothing) AndAlso Not drLocations.Length = 0 AndAlso Not (IsDBNull(drLocations(0)("SiteID"))) Then
                            drAddress = dsLookups.Tables("tblAddress").[Select]("AddressID=" & drLocations(0)("AddressID"))
                            If Not (drAddress Is Nothing) AndAlso Not (drAddress.Length = 0) AndAlso Not (IsDBNull(drAddress(0)("AddressID"))) Then
                                drDetail("DeliveryAddress") = txtAddressDelivery.Text.Trim
                            End If
                        End If
                    End If

                    'Checking Whether Purchase Order generation is by Customer address
                ElseIf rbDelivCustomerAddress.Checked Then
                    ' Customer-address mode copies DeliveryAddress from the matching row in
                    ' dtSelectedSaleOrders. A missing table, an empty table, no match or DBNull
                    ' all yield an empty string. This lookup runs before the current line's sale
                    ' order is added below.
                    If Not dtSelectedSaleOrders Is Nothing Then
                        If dtSelectedSaleOrders.Rows.Count > 0 Then
                            drDeliveryAddress = dtSelectedSaleOrders.Select("SaleOrderID = " & drVar("SaleOrderID"))
                            If dtSelectedSaleOrders.Select("SaleOrderID = " & drVar("SaleOrderID")).Length > 0 Then
                                drDetail("DeliveryAddress") = IIf(IsDBNull(dtSelectedSaleOrders.Select("SaleOrderID = " & drVar("SaleOrderID"))(0)("DeliveryAddress")), "", dtSelectedSaleOrders.Select("SaleOrderID = " & drVar("SaleOrderID"))(0)("DeliveryAddress"))
                            Else
                                drDetail("DeliveryAddress") = ""
                            End If
                        Else
                            drDetail("DeliveryAddress") = ""
                        End If
                    Else
                        drDetail("DeliveryAddress") = ""
                    End If
                End If
                ' A DBNull delivery method is stored as 0, matching the header row's handling.
                drDetail("DeliveryMethod") = IIf(IsDBNull(drVar("DeliveryMethod")) = True, 0, drVar("DeliveryMethod"))
                dtDispalyProductDetails.Rows.Add(drDetail)
                ' Makes sure each SaleOrderID appears in dtSelectedSaleOrders with bSelect set to
                ' True. An existing row for that ID is left as it is, so repeated lines from one
                ' order add a single entry.
                If dtSelectedSaleOrders IsNot Nothing Then
                    If dtSelectedSaleOrders.Rows.Count > 0 Then
                        Dim drSaleOrder As DataRow()
                        drSaleOrder = dtSelectedSaleOrders.[Select]("SaleOrderID =" & drVar("SaleOrderID"))
                        If drSaleOrder.Length = 0 Then
                            Dim drNewSalOrder As DataRow
                            drNewSalOrder = dtSelectedSaleOrders.NewRow
                            drNewSalOrder("SaleOrderID") = drVar("SaleOrderID")
                            drNewSalOrder("SaleOrderRef") = drVar("SaleOrderRef")
                            drNewSalOrder("bSelect") = True
                            dtSelectedSaleOrders.Rows.Add(drNewSalOrder)

                        End If
                    Else
                        Dim drNewSalOrder As DataRow
                        drNewSalOrder = dtSelectedSaleOrders.NewRow
                        drNewSalOrder("SaleOrderID") = drVar("SaleOrderID")
                        drNewSalOrder("SaleOrderRef") = drVar("SaleOrderRef")
                        drNewSalOrder("bSelect") = True
                        dtSelectedSaleOrders.Rows.Add(drNewSalOrder)
                    End If
                Else
                    ' When no table exists yet, it is loaded from oWS.SaleOrderDataList with -1
                    ' and the session dealer code. A Boolean bSelect column is added if the
                    ' returned table lacks one, and then the sale order row is appended.
                    dtSelectedSaleOrders = oWS.SaleOrderDataList(-1, cSession.DealerCode).Tables(0)
                    Dim drNewRow As DataRow
                    drNewRow = dtSelectedSaleOrders.NewRow
                    drNewRow("SaleOrderID") = drVar("SaleOrderID")
                    drNewRow("SaleOrderRef") = drVar("SaleOrderRef")
                    If Not dtSelectedSaleOrders.Columns.Contains("bSelect") Then
                        Dim col As DataColumn
                        col = New DataColumn("bSelect", Type.GetType("System.Boolean"))
                        dtSelectedSaleOrders.Columns.Add(col)
                        drNewRow("bSelect") = True
                    Else
                        drNewRow("bSelect") = True
                    End If

                    dtSelectedSaleOrders.Rows.Add(drNewRow)
                End If


            Next drVar
        End If
    End Sub

    ''' <summary>
    ''' Header rows get the PLUS image and a "PLUS" tag, and detail rows get BLANK. The supplier
    ''' button is disabled and the exclude-VAT checkbox made read-only only on detail rows. Header
    ''' rows are never changed by this method, so they keep whatever state the grid already gave
    ''' them.
    ''' </summary>
    Private Sub SetGridImage()
        For Each dgrItem As DataGridViewRow In dgvDetails.Rows
            Dim cellCollapse As DataGridViewImageCell = dgrItem.Cells("Collaps")
            If CBool(dgrItem.Cells("bHeader").Value) Then
                cellCollapse.Value = PLUS
                cellCollapse.Tag = "PLUS"
            Else
                cellCollapse.Value = BLANK
                cellCollapse.Tag = "BLANK"
            End If

            Dim cbSupplier As DataGridViewDisableButtonCell = dgrItem.Cells("btnSupplier")
            If Not CBool(dgrItem.Cells("bHeader").Value) Then
                cbSupplier.Enabled = False
            End If

            Dim cbSupplierVAT As DataGridViewCheckBoxCell = dgrItem.Cells("chkExcludeVAT")
            If Not CBool(dgrItem.Cells("bHeader").Value) Then
                cbSupplierVAT.ReadOnly = True
            End If
        Next dgrItem

    End Sub

    ''' <summary>
    ''' Relies on the grid having a bHeader column, so it must run after the grid is bound to
    ''' dtDispalyProductDetails.
    ''' </summary>
    Private Sub BoldHeaderRowsFont()
        If Not dgvDetails Is Nothing AndAlso dgvDetails.Rows.Count > 0 Then
            Dim row As System.Windows.Forms.DataGridViewRow
            For Each row In dgvDetails.Rows
                If CBool(row.Cells("bHeader").Value) Then
                    ' One shared bold Tahoma 8 font is used for every header row.
                    row.DefaultCellStyle.Font = fntHeaderRowBold
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only header rows are summed, so detail-row Totals are not counted twice. Tax is Total / 100
    ''' * TaxRate, counted only for headers whose bVATNotApplicable is 0. For example, a Total of
    ''' 250.00 at TaxRate 20 adds 50.00 tax, giving a grand total of 300.00.
    ''' </summary>
    Private Sub CalculateAndDisplayTotals()
        Dim nGrandTotal, TotalTax As Decimal
        Dim drNonVatHeader, drDisVatHeader As DataRow()

        nGrandTotal = 0
        TotalTax = 0
        If Not dtDispalyProductDetails Is Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0 Then
            drNonVatHeader = dtDispalyProductDetails.[Select]("bHeader=1")
            If Not drNonVatHeader Is Nothing AndAlso drNonVatHeader.Length > 0 Then
                For Each dr As DataRow In drNonVatHeader
                    nGrandTotal = nGrandTotal + CDec(dr("Total"))
                Next
            End If
            drDisVatHeader = dtDispalyProductDetails.[Select]("bHeader=1 AND bVATNotApplicable=0")
            If Not drDisVatHeader Is Nothing AndAlso drDisVatHeader.Length > 0 Then
                For Each dr As DataRow In drDisVatHeader
                    TotalTax = TotalTax + ((CDec(dr("Total")) / 100) * (CDec(dr("TaxRate"))))
                Next
            End If
        End If

        ' Each figure is rounded to 2 places away from zero (12.345 becomes 12.35). It is then
        ' formatted as the currency symbol followed by at least one integer digit, two decimals
        ' and no thousands separator. With no rows, all three labels show zero.
        lblTotalAmount.Text = Format(Decimal.Round(nGrandTotal, 2, MidpointRounding.AwayFromZero), Calritro.View.Common.cSession.CurrencySymbol & "###0.00")
        lblTotalTax.Text = Format(Decimal.Round(TotalTax, 2, MidpointRounding.AwayFromZero), Calritro.View.Common.cSession.CurrencySymbol & "###0.00")
        lblTotalGrand.Text = Format(Decimal.Round(nGrandTotal + TotalTax, 2, MidpointRounding.AwayFromZero), Calritro.View.Common.cSession.CurrencySymbol & "###0.00")
    End Sub

    ''' <summary>
    ''' For each header row, finds the detail rows with the same ProductID and passes them with the
    ''' header to CalculateTotalsForDataRow. A header with no detail rows is left unchanged. This
    ''' should run before CalculateAndDisplayTotals, which reads the header Totals.
    ''' </summary>
    Private Sub CalulateHeaderTotals()
        Dim dr2 As DataRow()
        Dim dr As DataRow
        Dim drHeader() As DataRow
        Dim i As Integer

        If Not dtDispalyProductDetails Is Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0 Then
            drHeader = dtDispalyProductDetails.[Select]("bHeader = 1")
            For i = 0 To drHeader.Length - 1
                dr = drHeader(i)
                dr2 = dtDispalyProductDetails.[Select]("bHeader = 0 And ProductID =" & dr("ProductID"))
                If dr2.Length > 0 Then
                    CalculateTotalsForDataRow(dr2, dr)
                End If
            Next
        End If
    End Sub

#End Region

End Class
