' Keeps the purchase order detail table (dtDispalyProductDetails) in step with the user's choice
' of sites, sale orders and products. ApplySiteIDChanges and ApplySaleOrderIDChanges delete detail
' rows for deselected sites or sale orders and build comma-separated ID lists for newly selected
' ones. They fetch those details from the web service into dsProductDetails, copy each fetched row
' into the display table, and then refresh grid images, fonts, colours and totals. When the
' display table is empty, they hand over to AddDetailsWithProduct or AddDetailsWithProductForSO
' for a full load. AddDetailsWithProduct handles product selection changes in the same way and
' rebinds the grid through a sorted DataView.
Imports Calritro.View.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

#Region " Declarations "
#End Region

#Region " Functions "

    ''' <summary>
    ''' Adds detail rows for newly active sites and removes rows for deactivated ones, then redraws
    ''' the grid. If the display table has no rows yet, it defers to AddDetailsWithProduct instead.
    ''' It exits before any redraw when the channel lookup is empty.
    ''' </summary>
    Private Sub ApplySiteIDChanges()

        Dim drSite As DataRow
        Dim drChannel As DataRow
        Dim drprod As DataRow
        Dim drSites() As DataRow
        Dim drProduct As DataRow
        ' Each ID list is built with a comma after every item, for example sites 3 and 7 give
        ' "3,7,". The last comma is cut off before the service call, giving "3,7".
        Dim sSiteIDs As String = ""
        Dim sProductIDs As String = ""
        Dim sChannelID As String = ""

        Dim bRecordsExist As Integer
        sProductIDs = ""
        sChannelID = ""

        If (Not dtSelectedSites Is Nothing) AndAlso (dtSelectedSites.Rows.Count > 0) Then
            bRecordsExist = 1
        Else

            bRecordsExist = 0
        End If
        If bRecordsExist = 1 Then

            For Each drSite In dtSelectedSites.Select("bActive=1")
                sSiteIDs = sSiteIDs & drSite("SiteID").ToString() & ","
            Next

        End If

        Dim bRecordsExistLook As Integer

        ' The channel list is every row of the tblChannel lookup, not a user choice. Without at
        ' least one channel the method returns at once, and none of the grid refresh calls at the
        ' end run.
        If (Not dsLookups Is Nothing) AndAlso (dsLookups.Tables("tblChannel") Is Nothing = False) AndAlso (dsLookups.Tables("tblChannel").Rows.Count > 0) Then
            bRecordsExistLook = 1
        Else
            bRecordsExistLook = 0
        End If
        If bRecordsExistLook = 1 Then

            For Each drChannel In dsLookups.Tables("tblChannel").Select
                sChannelID = sChannelID & drChannel("ChannelID").ToString() & ","
            Next

        Else
            Exit Sub
        End If

        ' dtSelectedProducts is read here without a Nothing check, so it must already be set
        ' whenever this method is reached.
        For Each drprod In dtSelectedProducts.Select("bActive=1")
            sProductIDs = sProductIDs & drprod("ProductID").ToString() & ","
        Next

        Dim bProductExist As Integer
        If (Not dtDispalyProductDetails Is Nothing) AndAlso (dtDispalyProductDetails.Rows.Count > 0) Then
            bProductExist = 1
        Else
            bProductExist = 0
        End If

        ' Incremental path. Only sites that have no rows in the display table yet are fetched, so
        ' existing rows and any edits to them are kept.
        If bProductExist = 1 Then
            ' The list built above is discarded here and rebuilt from only the active sites that
            ' are not yet shown.
            sSiteIDs = ""
            For Each drSite In dtSelectedSites.Select("bActive=1")
                ' The numeric SiteID is put straight into the filter text, for example "SiteID
                ' =7".
                drSites = dtDispalyProductDetails.Select("SiteID =" & drSite("SiteID"))
                If drSites.Length = 0 Then
                    sSiteIDs = sSiteIDs & drSite("SiteID").ToString() & ","

                End If
            Next



            ' Rows belonging to deactivated sites are deleted. AcceptChanges then removes them for
            ' good, so the later Select calls and Rows.Count no longer see them.
            For Each drSite In dtSelectedSites.Select("bActive=0")
                drSites = dtDispalyProductDetails.Select("SiteID =" & drSite("SiteID"))
                If drSites.Length > 0 Then
                    For Each drProduct In drSites
                        drProduct.Delete()
                    Next
                    dtDispalyProductDetails.AcceptChanges()
                End If
            Next

            Dim sNewSiteIDs As String = ""
            Dim sNewProductIDs As String = ""
            Dim sNewChannelIDs As String = ""
            ' A fetch needs at least one new site, one channel and one active product. If there
            ' are no new sites, only the deletions above take effect before the redraw.
            If (sSiteIDs.Length > 0) AndAlso (sChannelID.Length > 0) AndAlso (sProductIDs.Length > 0) Then
                sNewSiteIDs = sSiteIDs.Substring(0, sSiteIDs.Length - 1)
                sNewProductIDs = sProductIDs.Substring(0, sProductIDs.Length - 1)
                sNewChannelIDs = sChannelID.Substring(0, sChannelID.Length - 1)

                Dim ds As DataSet = Common.oWS.GlobalPurchaseOrderDetailList(sNewProductIDs, sNewSiteIDs, sNewChannelIDs, "", dtpOrderDate.Value, False, cSession.DealerCode)

                If Not ds Is Nothing AndAlso Not ds.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                    If Not dsProductDetails Is Nothing AndAlso Not dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                        ' The detail table is emptied before the merge, so dsProductDetails holds
                        ' only this fetch. The loop below therefore adds only rows for the new
                        ' sites and does not duplicate existing ones.
                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Clear()

                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(ds.Tables("tblGlobalPurchaseOrderDetail"))
                    Else
                        ' The first time through, Clone copies just the schema of the returned
                        ' dataset, and Merge then fills in its detail rows.
                        dsProductDetails = ds.Clone
                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(ds.Tables("tblGlobalPurchaseOrderDetail"))
                    End If

                    Dim dr As DataRow
                    Dim drnew As DataRow

                    ' Every fetched row becomes a detail row, marked bHeader False and bVisible
                    ' False. It sits under its product's header row until that header is expanded.
                    For Each dr In dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows
                        drnew = dtDispalyProductDetails.NewRow
                        drnew("ProductID") = dr("ProductID")
                        drnew("SiteID") = dr("SiteID")
                        ' For site rows, the ProductCode and Name columns show the site's code and
                        ' name rather than the product's.
                        drnew("ProductCode") = dr("SiteCode")
                        drnew("Name") = dr("SiteName")
                        drnew("SuggestedOrderQty") = dr("SuggestedOrderQty")
                        ' The detail row's own SupplierCost is left null. Total uses the service's
                        ' SupplierCost, with a null quantity or cost counted as 0, so a quantity
                        ' of 4 at a cost of 2.50 gives 10.00.
                        drnew("SupplierCost") = DBNull.Value
                        drnew("PurchaseQty") = dr("SuggestedOrderQty")
                        drnew("Total") = CDec(IIf(IsDBNull(dr("SuggestedOrderQty")), 0, dr("SuggestedOrderQty"))) * CDec(IIf(IsDBNull(dr("SupplierCost")), 0, dr("SupplierCost")))
                        drnew("QtyInStock") = dr("QtyInStock")
                        drnew("QtyOnOrder") = dr("QtyOnOrder")
                        drnew("QtyInTransit") = dr("QtyInTransit")
                        drnew("QtyONBackorder") = dr("QtyONBackorder")
                        drnew("QtyAllocated") = dr("QtyAllocated")
                        drnew("Note") = dr("Note")
                        drnew("bHeader") = False
                        drnew("bVisible") = False
                        drnew("SupplierID") = dr("SupplierID")
                        drnew("TaxGroupID") = dr("TaxGroupID")
                        drnew("TaxRate") = dr("TaxRate")
                        drnew("TaxCode") = dr("TaxCode")

                        ' A null SupplierID is passed to ExcludeVATSettings as 0, and the result
                        ' sets the row's bVATNotApplicable flag.
                        Dim SupplierID As Object = IIf(DBNull.Value.Equals(dr("SupplierID")), 0, dr("SupplierID"))

                        Dim bNotApplicable As Boolean = ExcludeVATSettings(SupplierID)

                        drnew("bVATNotApplicable") = bNotApplicable

                        drnew("bActionPricePermanent") = 0
                        Dim drSupplierCost() As DataRow
                        ' Looks for the header row of the same product. If that header has a
                        ' supplier, the detail row takes that supplier, and its Total is
                        ' recalculated with the header's cost, for example 4 × 3.00 = 12.00.
                        drSupplierCost = dtDispalyProductDetails.Select("ProductID =" & dr("ProductID") & "And bHeader=1")

                        If drSupplierCost.Length > 0 AndAlso Not IsDBNull(drSupplierCost(0)("SupplierID")) Then
                            drnew("SupplierID") = CInt(drSupplierCost(0)("SupplierID"))
                            drnew("Total") = CDec(IIf(IsDBNull(dr("SuggestedOrderQty")), 0, dr("SuggestedOrderQty"))) * CDec(IIf(IsDBNull(drSupplierCost(0)("SupplierCost")), 0, drSupplierCost(0)("SupplierCost")))
                        End If

                        dtDispalyProductDetails.Rows.Add(drnew)
                    Next

                End If
            End If


            ' If no row with a positive SiteID is left, the header rows have nothing under them,
            ' so the whole table is cleared, headers included.
            If (Not dtDispalyProductDetails Is Nothing) AndAlso (dtDispalyProductDetails.Rows.Count > 0) Then
                Dim drSupplier() As DataRow
                drSupplier = dtDispalyProductDetails.Select("SiteID >" & 0)

                If drSupplier.Length = 0 Then
                    dtDispalyProductDetails.Rows.Clear()
                    dtDispalyProductDetails.AcceptChanges()

                End If

            End If
        Else
            ' The display table is empty, so the full load in AddDetailsWithProduct builds it from
            ' the active products, sites and channels.
            If (Not dtSelectedProducts Is Nothing) AndAlso (dtSelectedProducts.Rows.Count > 0) Then
                Call AddDetailsWithProduct()
            End If
        End If
        ' This redraw sequence runs on both paths. Header totals are worked out before the overall
        ' totals are shown, and detail rows are collapsed last.
        Call SetGridImage()

        Call BoldHeaderRowsFont()
        Call GridColor()
        Call CalulateHeaderTotals()
        Call CalculateAndDisplayTotals()
        Call HideAllDetailRows()
    End Sub
    ''' <summary>
    ''' Same reconciliation as ApplySiteIDChanges, but keyed on SaleOrderID. Selection is read from
    ''' bSelect rather than bActive, and no channel list is needed. Details come from
    ''' GlobalPurchaseOrderDetailListForSO.
    ''' </summary>
    Private Sub ApplySaleOrderIDChanges()

        Dim drSaleOrder As DataRow
        Dim drprod As DataRow
        Dim drSaleOrders() As DataRow
        Dim drProduct As DataRow
        Dim sSaleOrderIDs As String = ""
        Dim sProductIDs As String = ""

        Dim bRecordsExist As Integer
        sProductIDs = ""

        If (Not dtSelectedSaleOrders Is Nothing) AndAlso (dtSelectedSaleOrders.Rows.Count > 0) Then
            bRecordsExist = 1
        Else
            bRecordsExist = 0
        End If
        If bRecordsExist = 1 Then



            ' This first list takes every sale order row whatever its bSelect value. On the
            ' incremental path below it is rebuilt from only the selected orders.
            For Each drSaleOrder In dtSelectedSaleOrders.Rows
                sSaleOrderIDs = sSaleOrderIDs & drSaleOrder("SaleOrderID").ToString() & ","
            Next


        End If

        For Each drprod In dtSelectedProducts.Select("bActive=1")
            sProductIDs = sProductIDs & drprod("ProductID").ToString() & ","
        Next

        Dim bProductExist As Integer
        If (Not dtDispalyProductDetails Is Nothing) AndAlso (dtDispalyProductDetails.Rows.Count > 0) Then
            bProductExist = 1
        Else
            bProductExist = 0
        End If

        If bProductExist = 1 Then

            ' Only selected sale orders with no rows in the display table yet are fetched.
            sSaleOrderIDs = ""
            For Each drSaleOrder In dtSelectedSaleOrders.Select("bSelect=1")

                drSaleOrders = dtDispalyProductDetails.Select("SaleOrderID =" & drSaleOrder("SaleOrderID"))
                If drSaleOrders.Length = 0 Then
                    sSaleOrderIDs = sSaleOrderIDs & drSaleOrder("SaleOrderID").ToString() & ","

                End If
            Next

            ' Rows for deselected sale orders are deleted, and AcceptChanges removes them before
            ' the later lookups.
            For Each drSaleOrder In dtSelectedSaleOrders.Select("bSelect=0")
                drSaleOrders = dtDispalyProductDetails.Select("SaleOrderID =" & drSaleOrder("SaleOrderID"))
                If drSaleOrders.Length > 0 Then
                    For Each drProduct In drSaleOrders
                        drProduct.Delete()
                    Next
                    dtDispalyProductDetails.AcceptChanges()
                End If
            Next

            Dim sNewSaleOrderIDs As String = ""
            Dim sNewProductIDs As String = ""
            ' A fetch needs both a new sale order and an active product. Otherwise only the
            ' deletions take effect.
            If ((sSaleOrderIDs.Length > 0) AndAlso (sProductIDs.Length > 0)) Then
                sNewSaleOrderIDs = sSaleOrderIDs.Substring(0, sSaleOrderIDs.Length - 1)
                sNewProductIDs = sProductIDs.Substring(0, sProductIDs.Length - 1)

                ' The site argument is passed empty, and this call takes no order date, unlike the
                ' site-based fetch.
                Dim ds As DataSet = Common.oWS.GlobalPurchaseOrderDetailListForSO(sNewProductIDs, "", sNewSaleOrderIDs, cSession.DealerCode)

                If Not ds Is Nothing AndAlso Not ds.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                    If Not dsProductDetails Is Nothing AndAlso Not dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Clear()
                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(ds.Tables("tblGlobalPurchaseOrderDetail"))
                    Else
                        dsProductDetails = ds.Clone
                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(ds.Tables("tblGlobalPurchaseOrderDetail"))
                    End If

                    Dim dr As DataRow
                    Dim drnew As DataRow

                    For Each dr In dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows
                        drnew = dtDispalyProductDetails.NewRow
                        drnew("ProductID") = dr("ProductID")
                        drnew("SaleOrderID") = dr("SaleOrderID")
                        ' For sale order rows, ProductCode keeps the product's code and Name shows
                        ' the sale order reference.
                        drnew("ProductCode") = dr("ProductCode")
                        drnew("Name") = dr("SaleOrderRef")
                        drnew("SuggestedOrderQty") = dr("SuggestedOrderQty")
                        drnew("SupplierCost") = DBNull.Value
                        drnew("PurchaseQty") = dr("SuggestedOrderQty")
                        drnew("Total") = CDec(IIf(IsDBNull(dr("SuggestedOrderQty")), 0, dr("SuggestedOrderQty"))) * CDec(IIf(IsDBNull(dr("SupplierCost")), 0, dr("SupplierCost")))
                        drnew("QtyInStock") = dr("QtyInStock")
                        drnew("QtyOnOrder") = dr("QtyOnOrder")
                        drnew("QtyInTransit") = dr("QtyInTransit")
                        drnew("QtyONBackorder") = dr("QtyONBackorder")
                        drnew("QtyAllocated") = dr("QtyAllocated")
                        drnew("Note") = dr("Note")
                        drnew("bHeader") = False
                        drnew("bVisible") = False
                        drnew("SupplierID") = dr("SupplierID")

                        ' As in the site path, a null SupplierID is passed as 0 when working out
                        ' the VAT flag.
                        Dim SupplierID As Object = IIf(DBNull.Value.Equals(dr("SupplierID")), 0, dr("SupplierID"))
                        Dim bNotApplicable As Boolean = ExcludeVATSettings(SupplierID)
                        drnew("bVATNotApplicable") = bNotApplicable
                        drnew("TaxGroupID") = dr("TaxGroupID")
                        drnew("TaxRate") = dr("TaxRate")
                        drnew("TaxCode") = dr("TaxCode")

                        drnew("bActionPricePermanent") = 0
                        Dim drSupplierCost() As DataRow
                        ' A supplier set on the product's header row overrides the fetched
                        ' supplier, and Total is recalculated with the header's cost.
                        drSupplierCost = dtDispalyProductDetails.Select("ProductID =" & dr("ProductID") & "And bHeader=1")

                        If drSupplierCost.Length > 0 AndAlso Not IsDBNull(drSupplierCost(0)("SupplierID")) Then
                            drnew("SupplierID") = CInt(drSupplierCost(0)("SupplierID"))
                            drnew("Total") = CDec(IIf(IsDBNull(dr("SuggestedOrderQty")), 0, dr("SuggestedOrderQty"))) * CDec(IIf(IsDBNull(drSupplierCost(0)("SupplierCost")), 0, drSupplierCost(0)("SupplierCost")))

                        End If

                        dtDispalyProductDetails.Rows.Add(drnew)
                    Next

                End If
            End If

            ' If no row with a positive SaleOrderID is left, the remaining header rows are orphans
            ' and the table is emptied.
            If (Not dtDispalyProductDetails Is Nothing) AndAlso (dtDispalyProductDetails.Rows.Count > 0) Then
                Dim drSupplier() As DataRow
                drSupplier = dtDispalyProductDetails.Select("SaleOrderID >" & 0)

                If drSupplier.Length = 0 Then
                    dtDispalyProductDetails.Rows.Clear()
                    dtDispalyProductDetails.AcceptChanges()
                End If
            End If
        Else
            ' Empty display table, so the full product-based load for sale orders runs instead.
            If (Not dtSelectedProducts Is Nothing) AndAlso (dtSelectedProducts.Rows.Count > 0) Then
                Call AddDetailsWithProductForSO()
            End If
        End If
        ' The grid is redrawn in the same order as after a site change.
        Call SetGridImage()

        Call BoldHeaderRowsFont()
        Call GridColor()
        Call CalulateHeaderTotals()
        Call CalculateAndDisplayTotals()
        Call HideAllDetailRows()

    End Sub
    ''' <summary>
    ''' Deletes every detail row (bHeader = 0) and keeps the product header rows. AcceptChanges
    ''' removes the deleted rows at once, so the table holds only headers afterwards.
    ''' </summary>
    Private Sub ClearSiteRows()
        If (Not dtDispalyProductDetails Is Nothing) AndAlso (dtDispalyProductDetails.Rows.Count > 0) Then
            Dim drChildren() As DataRow
            drChildren = dtDispalyProductDetails.Select("bHeader = 0")
            If drChildren.Length > 0 Then
                For Each dr As DataRow In drChildren
                    dr.Delete()
                Next
                dtDispalyProductDetails.AcceptChanges()
            End If


        End If
    End Sub
    ''' <summary>
    ''' Loads detail rows for the selected products across all active sites and all lookup channels.
    ''' It then rebinds and redraws the grid. With no sites or no channels, it shows a message and
    ''' returns without changing the table.
    ''' </summary>
    Private Sub AddDetailsWithProduct()
        Dim bRecordExists As Integer
        If (Not dtSelectedProducts Is Nothing) AndAlso (dtSelectedProducts.Rows.Count > 0) Then
            bRecordExists = 1
        Else
            bRecordExists = 0
        End If
        If (bRecordExists = 1) Then
            Dim sChannelID As String = ""
            Dim sSiteID As String = ""
            Dim sProductID As String = ""

            ' Only rows marked bActive=1 are used. If sites exist but none is active, sSiteID
            ' stays empty and the fetch below is skipped without a message.
            If (Not dtSelectedSites Is Nothing) AndAlso (dtSelectedSites.Rows.Count > 0) Then
                Dim drSites As DataRow
                For Each drSites In dtSelectedSites.Select("bActive=1")
                    sSiteID = sSiteID & drSites("SiteID").ToString() & ","
                Next
            Else
                mCommon.MsgBox("Please select one or more site(s) to continue.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If


            If (Not dsLookups Is Nothing) AndAlso (dsLookups.Tables("tblChannel") Is Nothing = False) AndAlso (dsLookups.Tables("tblChannel").Rows.Count > 0) Then
                Dim drChannel As DataRow
                For Each drChannel In dsLookups.Tables("tblChannel").Select
                    sChannelID = sChannelID & drChannel("ChannelID").ToString() & ","
                Next
            Else
                mCommon.MsgBox("Please select a channel.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            'delete items not is selected product list

            If (Not dtDispalyProductDetails Is Nothing) AndAlso (dtDispalyProductDetails.Rows.Count > 0) Then
                Dim drSites As DataRow
                Dim drProducts() As DataRow
                Dim drProduct As DataRow
                sProductID = ""

                ' Products already in the display table are not fetched again, so only newly
                ' activated products go to the service.
                For Each drProduct In dtSelectedProducts.Select("bActive=1")
                    drProducts = dtDispalyProductDetails.Select("ProductID =" & drProduct("ProductID"))
                    If drProducts.Length = 0 Then
                        sProductID = sProductID & drProduct("ProductID").ToString() & ","

                    End If
                Next

                ' The filter is on ProductID alone, so a deactivated product loses its header row
                ' and all its site rows. The grid is recalculated and redrawn after each such
                ' product is removed.
                For Each drProduct In dtSelectedProducts.Select("bActive=0")
                    drProducts = dtDispalyProductDetails.Select("ProductID =" & drProduct("ProductID"))
                    If drProducts.Length > 0 Then
                        For Each drSites In drProducts
                            drSites.Delete()
                        Next
                        dtDispalyProductDetails.AcceptChanges()
                        CalculateAndDisplayTotals()
                        SetGridImage()
                        BoldHeaderRowsFont()
                        GridColor()
                        HideAllDetailRows()
                    End If
                Next


            Else

                ' Empty display table: every active product is fetched.
                Dim drProduct As DataRow
                For Each drProduct In dtSelectedProducts.Select("bActive=1")
                    sProductID = sProductID & drProduct("ProductID").ToString() & ","
                Next

            End If

            Dim sNewSiteID As String = ""
            Dim sNewProductID As String = ""
            Dim sNewChannelID As String = ""
            ' Nothing is fetched unless there is at least one active site, one channel and one
            ' product still to load.
            If (sSiteID.Length > 0) AndAlso (sChannelID.Length > 0) AndAlso (sProductID.Length > 0) Then
                sNewSiteID = sSiteID.Substring(0, sSiteID.Length - 1)
                sNewProductID = sProductID.Substring(0, sProductID.Length - 1)
                sNewChannelID = sChannelID.Substring(0, sChannelID.Length - 1)

                Dim ds As DataSet = Common.oWS.GlobalPurchaseOrderDetailList(sNewProductID, sNewSiteID, sNewChannelID, "", dtpOrderDate.Value, False, cSession.DealerCode)

                If Not ds Is Nothing AndAlso Not ds.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                    If Not dsProductDetails Is Nothing AndAlso Not dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Clear()

                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(ds.Tables("tblGlobalPurchaseOrderDetail"))
                    Else
                        dsProductDetails = ds.Clone
                        dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(ds.Tables("tblGlobalPurchaseOrderDetail"))
                    End If
                    ' PrepareDetailsForDisplay runs on the refreshed dsProductDetails before the
                    ' grid is rebound. If dtDispalyProductDetails is Nothing afterwards, the
                    ' method returns without touching the grid.
                    Call PrepareDetailsForDisplay()

                    If dtDispalyProductDetails Is Nothing Then
                        Exit Sub
                    Else
                        ' The old binding is removed before GridInitialize rebuilds the grid, and
                        ' the new view is attached after that.
                        dgvDetails.DataSource = Nothing

                        GridInitialize()


                        ' Sorting by ProductID and then SiteID keeps each product's rows together.
                        ' CurrentRows leaves deleted rows out of the view.
                        Dim dv As New DataView(dtDispalyProductDetails, Nothing, "ProductID ASC, SiteID ASC", DataViewRowState.CurrentRows)
                        dgvDetails.DataSource = dv
                        GridDraw()


                        ' The VAT flags, images, fonts and totals are applied after GridDraw, once
                        ' the grid rows exist for the new view.
                        Call SetVATNotApplicable()

                        Call SetGridImage()
                        Call BoldHeaderRowsFont()
                        Call CalculateAndDisplayTotals()
                        Call HideAllDetailRows()

                    End If

                End If
            End If
        End If
    End Sub
#End Region

End Class
