' Part of the global purchase order form: it rolls detail rows up into a product header row, hides
' or reshows grid rows for products with zero quantities, and builds and submits purchase orders
' through the oWS service. CalculateTotalsForDataRow writes sums into a header DataRow, and
' DisplayPositiveQuantitiesInGrid reads the same column names from header rows of dgvDetails.
' GeneratePO works from dtDispalyProductDetails and the dsMain field, which it reloads. The grid
' code relies on each product's detail rows following its header row closely, within a window
' sized by dtSelectedSaleOrders or dtSelectedSites. Option Strict Off lets untyped cell values be
' compared with True and 0 directly, and Option Compare Text makes string comparisons
' case-insensitive.
Option Compare Text
Option Strict Off

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports System.Web.UI.WebControls
Imports System.Math
Imports System.Data.SqlClient
Imports System.Web.HttpUtility

Partial Public Class frmGlobalPurchaseOrder
    Inherits callarel.ReportPageBase

    ''' <summary>
    ''' Rolls the detail rows of one product up into its header row. Each quantity column is summed
    ''' into drHeader, with DBNull counted as 0, and the header Total is rebuilt from the summed
    ''' PurchaseQty and the header's own SupplierCost. An empty array leaves drHeader untouched.
    ''' </summary>
    Private Sub CalculateTotalsForDataRow(ByVal dr() As DataRow, ByVal drHeader As DataRow)
        If dr.Length > 0 Then
            Dim promo As DataRow
            Dim intTotalSugOrdQty As Integer
            Dim decTotalSupCost As Decimal
            Dim intTotalQtyInStock As Integer
            Dim intTotalQtyOnOrder As Integer
            Dim intTotalQtyInTransit As Integer
            Dim intTotalQtyOnBackOrder As Integer
            Dim intTotalQtyAllocated As Integer
            Dim intTotalPurchaseQty As Integer


            intTotalSugOrdQty = 0
            decTotalSupCost = 0
            intTotalQtyInStock = 0
            intTotalQtyOnOrder = 0
            intTotalQtyInTransit = 0
            intTotalQtyOnBackOrder = 0
            intTotalQtyAllocated = 0
            intTotalPurchaseQty = 0

            ' IIf evaluates both arms, but reading a DBNull cell just returns DBNull without
            ' throwing, so the guard works; the string "0" converts through CInt or CDec to zero.
            ' The quantity sums are Integer, so a total beyond Integer range raises
            ' OverflowException.
            For Each promo In dr
                intTotalSugOrdQty = intTotalSugOrdQty + CInt(IIf(IsDBNull(promo("SuggestedOrderQty")), "0", promo("SuggestedOrderQty")))
                decTotalSupCost = decTotalSupCost + CDec(IIf(IsDBNull(promo("Total")), "0", promo("Total")))
                intTotalQtyInStock = intTotalQtyInStock + CInt(IIf(IsDBNull(promo("QtyInStock")), "0", promo("QtyInStock")))
                intTotalQtyOnOrder = intTotalQtyOnOrder + CInt(IIf(IsDBNull(promo("QtyOnOrder")), "0", promo("QtyOnOrder")))
                intTotalQtyInTransit = intTotalQtyInTransit + CInt(IIf(IsDBNull(promo("QtyInTransit")), "0", promo("QtyInTransit")))
                intTotalQtyOnBackOrder = intTotalQtyOnBackOrder + CInt(IIf(IsDBNull(promo("QtyONBackorder")), "0", promo("QtyONBackorder")))
                intTotalQtyAllocated = intTotalQtyAllocated + CInt(IIf(IsDBNull(promo("QtyAllocated")), "0", promo("QtyAllocated")))
                intTotalPurchaseQty = intTotalPurchaseQty + CInt(IIf(IsDBNull(promo("PurchaseQty")), "0", promo("PurchaseQty")))
            Next

            drHeader("SuggestedOrderQty") = intTotalSugOrdQty
            ' SupplierCost is not summed from the details; it is only normalised so that a DBNull
            ' cost becomes 0 before the Total below uses it.
            drHeader("SupplierCost") = CDec(IIf(IsDBNull(drHeader("SupplierCost")), 0, drHeader("SupplierCost")))
            drHeader("PurchaseQty") = intTotalPurchaseQty
            ' Example: details with PurchaseQty 3 and 5 and a header SupplierCost of 2.50 give
            ' header PurchaseQty 8 and Total 20.00; SuggestedOrderQty plays no part in Total.
            drHeader("Total") = intTotalPurchaseQty * CDec(IIf(IsDBNull(drHeader("SupplierCost")), 0, drHeader("SupplierCost")))

            drHeader("QtyInStock") = intTotalQtyInStock
            drHeader("QtyOnOrder") = intTotalQtyOnOrder
            drHeader("QtyInTransit") = intTotalQtyInTransit
            drHeader("QtyONBackorder") = intTotalQtyOnBackOrder
            drHeader("QtyAllocated") = intTotalQtyAllocated

        End If
    End Sub

    ''' <summary>
    ''' Walks the header rows of dgvDetails (bHeader True) and hides a product's header and detail
    ''' rows when the checked filter's quantity is zero. chkProposedProducts tests
    ''' SuggestedOrderQty; otherwise chkPurchasedProducts tests PurchaseQty. With neither box
    ''' checked, products whose SuggestedOrderQty is zero are made visible again. The sale-order and
    ''' site branches differ only in which table sizes the search window.
    ''' </summary>
    Private Sub DisplayPositiveQuantitiesInGrid()
        If rbForSaleOrders.Checked Then
            If dgvDetails.Rows.Count > 0 Then
                ' Clearing the current cell first matters because a DataGridView throws when the
                ' row holding the current cell is made invisible.
                dgvDetails.CurrentCell = Nothing
                For Each dgvr As DataGridViewRow In dgvDetails.Rows
                    If dgvr.Cells("bHeader").Value = True Then
                        If chkProposedProducts.Checked Then
                            If dgvr.Cells("SuggestedOrderQty").Value = 0 Then
                                ' The window runs from the header row to the header index plus the
                                ' selected sale order count plus 2, clamped to the last grid row.
                                ' Example: a header at index 10 with 3 sale orders in a 30-row
                                ' grid covers rows 10 to 15, while a header at 27 stops at 29. The
                                ' ProductID match leaves rows of a neighbouring product inside the
                                ' window untouched.
                                For i As Integer = dgvr.Index To IIf(dtSelectedSaleOrders.Rows.Count + 2 + dgvr.Index > dgvDetails.Rows.Count - 1, dgvDetails.Rows.Count - 1, dtSelectedSaleOrders.Rows.Count + 2 + dgvr.Index)
                                    If dgvDetails.Rows(i).Cells("ProductID").Value = dgvr.Cells("ProductID").Value Then
                                        dgvDetails.Rows(i).Visible = False
                                    End If
                                Next
                                dgvr.Visible = False
                            End If
                        Else
                            If chkPurchasedProducts.Checked Then
                                If dgvr.Cells("PurchaseQty").Value = 0 Then
                                    For i As Integer = dgvr.Index To IIf(dtSelectedSaleOrders.Rows.Count + 2 + dgvr.Index > dgvDetails.Rows.Count - 1, dgvDetails.Rows.Count - 1, dtSelectedSaleOrders.Rows.Count + 2 + dgvr.Index)
                                        If dgvDetails.Rows(i).Cells("ProductID").Value = dgvr.Cells("ProductID").Value Then
                                            dgvDetails.Rows(i).Visible = False
                                        End If
                                    Next
                                    dgvr.Visible = False
                                End If
                            Else
                                ' With neither filter checked, products whose SuggestedOrderQty is
                                ' zero are shown again over the same window; this branch does not
                                ' reshow rows hidden for a zero PurchaseQty.
                                If Not chkProposedProducts.Checked Then
                                    If dgvr.Cells("SuggestedOrderQty").Value = 0 Then
                                        For i As Integer = dgvr.Index To IIf(dtSelectedSaleOrders.Rows.Count + 2 + dgvr.Index > dgvDetails.Rows.Count - 1, dgvDetails.Rows.Count - 1, dtSelectedSaleOrders.Rows.Count + 2 + dgvr.Index)
                                            If dgvDetails.Rows(i).Cells("ProductID").Value = dgvr.Cells("ProductID").Value Then
                                                dgvDetails.Rows(i).Visible = True
                                            End If
                                        Next
                                        dgvr.Visible = True
                                    End If
                                Else
                                    If Not chkPurchasedProducts.Checked Then
                                        If dgvr.Cells("PurchaseQty").Value = 0 Then
                                            For i As Integer = dgvr.Index To IIf(dtSelectedSaleOrders.Rows.Count + 2 + dgvr.Index > dgvDetails.Rows.Count - 1, dgvDetails.Rows.Count - 1, dtSelectedSaleOrders.Rows.Count + 2 + dgvr.Index)
                                                If dgvDetails.Rows(i).Cells("ProductID").Value = dgvr.Cells("ProductID").Value Then
                                                    dgvDetails.Rows(i).Visible = True
                                                End If
                                            Next
                                            dgvr.Visible = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Else
            ' Same filtering as above, but the window is sized by dtSelectedSites, used whenever
            ' the sale-orders option is not selected.
            If dgvDetails.Rows.Count > 0 Then
                dgvDetails.CurrentCell = Nothing
                For Each dgvr As DataGridViewRow In dgvDetails.Rows
                    If dgvr.Cells("bHeader").Value = True Then
                        If chkProposedProducts.Checked Then
                            If dgvr.Cells("SuggestedOrderQty").Value = 0 Then
                                ' Example: a header at index 4 with 2 selected sites covers rows 4
                                ' to 8, unless the grid ends sooner.
                                For i As Integer = dgvr.Index To IIf(dtSelectedSites.Rows.Count + 2 + dgvr.Index > dgvDetails.Rows.Count - 1, dgvDetails.Rows.Count - 1, dtSelectedSites.Rows.Count + 2 + dgvr.Index)
                                    If dgvDetails.Rows(i).Cells("ProductID").Value = dgvr.Cells("ProductID").Value Then
                                        dgvDetails.Rows(i).Visible = False
                                    End If
                                Next
                                dgvr.Visible = False
                            End If
                        Else
                            If chkPurchasedProducts.Checked Then
                                If dgvr.Cells("PurchaseQty").Value = 0 Then
                                    For i As Integer = dgvr.Index To IIf(dtSelectedSites.Rows.Count + 2 + dgvr.Index > dgvDetails.Rows.Count - 1, dgvDetails.Rows.Count - 1, dtSelectedSites.Rows.Count + 2 + dgvr.Index)
                                        If dgvDetails.Rows(i).Cells("ProductID").Value = dgvr.Cells("ProductID").Value Then
                                            dgvDetails.Rows(i).Visible = False
                                        End If
                                    Next
                                    dgvr.Visible = False
                                End If
                            Else
                                If Not chkProposedProducts.Checked Then
                                    If dgvr.Cells("SuggestedOrderQty").Value = 0 Then
                                        For i As Integer = dgvr.Index To IIf(dtSelectedSites.Rows.Count + 2 + dgvr.Index > dgvDetails.Rows.Count - 1, dgvDetails.Rows.Count - 1, dtSelectedSites.Rows.Count + 2 + dgvr.Index)
                                            If dgvDetails.Rows(i).Cells("ProductID").Value = dgvr.Cells("ProductID").Value Then
                                                dgvDetails.Rows(i).Visible = True
                                            End If
                                        Next
                                        dgvr.Visible = True
                                    End If
                                Else
                                    If Not chkPurchasedProducts.Checked Then
                                        If dgvr.Cells("PurchaseQty").Value = 0 Then
                                            For i As Integer = dgvr.Index To IIf(dtSelectedSites.Rows.Count + 2 + dgvr.Index > dgvDetails.Rows.Count - 1, dgvDetails.Rows.Count - 1, dtSelectedSites.Rows.Count + 2 + dgvr.Index)
                                                If dgvDetails.Rows(i).Cells("ProductID").Value = dgvr.Cells("ProductID").Value Then
                                                    dgvDetails.Rows(i).Visible = True
                                                End If
                                            Next
                                            dgvr.Visible = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads dsMain from the service and groups dtDispalyProductDetails by supplier, and also by
    ''' site unless a specified site is chosen. It hands each group to a per-group builder with a
    ''' running number, then sends dsMain to GlobalPurchaseOrderpdate. It returns the service's
    ''' DataSet, an empty DataSet after the no-products message, or Nothing when the supplier, site
    ''' or supplier-product tables come back empty.
    ''' </summary>
    Private Function GeneratePO() As DataSet
        dsMain = New DataSet
        ' The returned DataSet replaces dsMain; its PurchaseOrder table is checked after the
        ' loops, and the whole set is what is finally sent for the update.
        dsMain = oWS.PurchaseOrderSelect(-1, cSession.DealerCode)

        Dim dsOutput As DataSet = Nothing

        ' These three tables start with fixed schemas and no rows. FillUniqSupplierAndSiteIDs
        ' receives all three, and the Rows.Count guards below decide whether any order is built.
        Dim dtSuppliers As New DataTable
        Dim dc2 As DataColumn
        dc2 = New DataColumn("SupplierID", Type.GetType("System.Int64"))
        dtSuppliers.Columns.Add(dc2)

        Dim dtSites As New DataTable
        Dim dc4 As DataColumn
        dc4 = New DataColumn("SiteID", Type.GetType("System.Int64"))
        dtSites.Columns.Add(dc4)

        Dim dtSupplierProduct As New DataTable("SupplierProduct")
        Dim drColSup As DataColumn
        drColSup = New DataColumn("SupplierID", Type.GetType("System.Int64"))

        Dim dr As DataColumn
        dr = New DataColumn("ProductID", Type.GetType("System.Int64"))

        Dim drCost As DataColumn
        drCost = New DataColumn("SupplierCost", Type.GetType("System.Decimal"))

        dtSupplierProduct.Columns.Add(drColSup)
        dtSupplierProduct.Columns.Add(dr)
        dtSupplierProduct.Columns.Add(drCost)

        FillUniqSupplierAndSiteIDs(dtSuppliers, dtSites, dtSupplierProduct)
        ' Merging adds the supplier-product rows, with their SupplierCost, to dsMain, so they are
        ' part of the DataSet sent to the service.
        dsMain.Merge(dtSupplierProduct)

        ' Running number passed to each builder call: one per supplier in the specified-site path,
        ' one per supplier and site pair otherwise. Example: 2 suppliers and 3 sites number the
        ' calls 1 to 6, supplier by supplier.
        Dim intSupNo As Integer = 0

        Dim drActivesSites() As DataRow
        drActivesSites = dtSelectedSites.Select("bActive=1")

        'UI FOR SPECIFIED SITE
        If rbSpecifiedSite.Checked AndAlso dtSelectedSites.Rows.Count > 0 Then
            ' This path also requires supplier-product rows; the other path checks only suppliers
            ' and sites.
            If dtSuppliers.Rows.Count > 0 AndAlso dtSites.Rows.Count > 0 AndAlso dtSupplierProduct.Rows.Count > 0 Then
                Dim drSupp As DataRow
                For Each drSupp In dtSuppliers.Rows
                    intSupNo = intSupNo + 1
                    ' The filter is built by concatenating the SupplierID value into the
                    ' expression, so it relies on that column holding a number.
                    Dim displayRows() As DataRow = dtDispalyProductDetails.Select("SupplierID =" & drSupp("SupplierID"))
                    Dim drSupProd() As DataRow = dtSupplierProduct.Select("SupplierID =" & drSupp("SupplierID"))
                    ' One call per supplier; the site is not part of either filter in this path.
                    GeneratePOForSpecifiedSite(displayRows, intSupNo, drSupProd)
                Next

                ' Only a non-empty PurchaseOrder table is sent. Otherwise the user is told and an
                ' empty DataSet is returned, which differs from the Nothing returned when the
                ' guard above fails.
                If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                    dsOutput = oWS.GlobalPurchaseOrderpdate(dsMain, cSession.LogedInWorkstationID, cSession.DealerCode)
                Else
                    mCommon.MsgBox("No product(s) found with positive purchased quantities. Purchase order(s) not generated.", MsgBoxStyle.Information, "salestar connect")
                    Return New DataSet
                End If
            End If
        Else
            'UI FOR 'FOR SALE ORDERS' AND 'ALL SITES'
            If dtSuppliers.Rows.Count > 0 AndAlso dtSites.Rows.Count > 0 Then
                Dim drSupp, drSite As DataRow
                For Each drSupp In dtSuppliers.Rows
                    For Each drSite In dtSites.Rows
                        intSupNo = intSupNo + 1
                        ' Selects this supplier and site pair's display rows; every pair gets a
                        ' number even if it selects no rows.
                        Dim displayRows() As DataRow = dtDispalyProductDetails.Select("SupplierID =" & drSupp("SupplierID") & "And SiteID =" & drSite("SiteID"))
                        ' Calls the two-argument GeneratePO overload, not this parameterless
                        ' function.
                        GeneratePO(displayRows, intSupNo)
                    Next
                Next

                ' Same submit-or-notify rule as the specified-site path.
                If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                    dsOutput = oWS.GlobalPurchaseOrderpdate(dsMain, cSession.LogedInWorkstationID, cSession.DealerCode)
                Else
                    mCommon.MsgBox("No product(s) found with positive purchased quantities. Purchase order(s) not generated.", MsgBoxStyle.Information, "salestar connect")
                    Return New DataSet
                End If
            End If
        End If

        Return dsOutput
    End Function

End Class
