' Builds and shows fulfilment orders on a sales form. CreateDataset defines the columns of the
' invoice header and detail tables and loads cached and web-service data. CreateGridColumnStyle
' binds a read-only view of the headers to one grid and sets the columns of a second grid.
' SelectDetails then fills that second grid with the detail rows of whichever header is current,
' matching header to details only by equal SalesOrderReferance text. CreateDataset must run before
' the grid setup, and the grid setup before SelectDetails, while the calculation helpers total
' orders, gross profit and tax from the same tables and show a message box instead of throwing.
Imports Calritro.View.Common
Imports Calritro.View.Stock
Imports calritro.cardtransaction
Imports System.Math
Imports Calritro.View.Repair
Imports Calritro.View.Sale
Partial Public Class frmFulfilmentSales
    Inherits frmBase

#Region " Windows Form Designer generated code "
#End Region


    ''' <summary>
    ''' dvHeader is the bound view behind dgvHeader and the source of the current header row in
    ''' SelectDetails; dvDetails is replaced on each SelectDetails call with a view of a fresh
    ''' filtered copy.
    ''' </summary>
    Private dvHeader, dvDetails As DataView
    ''' <summary>
    ''' Gross profit over every detail row, whatever its order: sales value minus cost and discount,
    ''' each taken per unit times OrderQty. For one row with Price 10, Cost 6, Discount 1 and
    ''' OrderQty 2 the result is 20 - (12 + 2) = 6.
    ''' </summary>
    Private Function CalculateGP() As Decimal
        Dim GP As Decimal
        Dim CostVale As Decimal
        Dim ItemCFee As Decimal
        Dim TotalCFee As Decimal
        Dim TotalPrice As Decimal
        Dim TotoalDiscount As Decimal
        Try
            TotalCFee = 0
            ItemCFee = 0
            ' A null in Cost, Price, Discount or OrderQty raises an exception inside this loop;
            ' the GP assignment is then skipped and 0 is returned after the message.
            For Each mrow As DataRow In mdtInvoiceDtl.Rows
                CostVale += mrow("Cost") * mrow("OrderQty")
                TotalPrice += mrow("Price") * mrow("OrderQty")
                TotoalDiscount += mrow("Discount") * mrow("OrderQty")
            Next
            GP = (TotalPrice + TotalCFee) - (CostVale + ItemCFee + TotoalDiscount)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return GP
    End Function
    ''' <summary>
    ''' Sums Total over header rows that are not cancelled, and Val on the value joined with ""
    ''' turns a null Total into 0. Totals of 100 with no status, 50 Cancelled and 25.5 Open give
    ''' 125.5.
    ''' </summary>
    Private Function CalculateOrderTotel() As Decimal
        Dim OrderTotal As Decimal
        OrderTotal = 0
        Try
            ' Comparing a null OrderStatus with <> does not select the row, so the isnull clause
            ' is what keeps rows with a null or empty status in the sum.
            For Each mrow As DataRow In mdtInvoiceHD.Select("OrderStatus <> 'Cancelled' or isnull(OrderStatus,'') = '' ")
                OrderTotal = OrderTotal + Val(mrow("Total") & "")
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        Return OrderTotal
    End Function

    ''' <summary>
    ''' Sums one named detail column over the rows whose SalesOrderReferance equals the given text.
    ''' Each value is rounded to 2 places, midpoints away from zero, before it is added, so two rows
    ''' of 2.125 give 2.13 + 2.13 = 4.26 rather than the 4.25 of adding first. An unknown column
    ''' name or a failure mid-loop shows a message and returns what was summed so far.
    ''' </summary>
    Private Function CalculateOrderInvoiceTotel(ByVal SalesOrderRef As String, ByVal sFeildName As String) As Decimal
        Dim OrderInvoiceTotal As Decimal
        Dim mRowArr() As DataRow
        OrderInvoiceTotal = 0
        Try
            mRowArr = mdtInvoiceDtl.Select("SalesOrderReferance ='" & SalesOrderRef & "'")
            For Each mRow As DataRow In mRowArr
                OrderInvoiceTotal = OrderInvoiceTotal + Round(Val(mRow(sFeildName) & ""), 2, MidpointRounding.AwayFromZero)
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        Return OrderInvoiceTotal
    End Function

    ''' <summary>
    ''' dRate is a percentage: a price of 50 at rate 20 gives 1000 / 100 = 10. After a failure, such
    ''' as a Decimal overflow, the message is shown and the function returns 0, its default value.
    ''' </summary>
    Private Function CalculateTax(ByVal dPrice As Decimal, ByVal dRate As Decimal) As Decimal
        Try
            CalculateTax = (dPrice * dRate) / 100
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try
    End Function
    Private dtSaleOrderDetail As DataTable
    ''' <summary>
    ''' mdtInventoryAudit and dtSaleOrderDetail point into the per-form dataset set up in
    ''' CreateDataset; mdtInventory is the shared cache table itself, and mdtInventoryClone has its
    ''' columns but no rows.
    ''' </summary>
    Private mdtInventory, mdtInventoryClone, mdtInventoryAudit As DataTable
    ''' <summary>
    ''' Rebuilds the column layout of the detail and header tables, fetches fulfilment orders when
    ''' not editing, and wires the inventory and sale tables. An error shows a message and leaves
    ''' every step after it undone.
    ''' </summary>
    Private Sub CreateDataset()
        Try
            ' These column names are the keys the other methods use: the grid DataPropertyName
            ' values, the filters on SalesOrderReferance, and the Cost, Price, Discount and
            ' OrderQty read by CalculateGP. A rename must be matched in all of them, spelling
            ' included.
            With Me.mdtInvoiceDtl
                .Columns.Clear()
                .Columns.Add("CustomerID", Type.GetType("System.Int32"))
                .Columns.Add("ProductID", Type.GetType("System.Int32"))
                .Columns.Add("ProductCode", Type.GetType("System.String"))
                .Columns.Add("ProductName", Type.GetType("System.String"))
                .Columns.Add("OrderQty", Type.GetType("System.Decimal"))
                .Columns.Add("AvalibaleQty", Type.GetType("System.Decimal"))
                .Columns.Add("Price", Type.GetType("System.Decimal"))
                .Columns.Add("Discount", Type.GetType("System.Decimal"))
                .Columns.Add("Vat", Type.GetType("System.Decimal"))
                .Columns.Add("VatRate", Type.GetType("System.Decimal"))
                .Columns.Add("Total", Type.GetType("System.Decimal"))
                .Columns.Add("Cost", Type.GetType("System.Decimal"))
                .Columns.Add("IsTrackable", Type.GetType("System.Int32"))
                .Columns.Add("bIsIntangible", Type.GetType("System.Int32"))
                .Columns.Add("bIntangible", Type.GetType("System.Int32"))
                .Columns.Add("SalesOrderReferance", Type.GetType("System.String"))
            End With
            With Me.mdtInvoiceHD
                .Columns.Clear()
                .Columns.Add("CustomerID", Type.GetType("System.Int32"))
                .Columns.Add("SalesOrderReferance", Type.GetType("System.String"))
                .Columns.Add("DealerReference", Type.GetType("System.String"))
                .Columns.Add("CustmerName", Type.GetType("System.String"))
                .Columns.Add("PostCode", Type.GetType("System.String"))
                .Columns.Add("DeliveryAddress", Type.GetType("System.String"))
                .Columns.Add("Total", Type.GetType("System.Decimal"))
                .Columns.Add("CustOrderRef", Type.GetType("System.String"))
                .Columns.Add("OrderStatus", Type.GetType("System.String"))
                .Columns.Add("Address1", Type.GetType("System.String"))
                .Columns.Add("Address2", Type.GetType("System.String"))
                .Columns.Add("Address3", Type.GetType("System.String"))
                .Columns.Add("Town", Type.GetType("System.String"))
                .Columns.Add("County", Type.GetType("System.String"))
                .Columns.Add("Phonenumber", Type.GetType("System.String"))
                .Columns.Add("InvoiceNote", Type.GetType("System.String"))
                .Columns.Add("InternalNote", Type.GetType("System.String"))
                .Columns.Add("DeliveryNote", Type.GetType("System.String"))
                .Columns.Add("DeliveryMethodID", Type.GetType("System.Int32"))
            End With
            ' The fulfilment list is fetched from the web service only for a new sale; in edit
            ' mode mFulFilOrders is left unchanged here.
            If IsEdit = False Then

                mFulFilOrders = Common.oWS.FulFilmentList(cSession.DealerCode, -1).Tables("tblFulfilmentOrder")
            End If

            ' Clone copies the cached dataset's structure without its rows, giving this form its
            ' own empty tables; it must run before the two lookups into mds below.
            mds = cSession.dsSaleEmptyCache.Clone

            ' This is a reference to the session cache table, not a copy, so changes made through
            ' mdtInventory are seen by the cache.
            mdtInventory = cSession.dsCache.Tables("tblInventory")


            mdtInventoryAudit = mds.Tables("tblInventoryAudit")
            ' Clone gives an empty table with the same columns as the inventory table.
            mdtInventoryClone = mdtInventory.Clone
            dtSaleOrderDetail = mds.Tables("tblSaleOrderDetail")

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Lays out both grids and binds the header grid; OldSale adds an Order Status column and
    ''' narrows some widths to make room. The detail grid gets columns only, because its data source
    ''' is set by SelectDetails.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal OldSale As Boolean = False)
        Try
            mCommon.GridStyling(dgvHeader)
            With Me.dgvHeader
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                ' With column generation off, only the columns added below appear, and each shows
                ' the table column named in its second argument.
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AllowUserToResizeColumns = True
            End With
            With Me.dgvHeader.Columns
                .Clear()
                If OldSale = False Then
                    .Add(mCommon.AddDataGridViewColumn("Sales Order Reference", "SalesOrderReferance", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                    .Add(mCommon.AddDataGridViewColumn("Dealer Order Reference", "CustOrderRef", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                    .Add(mCommon.AddDataGridViewColumn("Dealer Reference", "DealerReference", 130, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , False))
                    .Add(mCommon.AddDataGridViewColumn("Customer Name", "CustmerName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                    .Add(mCommon.AddDataGridViewColumn("Delivery Address", "DeliveryAddress", 300, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                    ' The format string puts the session currency symbol before a value with at
                    ' least one integer digit and two decimals, so 1234.5 shows as the symbol
                    ' followed by 1234.50.
                    .Add(mCommon.AddDataGridViewColumn("Total", "Total", 110, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                Else
                    .Add(mCommon.AddDataGridViewColumn("Sales Order Reference", "SalesOrderReferance", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                    .Add(mCommon.AddDataGridViewColumn("Dealer Order Reference", "CustOrderRef", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                    .Add(mCommon.AddDataGridViewColumn("Order Status", "OrderStatus", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))

                    .Add(mCommon.AddDataGridViewColumn("Dealer Reference", "DealerReference", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , False))
                    .Add(mCommon.AddDataGridViewColumn("Customer Name", "CustmerName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                    .Add(mCommon.AddDataGridViewColumn("Delivery Address", "DeliveryAddress", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                    .Add(mCommon.AddDataGridViewColumn("Total", "Total", 110, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                End If

                .Add(mCommon.AddDataGridViewColumn("Invoice Note", "InvoiceNote", 300, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                .Add(mCommon.AddDataGridViewColumn("Internal Note", "InternalNote", 300, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                .Add(mCommon.AddDataGridViewColumn("Delivery Note", "DeliveryNote", 300, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))

            End With
            ' The header grid shows the table's DefaultView, which SelectDetails also reads
            ' through the binding context to find the current row; the view blocks adds, deletes
            ' and edits.
            Me.dvHeader = Me.mdtInvoiceHD.DefaultView
            With Me.dvHeader
                .AllowNew = False
                .AllowDelete = False
                .AllowEdit = False
            End With
            Me.dgvHeader.DataSource = dvHeader

            mCommon.GridStyling(dgvDetails)
            With Me.dgvDetails
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AllowUserToResizeColumns = True
            End With
            With Me.dgvDetails.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 240, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                .Add(mCommon.AddDataGridViewColumn("Order Qty", "OrderQty", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                .Add(mCommon.AddDataGridViewColumn("Available Qty", "AvalibaleQty", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, , , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                .Add(mCommon.AddDataGridViewColumn("Selling Price", "Price", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                .Add(mCommon.AddDataGridViewColumn("Discount", "Discount", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                ' The tax column heading comes from mCommon.sVATText instead of fixed text.
                .Add(mCommon.AddDataGridViewColumn(mCommon.sVATText, "Vat", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
                .Add(mCommon.AddDataGridViewColumn("Total", "Total", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", , , , , DataGridViewColumnSortMode.Automatic, 0, , , , True))
            End With


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shows the detail rows of the current header row in the detail grid. The current row comes
    ''' from the form's CurrencyManager for dvHeader, so the header grid must be bound first; with
    ''' no header rows there is no current row, and the call fails with no handler here.
    ''' </summary>
    Private Sub SelectDetails()
        Dim CurrencyMgr As CurrencyManager = Me.BindingContext(dvHeader)
        Dim mRowArr() As DataRow
        Dim mSaleOrderDis As New DataTable("a")
        ' Clone gives the filtered copy the same columns as mdtInvoiceDtl, so ImportRow can copy
        ' rows into it.
        mSaleOrderDis = mdtInvoiceDtl.Clone
        mRowArr = mdtInvoiceDtl.Select("SalesOrderReferance = '" & CType(CurrencyMgr.Current, DataRowView)("SalesOrderReferance") & "'")


        For Each mrow As DataRow In mRowArr

            ' ImportRow copies each row, so the grid works on copies and mdtInvoiceDtl stays
            ' unchanged.
            mSaleOrderDis.ImportRow(mrow)
        Next
        If Not mSaleOrderDis Is Nothing Then
            With mSaleOrderDis
                dvDetails = .DefaultView
                With dvDetails
                    .AllowNew = False
                    .AllowDelete = False
                    .AllowEdit = False
                End With
            End With
        End If

        ' Each call binds a new read-only view, replacing the details of the previously selected
        ' order.
        Me.dgvDetails.DataSource = dvDetails
    End Sub
End Class
