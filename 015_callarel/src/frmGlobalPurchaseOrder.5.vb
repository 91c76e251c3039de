' Keeps the purchase order details grid consistent as the user edits it, and handles the form's
' buttons. The grid shows header rows (bHeader true) and detail rows for each ProductID, all drawn
' from the DataTable behind the grid's DataView. Edits to a header's quantity, cost or VAT check
' are pushed down to its detail rows, and edits to a detail quantity are summed back up into the
' header; each path ends in CalculateAndDisplayTotals. The load handler fetches detail rows from
' the web service, rebuilds the selected-product list from the header rows and rebinds the grid
' through a fixed sequence of drawing calls. Option Compare Text makes every string = here ignore
' case, the column name tests included.
Option Compare Text

Imports Calritro.View.Common
Imports System.Drawing.Printing
Imports callarel.mCommon

Imports Calritro.View.Common.Common

Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

#Region "Private Variables"
#End Region

#Region "Control Events"

    'Handles the CellValueChanged event of the dgvDetails control.
    'When the purchase qty is in the header it calculates for the detail rows accordingly
    Private Sub dgvDetails_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellValueChanged

        ' Any exception is shown in a message box, and rows already changed before the failure
        ' keep their new values.
        Try
            'cell value is in a valid range
            If e.RowIndex >= 0 Then
                'if the change is in the purchaseqty column and if the user has changed a value in the header row (ie bheader=true) then change the purchase qty for their detail rows

                If dgvDetails.Columns.Item(e.ColumnIndex).Name = "PurchaseQty" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                    'check if purchase / proposed order qty is entered for sites or sale orders
                    If rbPurchasedSites.Checked Then
                    ElseIf rbSpecifiedSite.Checked Then
                        'if purchase qty is changed for sites then distribute it equally across all the sites in case of site / site + customer
                        Dim dtGridData As DataTable = CType(dgvDetails.DataSource, DataView).Table
                        ' The grid is expected to be bound through a DataView; its Table holds
                        ' both the header and the detail rows, so every Select below works on that
                        ' one table.
                        If Not dtGridData Is Nothing Then
                            ' Selects the detail rows of the edited product; the id is built with
                            ' CInt, so the filter always holds a plain number.
                            Dim drGridData() As DataRow = dtGridData.Select("bHeader = 0 And ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                            If Not drGridData Is Nothing AndAlso drGridData.Length > 0 Then
                                Dim iPurchaseQty As Integer = 0
                                Dim iTotal As Decimal = 0
                                ' The / is floating division and CInt rounds half to even.
                                ' Example: a header quantity of 10 over 3 sites gives 3.33 per
                                ' site, read back as 3, so each site gets 3, the sum is 9 and the
                                ' header is rewritten to 9 rather than 10; with cost 5 each site
                                ' total is 15 and the header total 45. 10 over 4 gives 2.5, which
                                ' reads back as 2.
                                For Each dr As DataRow In drGridData
                                    'Distribute the purchase qty equally across all site(s)
                                    dr("PurchaseQty") = CInt(dgvDetails.Rows(e.RowIndex).Cells("PurchaseQty").Value) / drGridData.Length
                                    dr("Total") = CDec(dgvDetails.Rows(e.RowIndex).Cells("SupplierCost").Value) * CInt(dr("PurchaseQty"))
                                    iPurchaseQty += dr("PurchaseQty")
                                    iTotal += dr("Total")
                                Next
                                ' Writing the sums into the header cells replaces the typed
                                ' quantity with what was actually distributed; setting the
                                ' PurchaseQty cell can raise this event again for the header row.
                                dgvDetails.Rows(e.RowIndex).Cells("Total").Value = iTotal
                                dgvDetails.Rows(e.RowIndex).Cells("PurchaseQty").Value = iPurchaseQty
                            End If
                        End If
                    End If
                    ' Runs for every header quantity edit, including when the purchased-sites
                    ' option is chosen and nothing is distributed.
                    CalculateAndDisplayTotals()
                ElseIf dgvDetails.Columns.Item(e.ColumnIndex).Name = "PurchaseQty" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) = False Then
                    'alter count for the header for each detail rows that comes in from customer level
                    'the count to be changed against the product / site / sale order + customer or sale order
                    If rbForSaleOrders.Checked Then
                        'check if qty ordered by the customer is less than the purchaseqty that you want to modify
                        If CInt(dgvDetails.Rows(e.RowIndex).Cells("PurchaseQty").Value) > CInt(dgvDetails.Rows(e.RowIndex).Cells("SuggestedOrderQty").Value) Then
                            ' Clamps to the proposed quantity, e.g. 12 typed against a suggestion
                            ' of 8 becomes 8; writing the cell can raise this event again for the
                            ' clamped value before the message appears.
                            dgvDetails.Rows(e.RowIndex).Cells("PurchaseQty").Value = dgvDetails.Rows(e.RowIndex).Cells("SuggestedOrderQty").Value
                            MsgBox("Purchase quantity cannot be greater than the proposed quantity", vbInformation + vbOKOnly, "salestar connect")
                        End If
                    Else
                    End If
                    'check if purchase / proposed order qty is entered in the site level of the product level
                    Dim iPurchaseQty As Integer = 0
                    Dim dtGridData As DataTable = CType(dgvDetails.DataSource, DataView).Table
                    'do detail ( sale order / site) exist?
                    If Not dtGridData Is Nothing Then
                        ' Collects every detail row of the product so the header quantity becomes
                        ' their sum; null quantities are set to 0 in the table so later CInt reads
                        ' do not fail.
                        Dim drCustomer() As DataRow = dtGridData.Select("bHeader = 0 And ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                        'does product exist for the site / sale order
                        If Not drCustomer Is Nothing AndAlso drCustomer.Length > 0 Then
                            For Each dr As DataRow In drCustomer
                                If IsDBNull(dr("PurchaseQty")) Then
                                    dr("PurchaseQty") = 0
                                End If
                                iPurchaseQty += IIf(IsDBNull(dr("PurchaseQty")) = True, 0, dr("PurchaseQty"))
                            Next
                            ' Example: detail quantities 2, 3 and 0 give a header quantity of 5;
                            ' with a header SupplierCost of 4 the header total is 20.
                            Dim drCustomerHeader() As DataRow = dtGridData.Select("bHeader = 1 And ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                            If Not drCustomerHeader Is Nothing AndAlso drCustomerHeader.Length > 0 Then
                                drCustomerHeader(0)("PurchaseQty") = iPurchaseQty
                                drCustomerHeader(0)("Total") = iPurchaseQty * drCustomerHeader(0)("SupplierCost")
                                ' The edited detail row is priced at the header's SupplierCost,
                                ' not its own, so a detail row holding 3 with header cost 4 gets a
                                ' total of 12.
                                dgvDetails.Rows(e.RowIndex).Cells("Total").Value = drCustomerHeader(0)("SupplierCost") * CInt(dgvDetails.Rows(e.RowIndex).Cells("PurchaseQty").Value)
                            End If
                        End If
                    End If
                    CalculateAndDisplayTotals()
                ElseIf dgvDetails.Columns.Item(e.ColumnIndex).Name = "SupplierCost" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                    'calculate total for the parent rows ( customer level ) 
                    Dim dtGridData As DataTable = CType(dgvDetails.DataSource, DataView).Table
                    Dim drCustomer() As DataRow = dtGridData.Select("bHeader = 0 And ProductID =" & CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value))
                    If Not drCustomer Is Nothing AndAlso drCustomer.Length > 0 Then
                        'get the template price that the user entered
                        Dim dNewTemplatePrice As Decimal = 0
                        ' A blank, null or empty cost is treated as 0, which zeroes every detail
                        ' total instead of failing in CDec.
                        If dgvDetails.Rows(e.RowIndex).Cells("SupplierCost").Value IsNot Nothing AndAlso Not IsDBNull(dgvDetails.Rows(e.RowIndex).Cells("SupplierCost").Value) AndAlso Not String.IsNullOrEmpty(dgvDetails.Rows(e.RowIndex).Cells("SupplierCost").Value) Then
                            dNewTemplatePrice = CDec(dgvDetails.Rows(e.RowIndex).Cells("SupplierCost").Value)
                        End If
                        ' Example: a new cost of 2.5 with detail quantities 4 and 6 gives totals
                        ' of 10 and 15, and a header quantity of 10 gives a header total of 25.
                        For Each dr As DataRow In drCustomer
                            'calculate total for the detail rows in the ratio of the new template price x qty
                            dr("Total") = dNewTemplatePrice * CInt(dr("PurchaseQty"))
                        Next
                        dgvDetails.Rows(e.RowIndex).Cells("Total").Value = dNewTemplatePrice * CInt(dgvDetails.Rows(e.RowIndex).Cells("PurchaseQty").Value)
                        CalculateAndDisplayTotals()
                        ' Only the first detail row of the product is marked, and only after the
                        ' totals have been recalculated.
                        drCustomer(0)("bActionPricePermanent") = True
                    End If
                ElseIf dgvDetails.Columns.Item(e.ColumnIndex).Name = "chkExcludeVAT" AndAlso CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then

                    'change all the VAT Not applicable related to that supplier
                    Dim dtGridData As DataTable = CType(dgvDetails.DataSource, DataView).Table
                    If Not dtGridData Is Nothing Then
                        ' An empty check cell counts as False.
                        Dim bValue As Boolean = IIf(System.DBNull.Value.Equals(dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value), False, dgvDetails.Rows(e.RowIndex).Cells("chkExcludeVAT").Value)
                        ' An empty SupplierID yields False, which converts to the Integer 0, so
                        ' both the grid loop and the table filter below then match supplier 0.
                        Dim sSupplier As Integer = IIf(System.DBNull.Value.Equals(dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value), False, dgvDetails.Rows(e.RowIndex).Cells("SupplierID").Value)
                        ' Every grid row of that supplier, including the header rows of other
                        ' products, takes the same check value. Setting another header's check can
                        ' raise this event for that row, and the Object.Equals guard ends such a
                        ' chain once all rows match.
                        For Each gridrow As DataGridViewRow In dgvDetails.Rows
                            ' The displayed text is compared with the id string. Under Option
                            ' Compare Text this comparison ignores case. A cell already holding the
                            ' value is left (Mono raises CellValueChanged for an unchanged value too).
                            If gridrow.Cells("SupplierID").FormattedValue = sSupplier.ToString AndAlso Not Object.Equals(gridrow.Cells("chkExcludeVAT").Value, bValue) Then
                                gridrow.Cells("chkExcludeVAT").Value = bValue
                            End If
                        Next
                        ' The bVATNotApplicable flag is then set on every table row of the
                        ' supplier, detail rows included, whether or not the grid shows them.
                        Dim drSupplierDR() As DataRow = dtGridData.Select("SupplierID =" & sSupplier)
                        If Not drSupplierDR Is Nothing AndAlso drSupplierDR.Length > 0 Then
                            For Each dr As DataRow In drSupplierDR
                                dr("bVATNotApplicable") = bValue
                            Next
                        End If
                    End If
                    CalculateAndDisplayTotals()
                Else
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds comma-separated lists of all channel IDs and of the active selected site IDs, asks
    ''' the web service for matching detail rows on the order date and dealer code, then rebinds the
    ''' grid to the result.
    ''' </summary>
    Private Sub btnProductsAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sChannelID As String
        Dim sSiteID As String
        Dim sSiteList As String = "" 'site id's list  
        Dim sChannelList As String = "" ' channel id's list
        Try
            Me.Cursor = Cursors.WaitCursor
            sChannelID = ""
            sSiteID = ""
            ' With no channel rows the user is asked for a channel and nothing is loaded.
            If Not dsLookups Is Nothing AndAlso Not dsLookups.Tables("tblChannel") Is Nothing AndAlso dsLookups.Tables("tblChannel").Rows.Count > 0 Then
                Dim drChannel() As DataRow = dsLookups.Tables("tblChannel").Select
                For Each drCStock As DataRow In drChannel
                    sChannelID &= drCStock("ChannelID").ToString & ","
                Next
                ' Sites are required; with none selected the handler stops here after a message.
                If Not dtSelectedSites Is Nothing AndAlso dtSelectedSites.Rows.Count > 0 Then
                    Dim drSites() As DataRow = dtSelectedSites.Select("bActive=1")
                    For Each drSite As DataRow In drSites
                        sSiteID &= drSite("SiteID").ToString & ","
                    Next
                Else
                    MsgBox("Please select one or more site(s) to continue.", vbInformation + vbOKOnly, "salestar connect")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                sChannelList = ""
                sSiteList = ""
                ' Trimming drops the trailing comma, e.g. "3,7," becomes "3,7". If sites exist but
                ' none has bActive = 1, sSiteID stays empty and the handler ends with no message
                ' and no change.
                If sChannelID.Length > 0 AndAlso sSiteID.Length > 0 Then
                    sChannelList = sChannelID.Substring(0, sChannelID.Length - 1)
                    sSiteList = sSiteID.Substring(0, sSiteID.Length - 1)
                    Dim ds As DataSet
                    ds = oWS.GlobalPurchaseOrderDetailList("", sSiteList, sChannelList, "", dtpOrderDate.Value, False, cSession.DealerCode)
                    If Not ds Is Nothing AndAlso Not ds.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                        ' Existing rows are cleared before the merge, so the fetch replaces the
                        ' details rather than adding to them. With no table yet, Clone copies only
                        ' the schema and the merge then fills it.
                        If Not dsProductDetails Is Nothing AndAlso Not dsProductDetails.Tables("tblGlobalPurchaseOrderDetail") Is Nothing Then
                            dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Rows.Clear()
                            dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(ds.Tables("tblGlobalPurchaseOrderDetail"))
                        Else
                            dsProductDetails = ds.Clone
                            dsProductDetails.Tables("tblGlobalPurchaseOrderDetail").Merge(ds.Tables("tblGlobalPurchaseOrderDetail"))
                        End If
                        PrepareDetailsForDisplay()
                        'replace existing rows from the table instead of cloning to the grid row
                        If Not dtDispalyProductDetails Is Nothing AndAlso dtDispalyProductDetails.Rows.Count > 0 Then
                            ' dtSelectedProducts is rebuilt from the header rows, with one active
                            ' entry for each header row.
                            Dim drProduct() As DataRow = dtDispalyProductDetails.Select("bHeader = 1")
                            If Not drProduct Is Nothing AndAlso drProduct.Length > 0 Then
                                dtSelectedProducts.Rows.Clear()
                                For Each dr As DataRow In drProduct
                                    Dim drNew As DataRow = dtSelectedProducts.NewRow
                                    drNew("ProductID") = dr("ProductID")
                                    drNew("Name") = dr("Name")
                                    drNew("bActive") = 1
                                    dtSelectedProducts.Rows.Add(drNew)
                                Next
                            End If
                        End If
                        ' The grid is unbound before GridInitialize and rebound to a new view
                        ' sorted by ProductID and then SiteID. The drawing, VAT, image, font,
                        ' totals and hiding calls follow in that order, after binding.
                        dgvDetails.DataSource = Nothing
                        GridInitialize()
                        Dim dvDisplay As New DataView(dtDispalyProductDetails, Nothing, "ProductID ASC, SiteID ASC", DataViewRowState.CurrentRows)
                        dgvDetails.DataSource = dvDisplay
                        GridDraw()
                        SetVATNotApplicable()
                        SetGridImage()
                        BoldHeaderRowsFont()
                        CalculateAndDisplayTotals()
                        HideAllDetailRows()
                    End If
                End If
            Else
                MsgBox("Please select a channel.", vbInformation + vbOKOnly, "salestar connect")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally resets the cursor on every exit, including the early Exit Sub paths that
            ' also reset it.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        ' The sale order table reference is dropped only after Close returns.
        If dtSelectedSaleOrders IsNot Nothing Then dtSelectedSaleOrders = Nothing
    End Sub

    'Clears the purchase quantities and totals of all rows
    Private Sub btnClearPOQuantities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPOQuantities.Click
        ' Every table row, header and detail alike, is zeroed, so no per-product sums need
        ' recomputing; nothing happens when the grid has no rows.
        If dgvDetails.Rows.Count > 0 Then
            Dim dtGridData As DataTable = CType(dgvDetails.DataSource, DataView).Table
            If Not dtGridData Is Nothing AndAlso dtGridData.Rows.Count > 0 Then
                Dim drAll() As DataRow = dtGridData.Select()
                For Each dr As DataRow In drAll
                    dr("PurchaseQty") = 0
                    dr("Total") = 0
                Next
            End If
            CalculateAndDisplayTotals()
        End If
    End Sub

    Private Sub chkProposedProducts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProposedProducts.CheckedChanged
        Try
            ' Both filter check boxes share this refresh, and errors from it are shown rather than
            ' thrown.
            DisplayPositiveQuantitiesInGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    Private Sub chkPurchasedProducts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPurchasedProducts.CheckedChanged
        Try
            DisplayPositiveQuantitiesInGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    Private Sub btnGeneratePO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGeneratePO.Click
        Try
            ' IsCreateForSite picks site-based or sale-order-based generation; the Finally resets
            ' the cursor whatever the chosen path left it as.
            If IsCreateForSite Then
                OnGeneratePOForSite()
            Else
                OnGeneratePOForSO()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
