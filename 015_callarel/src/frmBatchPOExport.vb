' Lets the user search purchase-order batches by supplier and creation date, list them in a grid
' with View and Export link columns, and write a chosen batch to CSV. The search handler sends the
' form-level supplier ID and date range to the web service, adds two link-text columns to the
' first returned table and binds its default view to the grid. A click on the View link opens the
' order search form for that batch. A click on Export fetches the batch details and writes either
' one file per purchase order, laid out by a configurable column list through PrintPOForSO and
' ExportTo_CSV_SO_New, or a single product-by-site quantity matrix file when that list is empty or
' missing. The supplier ID field is shared state: the supplier dialog sets it, the search reads
' it, and the per-order export can overwrite it.
Option Compare Text
Imports Calritro.View.Common
Public Class frmBatchPOExport
    ''' <summary>
    ''' Supplier chosen in the supplier search dialog and sent to PurchaseOrderBatchSearch.
    ''' ExportTo_CSV_SO_New also assigns it while building the delivery-method header, so after an
    ''' export it can hold a different ID while txtSupplier still shows the earlier name.
    ''' </summary>
    Private intSupplierID As Integer
    ''' <summary>
    ''' Result of the last batch search. Its first table gets the extra View and Export columns and
    ''' feeds the grid through dvPOBatch.
    ''' </summary>
    Private dsPOBatch As DataSet
    ''' <summary>
    ''' Default view of the first table of dsPOBatch. CellClick casts the grid's DataSource back to
    ''' DataView to find this view's CurrencyManager, so the grid must stay bound to a DataView.
    ''' </summary>
    Private dvPOBatch As DataView
    ''' <summary>
    ''' Details of the batch last chosen for export. Each export branch replaces it before reading
    ''' its tables by index.
    ''' </summary>
    Private dsResult As DataSet

    ''' <summary>
    ''' Order of setup on load: the date pickers are reset, the grid columns are built, and then
    ''' both pickers are locked until the date combo box changes them.
    ''' </summary>
    Private Sub frmBatchPOExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call UISettings()               'sets UI
        Call CreateGridColumnStyle()
        ' This must come after UISettings, because CheckDatePicker(False) inside it enables the
        ' pickers; disabling them here leaves both unchecked and disabled when the form opens.
        dtpFromDate.Enabled = False     'disable date pickers
        dtpToDate.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens the supplier search modally and copies the chosen supplier's ID and name back to this
    ''' form. The ID is not sent anywhere until btnSearch runs.
    ''' </summary>
    Private Sub btnSelectSupplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectSupplier.Click
        Try
            ' displays supplier search window when button is clicked
            Dim frm As New frmSupplierSearchNew
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.WindowState = FormWindowState.Normal
            frm.ShowDialog()
            ' Both values are read after ShowDialog returns, however the dialog was closed, so the
            ' field and the text box take whatever the search form left in miSupplierId and
            ' strSupplierName.
            intSupplierID = frm.miSupplierId                        ' get supplier ID
            txtSupplier.Text = frm.strSupplierName                  ' get supplier name
            ' Disposed only after its values have been copied out. An exception before this line
            ' skips the Dispose and goes straight to the message box.
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the date range from the two pickers, asks the web service for matching batches and
    ''' rebinds the grid to the result. Any exception, including one from the web service call, is
    ''' shown in a message box and leaves the grid unchanged.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim dtFrom As Date
            Dim dtTo As Date
            'date from
            If dtpFromDate.Checked = True Then
                ' The From bound takes only the calendar date, so a picker set with a time of day
                ' (for example from Date.Now in the combo handler) still starts at 00:00:00.
                dtFrom = dtpFromDate.Value.Date
            Else
                ' An unchecked picker sends the fixed date 1 January 1800 instead of its value;
                ' the To side below uses the same date when it is unchecked.
                dtFrom = New Date(1800, 1, 1)
            End If
            'date to
            If dtpToDate.Checked = True Then
                ' Rebuilt from year, month and day with 23:59:59, so the range reaches the last
                ' second of that day. Example: a To picker showing 5 March at 10:15 gives 5 March
                ' 23:59:59.
                dtTo = New Date(dtpToDate.Value.Year, dtpToDate.Value.Month, dtpToDate.Value.Day, 23, 59, 59)
            Else
                dtTo = New Date(1800, 1, 1)
            End If
            ' The columns are cleared and rebuilt before every search, so each new binding starts
            ' from the seven defined columns and the current Total visibility setting.
            Call CreateGridColumnStyle()
            'call web service 
            dsPOBatch = Common.oWS.PurchaseOrderBatchSearch(intSupplierID, dtFrom, dtTo, cSession.DealerCode)
            If dsPOBatch Is Nothing Then
                ' A Nothing result leaves the previous binding and rows in the grid untouched.
                Exit Sub
            Else
                ' The two added columns hold the link text shown in the View Orders and Export
                ' Orders grid columns, whose data property names are View and Export.
                dsPOBatch.Tables(0).Columns.Add("View", GetType(String), "") 'add view column
                dsPOBatch.Tables(0).Columns.Add("Export", GetType(String), "") 'add export column
                ' Every returned row gets the same fixed captions, so each batch shows both links.
                For Each thisrow As DataRow In dsPOBatch.Tables(0).Rows
                    thisrow.Item("View") = "View"
                    thisrow.Item("Export") = "Export"
                Next
            End If
            ' Only the first table of the result is shown; the other columns it carries, such as
            ' BatchReference and SupplierID, stay reachable through the DataRowView even when no
            ' grid column shows them.
            dvPOBatch = dsPOBatch.Tables(0).DefaultView
            ' Clearing the source first detaches the previous view before the new one is bound.
            dgvPOBatchDetails.DataSource = Nothing
            dgvPOBatchDetails.DataSource = dvPOBatch
            dtFrom = Nothing
            dtTo = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the two date pickers from the selected preset. The preset entries set and lock the
    ''' pickers through CheckDatePicker(True); the empty selection and the custom range entry unlock
    ''' them through CheckDatePicker(False).
    ''' </summary>
    Private Sub cmbDateCreated_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDateCreated.SelectedIndexChanged
        Dim dtStartDate As Date = Date.Now
        Dim dtEndDate As Date = Date.Now
        Try
            ' First day of the current month: subtracting Day - 1 days. Example: on 17 March, 17 -
            ' 1 = 16 days back gives 1 March. The time of day from Date.Now is kept; btnSearch
            ' drops it.
            dtStartDate = dtStartDate.AddDays(-(dtStartDate.Day - 1))
            ' Last day of the current month: add a month, then step back by that date's day
            ' number. Example: 17 March becomes 17 April, and subtracting 17 days gives 31 March.
            ' On 31 January, AddMonths gives 28 or 29 February and subtracting that day gives 31
            ' January.
            dtEndDate = dtEndDate.AddMonths(1)
            dtEndDate = dtEndDate.AddDays(-dtEndDate.Day)
            If cmbDateCreated.SelectedIndex = -1 Then                                   'if none is selected
                ' With nothing selected the pickers are unchecked and left editable, so btnSearch
                ' sends the fixed fallback dates until the user checks them.
                CheckDatePicker(False)
            ElseIf cmbDateCreated.SelectedIndex = 0 Then                                'if TODAY is selected
                CheckDatePicker(True)
                ' Checked is set before the values, so both pickers are already ticked and
                ' disabled when they show today.
                dtpFromDate.Value = Date.Now
                dtpToDate.Value = Date.Now
            ElseIf cmbDateCreated.SelectedIndex = 1 Then                                'if THIS MONTH is selected
                CheckDatePicker(True)
                ' Uses the month bounds worked out above; the pickers stay checked and disabled.
                dtpFromDate.Value = dtStartDate
                dtpToDate.Value = dtEndDate
            ElseIf cmbDateCreated.SelectedIndex = 2 Then                                'if SPECIFIC DATE RANGE is selected
                ' Both values are reset to today before the pickers are unchecked and enabled, so
                ' a range chosen earlier does not carry over.
                dtpToDate.Value = Date.Today
                dtpFromDate.Value = Date.Today
                CheckDatePicker(False)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handles clicks on the View and Export link cells of the batch grid; clicks on any other
    ''' column do nothing. The batch reference and supplier ID always come from the row that is
    ''' current in the CurrencyManager.
    ''' </summary>
    Private Sub dgvPOBatchDetails_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPOBatchDetails.CellClick
        Try
            Dim dtPODetails As New DataTable
            Dim i As Integer = 0
            ' One dialog instance serves whichever export branch runs; each branch sets the same
            ' extension and filter before showing it.
            Dim saveFile As New SaveFileDialog
            Dim sFileName As String
            ' The row data is taken from this manager's Current position rather than from
            ' e.RowIndex, so it depends on the manager's position following the clicked row. It is
            ' fetched before the column check, so it runs on every click.
            Dim currencyMngr As CurrencyManager = DirectCast(Me.BindingContext.Item(CType(dgvPOBatchDetails.DataSource, DataView)), CurrencyManager)
            ' Column indexes follow the order in CreateGridColumnStyle: 5 is View Orders and 6 is
            ' Export Orders. RowIndex -1 is the header row. Reordering the columns there requires
            ' changing these numbers.
            If e.ColumnIndex = 5 And e.RowIndex <> -1 Then                      'if VIEW is clicked
                ' Both values come from the bound row's underlying columns and not from the
                ' visible cells; the Integer conversion of SupplierID throws on a value that
                ' cannot convert, which the Catch below reports.
                Dim PoBatchReference As String = CType(currencyMngr.Current, DataRowView).Item("BatchReference") 'get PO reference
                Dim strSupplierID As Integer = CType(currencyMngr.Current, DataRowView).Item("SupplierID")       'get Supplier ID
                Dim frm As New frmPOSearch
                frm.CallingForm = Me
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterParent
                ' The order search form receives the supplier and batch reference to look up, and
                ' the modal call blocks until it closes.
                frm.SupplierID = strSupplierID
                frm.POBatchReference = PoBatchReference
                frm.ShowDialog()
                frm.Dispose()
            ElseIf e.ColumnIndex = 6 And e.RowIndex <> -1 Then                  'if EXPORT is clicked
                ' Fetches the export column layout for this dealer. Whether it returns Nothing, an
                ' empty table or rows decides which of the three export paths runs.
                Dim dsExportFileColumn As DataSet = Common.oWS.ExportFileColumnList(1, cSession.DealerCode)
                If dsExportFileColumn Is Nothing = False Then
                    ' At least one configured export column means one file per purchase order; an
                    ' empty list falls to the matrix file in the Else below.
                    If dsExportFileColumn.Tables("tblExportFileColumn").Rows.Count > 0 = True Then
                        Dim PoBatchReference As String = CType(currencyMngr.Current, DataRowView).Item("BatchReference")
                        Dim strSupplierID As Integer = CType(currencyMngr.Current, DataRowView).Item("SupplierID")
                        ' Fetches the full batch details. A Nothing result skips the export
                        ' silently, without a dialog or message.
                        dsResult = Common.oWS.PurchaseOrderBatchDetailsSearch(strSupplierID, PoBatchReference, cSession.DealerCode)
                        If dsResult Is Nothing = False Then
                            Dim filecount As Integer = 0
                            With saveFile
                                ' With the dialog's default AddExtension behaviour, a typed name
                                ' without an extension gets .csv added, which the extension split
                                ' below relies on.
                                .DefaultExt = "csv"
                                .Filter = "CSV files (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
                                .FilterIndex = 1
                            End With

                            ' Cancelling ends the handler before any file is created.
                            If saveFile.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                            sFileName = Trim(saveFile.FileName)

                            Dim strremovefileext As String

                            ' Takes the file name without its folder: reverse the path, keep the
                            ' text before the first backslash, and reverse it back. Example:
                            ' C:\Out\batch.csv reversed is vsc.hctab\tuO\:C, the backslash is at
                            ' position 10, Mid keeps positions 1 to 9 (vsc.hctab), and reversing
                            ' gives batch.csv.
                            Dim strfileName As String = StrReverse(Mid$(StrReverse(saveFile.FileName), 1, InStr(StrReverse(saveFile.FileName), "\", CompareMethod.Text) - 1))
                            ' Extension including its dot, taken from the last dot, so
                            ' batch.v2.csv gives .csv.
                            Dim strFileExt As String = strfileName.Substring(strfileName.LastIndexOf("."))


                            Dim pathonly As String = saveFile.FileName.Substring(0, saveFile.FileName.LastIndexOf("\") + 1)

                            ' Each row of the fourth table of the details result is treated as one
                            ' purchase order and produces one file from its PurchaseOrderID and
                            ' SupplierID.
                            For Each dr As DataRow In dsResult.Tables(3).Rows
                                filecount = filecount + 1

                                ' Recomputed from the bare name on every pass, so each counter is
                                ' appended to batch and never to the previous pass's result.
                                strremovefileext = strfileName.Substring(0, strfileName.LastIndexOf("."))

                                strremovefileext &= (filecount).ToString

                                ' Example: choosing C:\Out\batch.csv for a batch of three orders
                                ' writes C:\Out\batch1.csv, C:\Out\batch2.csv and
                                ' C:\Out\batch3.csv; nothing is written under the chosen name
                                ' itself. StreamWriter overwrites any existing file with these
                                ' names.
                                sFileName = pathonly & strremovefileext & strFileExt
                                ' The same column-list DataSet is passed for every order and
                                ' merged into each order's own data inside PrintPOForSO.
                                Call PrintPOForSO(True, dr.Item("PurchaseOrderID"), dr.Item("SupplierID"), dsExportFileColumn, sFileName, True)
                            Next
                            ' The count is the number of loop passes. Errors inside a single
                            ' export are shown by ExportTo_CSV_SO_New and not passed back, so the
                            ' count does not show whether each file was written.
                            MessageBox.Show("Batch Details Exported Successfully with " & filecount.ToString & " CSV Files", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        ' Matrix export used when the column list has no rows: one file where the
                        ' rows of Tables(2) are products, the rows of Tables(1) supply the site
                        ' columns, and Tables(0) supplies the quantity at each product and site
                        ' pair.
                        Dim PoBatchReference As String = CType(currencyMngr.Current, DataRowView).Item("BatchReference")
                        Dim strSupplierID As Integer = CType(currencyMngr.Current, DataRowView).Item("SupplierID")
                        ' Tables(1) is read on the next line before the Nothing test further down,
                        ' so a Nothing result ends in the Catch at the bottom.
                        dsResult = Common.oWS.PurchaseOrderBatchDetailsSearch(strSupplierID, PoBatchReference, cSession.DealerCode)
                        Dim numSo As Integer = dsResult.Tables(1).Rows.Count
                        With saveFile
                            .DefaultExt = "csv"
                            .Filter = "CSV files (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
                            .FilterIndex = 1
                        End With
                        If saveFile.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                        sFileName = Trim(saveFile.FileName)
                        ' The writer is created only once the user has picked a name;
                        ' StreamWriter(path) creates the file or replaces its contents.
                        Dim filestream As New System.IO.StreamWriter(sFileName)
                        ' Read once here, so the header and every product line agree on whether
                        ' the Unit Cost column is present.
                        Dim blnCostShow As Boolean = mCommon.IsCostShow

                        If Not (dsResult Is Nothing) AndAlso Not (dsResult.Tables(0) Is Nothing) Then
                            ' Header labels pass through mCommon.TranslateText. Example with cost
                            ' shown and two sites named N1 and N2: the first line becomes Supplier
                            ' Product Code,Description,Unit Cost,N1,N2 after the loop below.
                            filestream.Write(mCommon.TranslateText("Supplier Product Code", "") & ",")
                            filestream.Write(mCommon.TranslateText("Description", "") & ",")
                            If (blnCostShow) Then filestream.Write(mCommon.TranslateText("Unit Cost", ""))

                            ' Each site is written as a leading comma followed by its name, so the
                            ' names line up after the fixed columns in the order of Tables(1).
                            For Each drSupplier As DataRow In dsResult.Tables(1).Rows
                                filestream.Write(",")
                                filestream.Write(String.Format("{0}", drSupplier.Item("Name").ToString))
                            Next

                            ' Writes the writer's own NewLine sequence, ending the header line.
                            filestream.Write(filestream.NewLine)
                            ' The second line starts with two empty cells; with the cost column
                            ' shown and two sites, the loop below completes it as ,,,S1,S2,
                            ' placing each SupplierSiteCode under its site name.
                            filestream.Write(",,")

                            For Each drSupplier As DataRow In dsResult.Tables(1).Rows
                                ' Option Compare Text makes this comparison case-insensitive, and
                                ' Trim makes a name of only spaces count as blank; a blank name
                                ' still writes a comma so later site codes keep their positions.
                                If Trim(drSupplier.Item("Name").ToString) = "" Then
                                    filestream.Write(",")
                                Else
                                    filestream.Write(",")
                                    filestream.Write(String.Format("{0}", drSupplier.Item("SupplierSiteCode").ToString))
                                End If
                            Next

                            ' The newline is written before each product rather than after it, so
                            ' the file ends without a trailing line break.
                            For Each dr As DataRow In dsResult.Tables(2).Rows
                                filestream.Write(filestream.NewLine)
                                filestream.Write(String.Format("{0}", dr.Item("ProductCode").ToString))
                                filestream.Write(",")
                                filestream.Write(String.Format("{0}", dr.Item("ProductName").ToString))
                                filestream.Write(",")
                                ' The price cell is written only when cost is shown, matching the
                                ' Unit Cost header label.
                                If (blnCostShow) Then
                                    filestream.Write(String.Format("{0}", dr.Item("ProductPrice").ToString))
                                    filestream.Write(",")
                                End If

                                For Each drSupplier As DataRow In dsResult.Tables(1).Rows
                                    ' Builds a filter such as ProductID = 12 and SiteID = 3 from
                                    ' the two values; only the first matching row's quantity is
                                    ' written. The values are placed in the expression unquoted,
                                    ' so they must be numeric for the filter to parse.
                                    Dim drResult As DataRow() = dsResult.Tables(0).Select(" ProductID = " & dr("ProductID") & " and SiteID = " & drSupplier.Item("SiteID"))
                                    ' No matching row gives an empty cell, so every product line
                                    ' has one cell per site in header order, each followed by a
                                    ' comma.
                                    If drResult.Length = 0 Then
                                        filestream.Write(",")
                                    Else
                                        filestream.Write(String.Format("{0}", drResult(0).Item("quantity")))
                                        filestream.Write(",")
                                    End If
                                Next

                            Next

                            ' Closing flushes the buffered text to disk. Only the success path
                            ' closes this writer.
                            filestream.Close()
                            MessageBox.Show("Batch Details Exported Successfully", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                Else
                    ' Runs when the column-list call returns Nothing and writes the same
                    ' product-by-site matrix as the empty-list branch above.
                    Dim PoBatchReference As String = CType(currencyMngr.Current, DataRowView).Item("BatchReference")
                    Dim strSupplierID As Integer = CType(currencyMngr.Current, DataRowView).Item("SupplierID")
                    ' The batch reference and supplier ID come from the current row, as in the
                    ' other two paths.
                    dsResult = Common.oWS.PurchaseOrderBatchDetailsSearch(strSupplierID, PoBatchReference, cSession.DealerCode)
                    Dim numSo As Integer = dsResult.Tables(1).Rows.Count
                    With saveFile
                        .DefaultExt = "csv"
                        .Filter = "CSV files (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"
                        .FilterIndex = 1
                    End With
                    If saveFile.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    sFileName = Trim(saveFile.FileName)
                    ' As above, the file is created or overwritten only after a name is chosen.
                    Dim filestream As New System.IO.StreamWriter(sFileName)
                    Dim blnCostShow As Boolean = mCommon.IsCostShow

                    If Not (dsResult Is Nothing) AndAlso Not (dsResult.Tables(0) Is Nothing) Then
                        filestream.Write(mCommon.TranslateText("Supplier Product Code", "") & ",")
                        filestream.Write(mCommon.TranslateText("Description", "") & ",")
                        If (blnCostShow) Then filestream.Write(mCommon.TranslateText("Unit Cost", ""))

                        For Each drSupplier As DataRow In dsResult.Tables(1).Rows
                            filestream.Write(",")
                            filestream.Write(String.Format("{0}", drSupplier.Item("Name").ToString))
                        Next

                        filestream.Write(filestream.NewLine)
                        filestream.Write(",,")

                        ' Second line: site codes below their site names, with an empty cell for
                        ' sites whose name is blank.
                        For Each drSupplier As DataRow In dsResult.Tables(1).Rows
                            If Trim(drSupplier.Item("Name").ToString) = "" Then
                                filestream.Write(",")
                            Else
                                filestream.Write(",")
                                filestream.Write(String.Format("{0}", drSupplier.Item("SupplierSiteCode").ToString))
                            End If
                        Next

                        ' One line per product row of Tables(2), each starting with a newline, so
                        ' the file has no final line break.
                        For Each dr As DataRow In dsResult.Tables(2).Rows
                            filestream.Write(filestream.NewLine)
                            filestream.Write(String.Format("{0}", dr.Item("ProductCode").ToString))
                            filestream.Write(",")
                            filestream.Write(String.Format("{0}", dr.Item("ProductName").ToString))
                            filestream.Write(",")
                            If (blnCostShow) Then
                                filestream.Write(String.Format("{0}", dr.Item("ProductPrice").ToString))
                                filestream.Write(",")
                            End If

                            For Each drSupplier As DataRow In dsResult.Tables(1).Rows
                                ' Quantity lookup by product and site, using the first match only;
                                ' a missing pair leaves the cell empty.
                                Dim drResult As DataRow() = dsResult.Tables(0).Select(" ProductID = " & dr("ProductID") & " and SiteID = " & drSupplier.Item("SiteID"))
                                If drResult.Length = 0 Then
                                    filestream.Write(",")
                                Else
                                    filestream.Write(String.Format("{0}", drResult(0).Item("quantity")))
                                    filestream.Write(",")
                                End If
                            Next

                        Next

                        ' Flushes and releases the file before the success message is shown.
                        filestream.Close()
                        MessageBox.Show("Batch Details Exported Successfully", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Initial date-picker state for the form: unchecked and enabled. The Load handler then
    ''' disables both pickers.
    ''' </summary>
    Private Sub UISettings()
        Try
            ' CheckDatePicker rethrows its exceptions, so any failure in it ends up in this
            ' message box.
            Call CheckDatePicker(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the batch grid's columns from scratch and applies the shared styling. Both the Load
    ''' handler and every search call it, so whatever this builds is what CellClick's column indexes
    ''' refer to.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            With dgvPOBatchDetails
                .AllowUserToAddRows = False
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .ScrollBars = ScrollBars.Both
                .RowHeadersVisible = True
                .RowHeadersWidth = 22
                .ColumnHeadersHeight = 30
                ' Single full-row selection keeps one current row, the one CellClick reads from
                ' the CurrencyManager.
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                With .Columns
                    ' Clearing first stops repeated calls from adding duplicate columns.
                    .Clear()
                    ' The order of these Add calls fixes the column indexes CellClick tests:
                    ' Supplier 0, Batch Ref. 1, Order Date 2, Value 3, Created By 4, View Orders
                    ' 5, Export Orders 6.
                    .Add(mCommon.AddDataGridViewColumn("Supplier", "Name", 160, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Batch Ref.", "BatchReference", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Order Date", "OrderDate", 125, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    ' The Value column's format string is built from the session currency symbol
                    ' followed by #0.00.
                    .Add(mCommon.AddDataGridViewColumn("Value", "Total", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol + "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Created By", "FirstName", 125, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    ' Both link columns are bound to the View and Export text columns that
                    ' btnSearch adds to the search result.
                    .Add(mCommon.AddDataGridViewColumn("View Orders", "View", 110, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Export Orders", "Export", 110, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End With
                ' Shared styling is applied after the columns exist, so it reaches all seven of
                ' them.
                mCommon.GridStyling(dgvPOBatchDetails)
                ' The column named Total is shown or hidden by the same mCommon.IsCostShow flag
                ' that controls the cost column in the matrix export.
                dgvPOBatchDetails.Columns("Total").Visible = mCommon.IsCostShow
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets both pickers' checked state together and enables them only when unchecked: True gives
    ''' ticked, locked pickers for the preset ranges, and False gives unticked, editable pickers.
    ''' </summary>
    Private Sub CheckDatePicker(ByVal blnValue As Boolean)
        Try
            dtpFromDate.Checked = blnValue
            dtpToDate.Checked = blnValue

            ' Enabled is always the opposite of Checked after this call, so a user cannot edit a
            ' range that a preset has filled in.
            dtpFromDate.Enabled = Not (blnValue)
            dtpToDate.Enabled = Not (blnValue)
        Catch ex As Exception
            ' The exception is passed on to the caller, whose own Catch shows the message.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form; no export or search state is saved.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            'close
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exports one purchase order to the given file: fetches its data, adds the export column
    ''' layout to it, and hands both to ExportTo_CSV_SO_New. The confirmation and email parameters
    ''' are accepted here but do not change what this code does.
    ''' </summary>
    Private Sub PrintPOForSO(ByVal bGetUserConfirmation As Boolean, ByVal iPurchaseOrderID As Integer, ByVal iSupplierID As Integer, ByVal dsExportFileColumn As DataSet, ByVal strFileName As String, Optional ByVal bEmail As Boolean = False)
        'this procedure is used to export a PurchaseOrder to a CSV file
        'ACCEPT iPurchaseOrderID as parameter number 

        Try
            Dim ds As DataSet
            ' Called once per purchase order, so a batch of N orders makes N web service calls. A
            ' Nothing result makes the Merge below throw, which the Catch reports.
            ds = Common.oWS.PurchaseOrderSelectForMail(iPurchaseOrderID, cSession.DealerCode)
            ' Merging puts the tblExportFileColumn table into the same DataSet as the order
            ' tables, so ExportTo_CSV_SO_New can reach all of them by name from one argument.
            ds.Merge(dsExportFileColumn)
            'create the CSV file
            ExportTo_CSV_SO_New(ds, strFileName, iSupplierID)
        Catch exp As Exception
            ' The cursor is reset here and again in Finally, so it is back to the default whether
            ' or not an error occurs.
            Cursor.Current = Cursors.Default
            MessageBox.Show(exp.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes one purchase order as CSV: a header line of the configured column display names, one
    ''' data line per PurchaseOrderDetail row with cells chosen by each column's
    ''' ExportFileColoumnID, and, when delivery method is not exported as a column, delivery-charge
    ''' lines built from the same layout. The bHasMultipleSOs flag selects between one delivery line
    ''' for the whole order and one per sale order.
    ''' </summary>
    Public Sub ExportTo_CSV_SO_New(ByVal dsPO As DataSet, ByVal strFileName As String, ByVal iSupplierID As Integer)
        'this procedure is used to export PO to CSV file
        'ACCEPT DsPO as Parameter DataSet containing PurchaseOrder Information
        'strFileName as Parameter string containing CSV file Name
        Me.Cursor = Cursors.WaitCursor
        ' Declared outside the Try so Finally can close the file after a failure partway through
        ' writing.
        Dim filestream As System.IO.StreamWriter = Nothing
        Try
            ' x holds the current ExportFileColoumnID; m walks the header loop, i the detail rows,
            ' and y the columns within a line.
            Dim i, j, x, y, m As Integer
            Dim objstringbulider As System.Text.StringBuilder
            ' A DBNull flag counts as 0. A value of 0 selects the single-sale-order layout, with
            ' at most one delivery line; any other value selects the per-sale-order layout in the
            ' Else.
            If IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0).Item("bHasMultipleSOs")) = True, 0, dsPO.Tables("PurchaseOrder").Rows(0).Item("bHasMultipleSOs")) = 0 Then
                ' StreamWriter(path) creates the file or replaces an existing one before any line
                ' is written.
                filestream = New System.IO.StreamWriter(strFileName)
                ' blnAddDeliveryMethod decides whether ID 20 (the DeliveryMethod column) appears
                ' in the header and data lines; blnDeliveryMethodUsedAsColumn, once True,
                ' suppresses the separate delivery-charge line after the data lines.
                Dim blnDeliveryMethodUsedAsColumn As Boolean = False
                Dim blnAddDeliveryMethod As Boolean = False
                ' One header cell per configured column, in table order; that same order drives
                ' every data line below.
                For m = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                    x = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColoumnID")) = True, 0, dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColoumnID"))

                    ' ID 20 is the only column whose header depends on settings: its flag comes
                    ' from the column list and can be forced on by the session's EBusinessProcess
                    ' entry checked below.
                    If x = 20 Then
                        ' The column's own bUsedInFile value, with DBNull read as off.
                        blnAddDeliveryMethod = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(m).Item("bUsedInFile")) = True, 0, dsPO.Tables("tblExportFileColumn").Rows(m).Item("bUsedInFile"))
                        ' Looks for the session EBusinessProcess entry with ID 9; without one, the
                        ' bUsedInFile flag alone decides.
                        If cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9").Length > 0 Then
                            ' This writes the form-level intSupplierID, the field btnSearch sends
                            ' to the web service, so a later search uses this value until a
                            ' supplier is picked again.
                            intSupplierID = IIf(IsDBNull(cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0).Item("SupplierID")) = True, 0, cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0).Item("SupplierID"))
                            ' The entry's bSendDeliveryMethodasColumn flag applies only when its
                            ' SupplierID equals the supplier of the order being exported.
                            If iSupplierID = intSupplierID Then
                                blnDeliveryMethodUsedAsColumn = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0).Item("bSendDeliveryMethodasColumn")
                                If blnDeliveryMethodUsedAsColumn Then
                                    blnAddDeliveryMethod = True
                                End If
                            End If
                        End If
                        ' When off, ID 20 gets no header cell, and its data cells below are
                        ' skipped too, so the line widths still match.
                        If blnAddDeliveryMethod Then
                            filestream.Write(IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColumnDisplayName")) = True, "", dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColumnDisplayName")).ToString.Replace(",", " ") & ",")
                        End If
                    Else
                        ' Commas in display names become spaces so each name stays one CSV cell;
                        ' every cell, including the last, ends with a comma.
                        filestream.Write(IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColumnDisplayName")) = True, "", dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColumnDisplayName")).ToString.Replace(",", " ") & ",")
                    End If

                Next m
                ' The header line ends with CR LF, the same line ending as every data line.
                filestream.Write(ControlChars.CrLf)
                ' One output line per detail row. With no detail rows only the header is written,
                ' and the delivery check below then reads Rows(0), which throws and ends in the
                ' Catch.
                For i = 0 To dsPO.Tables("PurchaseOrderDetail").Rows.Count - 1
                    ' A fresh builder per line, written out in one call once every configured
                    ' column has been appended.
                    objstringbulider = New System.Text.StringBuilder
                    For y = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                        x = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(y).Item("ExportFileColoumnID")) = True, 0, dsPO.Tables("tblExportFileColumn").Rows(y).Item("ExportFileColoumnID"))
                        ' Each configured ID appends one field and a comma. An ID with no case
                        ' here, including a DBNull ID read as 0, appends nothing to the data line.
                        Select Case x
                            ' ID 1 comes from the single PurchaseOrder row, so every line repeats
                            ' the order's Reference.
                            Case 1
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")) = True, "", dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 2
                                ' IDs 2 to 19 and 21 to 24 read the current detail row; each
                                ' DBNull becomes an empty cell and commas inside values become
                                ' spaces.
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderRef")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderRef")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 3
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DealerAccountNo")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DealerAccountNo")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 4
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Title")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Title")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 5
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerName")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerName")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 6
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CompanyName")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CompanyName")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 7
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine1")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine1")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 8
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine2")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine2")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 9
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine3")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine3")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 10
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine4")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine4")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 11
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine5")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine5")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 12
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("City")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("City")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 13
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("County/State")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("County/State")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 14
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("PostCode")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("PostCode")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 15
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerPhoneNumber")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerPhoneNumber")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 16
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InvoiceNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InvoiceNote")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 17
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InternalNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InternalNote")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 18
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryNote")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 19
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("ProductCode")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("ProductCode")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 20
                                ' ID 20 writes the DeliveryMethod cell only when its header was
                                ' written. Writing it marks delivery method as already exported,
                                ' which suppresses the separate delivery line after the loop.
                                If blnAddDeliveryMethod Then
                                    blnDeliveryMethodUsedAsColumn = True
                                    objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")).ToString.Replace(",", " "))
                                    objstringbulider.Append(",")
                                End If
                            Case 21
                                ' ID 21 is the ordered quantity on normal lines; the delivery line
                                ' writes the literal 1 in this position.
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("POQty")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("POQty")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 22
                                ' Val turns the value, or an empty string for DBNull, into a
                                ' number formatted with two decimals after the session currency
                                ' symbol. Example: 12.5 becomes the symbol followed by 12.50;
                                ' DBNull becomes the symbol followed by 0.00. Commas are not
                                ' replaced here.
                                objstringbulider.Append(cSession.CurrencySymbol & Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SupplierCost")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SupplierCost"))), "###0.00").ToString)
                                objstringbulider.Append(",")
                            Case 23
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("BANReference")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("BANReference")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 24
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Email")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Email")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                        End Select
                    Next y
                    ' The line is written once the builder holds all configured cells.
                    filestream.Write(objstringbulider.ToString)
                    filestream.Write(ControlChars.CrLf)
                Next i
                ' Single-sale-order layout: when delivery method was not exported as a column, one
                ' extra line for the delivery charge is added after all detail lines.
                If blnDeliveryMethodUsedAsColumn = False Then
                    ' The charge line is written only if the first detail row has a non-empty
                    ' DeliveryMethod; this needs at least one detail row to exist.
                    If Not (IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("DeliveryMethod")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("DeliveryMethod")).ToString.Replace(",", " ") = "") Then
                        For j = 0 To dsPO.Tables("PurchaseOrderDetail").Rows.Count - 1
                            objstringbulider = New System.Text.StringBuilder
                            For y = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                                x = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(y).Item("ExportFileColoumnID")) = True, 0, dsPO.Tables("tblExportFileColumn").Rows(y).Item("ExportFileColoumnID"))
                                Select Case x
                                    ' The charge line reuses the column layout but always reads
                                    ' detail row 0, so header fields such as the references,
                                    ' customer and address match the first detail line.
                                    Case 1
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")) = True, "", dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 2
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("SaleOrderRef")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("SaleOrderRef")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 3
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("DealerAccountNo")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("DealerAccountNo")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 4
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("Title")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("Title")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 5
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("CustomerName")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("CustomerName")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 6
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("CompanyName")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("CompanyName")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 7
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("AddressLine1")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("AddressLine1")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 8
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("AddressLine2")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("AddressLine2")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 9
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("AddressLine3")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("AddressLine3")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 10
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("AddressLine4")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("AddressLine4")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 11
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("AddressLine5")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("AddressLine5")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 12
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("City")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("City")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 13
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("County/State")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("County/State")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 14
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("PostCode")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("PostCode")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 15
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("CustomerPhoneNumber")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("CustomerPhoneNumber")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 16
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("InvoiceNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("InvoiceNote")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 17
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("InternalNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("InternalNote")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 18
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("DeliveryNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("DeliveryNote")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 19
                                        ' In the charge line the ID 19 position, which holds
                                        ' ProductCode on normal lines, carries the DeliveryMethod
                                        ' text, and ID 20 has no case, so it adds no cell here.
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("DeliveryMethod")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("DeliveryMethod")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 21
                                        ' Quantity 1 for the delivery charge.
                                        objstringbulider.Append("1")
                                        objstringbulider.Append(",")
                                    Case 22
                                        ' The charge line's cost comes from
                                        ' DeliveryMethodSupplierCost instead of SupplierCost, with
                                        ' the same Val and two-decimal formatting.
                                        objstringbulider.Append(cSession.CurrencySymbol & Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("DeliveryMethodSupplierCost")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("DeliveryMethodSupplierCost"))), "###0.00").ToString)
                                        objstringbulider.Append(",")
                                    Case 23
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("BANReference")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("BANReference")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                    Case 24
                                        objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("Email")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(0).Item("Email")).ToString.Replace(",", " "))
                                        objstringbulider.Append(",")
                                End Select
                            Next y
                            filestream.Write(objstringbulider.ToString)
                            filestream.Write(ControlChars.CrLf)
                            ' Exit For stops after the first pass, so exactly one charge line is
                            ' written however many detail rows there are.
                            Exit For
                        Next j
                    End If
                End If
                ' Closed here on success; Finally closes it again, which a StreamWriter allows.
                filestream.Close()
            Else
                ' Per-sale-order layout: same header and data cells as above, but a
                ' delivery-charge line follows the last detail row of each sale order instead of
                ' one line for the whole order.
                filestream = New System.IO.StreamWriter(strFileName)
                Dim blnDeliveryMethodUsedAsColumn As Boolean = False
                Dim blnAddDeliveryMethod As Boolean = False
                For m = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                    x = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColoumnID")) = True, 0, dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColoumnID"))

                    If x = 20 Then
                        blnAddDeliveryMethod = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(m).Item("bUsedInFile")) = True, 0, dsPO.Tables("tblExportFileColumn").Rows(m).Item("bUsedInFile"))
                        If cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9").Length > 0 Then
                            intSupplierID = IIf(IsDBNull(cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0).Item("SupplierID")) = True, 0, cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0).Item("SupplierID"))
                            If iSupplierID = intSupplierID Then
                                blnDeliveryMethodUsedAsColumn = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = 9")(0).Item("bSendDeliveryMethodasColumn")
                                If blnDeliveryMethodUsedAsColumn Then
                                    blnAddDeliveryMethod = True
                                End If
                            End If
                        End If
                        If blnAddDeliveryMethod Then
                            filestream.Write(IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColumnDisplayName")) = True, "", dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColumnDisplayName")).ToString.Replace(",", " ") & ",")
                        End If
                    Else
                        filestream.Write(IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColumnDisplayName")) = True, "", dsPO.Tables("tblExportFileColumn").Rows(m).Item("ExportFileColumnDisplayName")).ToString.Replace(",", " ") & ",")
                    End If

                Next m
                filestream.Write(ControlChars.CrLf)
                ' Detail rows are expected to be grouped by SaleOrderID, because the charge line
                ' is triggered where that ID changes between neighbouring rows.
                For i = 0 To dsPO.Tables("PurchaseOrderDetail").Rows.Count - 1
                    objstringbulider = New System.Text.StringBuilder
                    For y = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                        x = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(y).Item("ExportFileColoumnID")) = True, 0, dsPO.Tables("tblExportFileColumn").Rows(y).Item("ExportFileColoumnID"))
                        Select Case x
                            Case 1
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")) = True, "", dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 2
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderRef")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderRef")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 3
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DealerAccountNo")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DealerAccountNo")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 4
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Title")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Title")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 5
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerName")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerName")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 6
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CompanyName")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CompanyName")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 7
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine1")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine1")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 8
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine2")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine2")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 9
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine3")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine3")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 10
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine4")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine4")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 11
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine5")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine5")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 12
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("City")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("City")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 13
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("County/State")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("County/State")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 14
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("PostCode")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("PostCode")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 15
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerPhoneNumber")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerPhoneNumber")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 16
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InvoiceNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InvoiceNote")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 17
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InternalNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InternalNote")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 18
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryNote")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 19
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("ProductCode")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("ProductCode")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 20
                                If blnAddDeliveryMethod Then
                                    blnDeliveryMethodUsedAsColumn = True
                                    objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")).ToString.Replace(",", " "))
                                    objstringbulider.Append(",")
                                End If
                            Case 21
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("POQty")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("POQty")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 22
                                objstringbulider.Append(cSession.CurrencySymbol & Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SupplierCost")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SupplierCost"))), "###0.00").ToString)
                                objstringbulider.Append(",")
                            Case 23
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("BANReference")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("BANReference")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                            Case 24
                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Email")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Email")).ToString.Replace(",", " "))
                                objstringbulider.Append(",")
                        End Select
                    Next y
                    filestream.Write(objstringbulider.ToString)
                    filestream.Write(ControlChars.CrLf)
                    ' This check runs after each data line, so a DeliveryMethod column written by
                    ' ID 20 on the first line already suppresses every charge line.
                    If blnDeliveryMethodUsedAsColumn = False Then
                        ' A row whose DeliveryMethod is empty or DBNull never gets a charge line,
                        ' even if it is the last row of its sale order.
                        If Not (IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")).ToString.Replace(",", " ") = "") Then
                            ' True when row i + 1 exists, that is i + 1 is at most Rows.Count - 1;
                            ' otherwise row i is the last row and the Else writes its charge line.
                            If Not (dsPO.Tables("PurchaseOrderDetail").Rows.Count - 1 < (i + 1)) Then
                                ' DBNull SaleOrderIDs count as 0. Example: rows with sale orders
                                ' 5, 5 and 7 give a charge line for 5 after the second row, where
                                ' the ID changes, and one for 7 after the third row as the last
                                ' row.
                                If IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderID")) = True, 0, dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderID")) <> IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i + 1).Item("SaleOrderID")) = True, 0, dsPO.Tables("PurchaseOrderDetail").Rows(i + 1).Item("SaleOrderID")) Then
                                    ' The charge line for this sale order reads row i, the last
                                    ' row of its group, for every field.
                                    objstringbulider = New System.Text.StringBuilder
                                    For y = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                                        x = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(y).Item("ExportFileColoumnID")) = True, 0, dsPO.Tables("tblExportFileColumn").Rows(y).Item("ExportFileColoumnID"))
                                        Select Case x
                                            Case 1
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")) = True, "", dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 2
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderRef")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderRef")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 3
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DealerAccountNo")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DealerAccountNo")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 4
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Title")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Title")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 5
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerName")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerName")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 6
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CompanyName")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CompanyName")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 7
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine1")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine1")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 8
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine2")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine2")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 9
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine3")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine3")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 10
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine4")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine4")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 11
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine5")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine5")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 12
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("City")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("City")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 13
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("County/State")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("County/State")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 14
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("PostCode")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("PostCode")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 15
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerPhoneNumber")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerPhoneNumber")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 16
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InvoiceNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InvoiceNote")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 17
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InternalNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InternalNote")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 18
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryNote")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            ' As in the single-sale-order charge line, the ID 19
                                            ' position carries DeliveryMethod, 21 carries 1 and 22
                                            ' carries DeliveryMethodSupplierCost.
                                            Case 19
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 21
                                                objstringbulider.Append("1")
                                                objstringbulider.Append(",")
                                            Case 22
                                                objstringbulider.Append(cSession.CurrencySymbol & Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethodSupplierCost")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethodSupplierCost"))), "###0.00").ToString)
                                                objstringbulider.Append(",")
                                            Case 23
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("BANReference")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("BANReference")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                            Case 24
                                                objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Email")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Email")).ToString.Replace(",", " "))
                                                objstringbulider.Append(",")
                                        End Select
                                    Next y
                                    filestream.Write(objstringbulider.ToString)
                                    filestream.Write(ControlChars.CrLf)
                                End If
                            Else
                                ' Last detail row: its sale order always gets a charge line,
                                ' because no following row exists to compare with.
                                objstringbulider = New System.Text.StringBuilder
                                For y = 0 To dsPO.Tables("tblExportFileColumn").Rows.Count - 1
                                    x = IIf(IsDBNull(dsPO.Tables("tblExportFileColumn").Rows(y).Item("ExportFileColoumnID")) = True, 0, dsPO.Tables("tblExportFileColumn").Rows(y).Item("ExportFileColoumnID"))
                                    Select Case x
                                        Case 1
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")) = True, "", dsPO.Tables("PurchaseOrder").Rows(0).Item("Reference")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 2
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderRef")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("SaleOrderRef")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 3
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DealerAccountNo")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DealerAccountNo")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 4
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Title")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Title")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 5
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerName")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerName")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 6
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CompanyName")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CompanyName")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 7
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine1")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine1")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 8
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine2")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine2")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 9
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine3")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine3")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 10
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine4")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine4")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 11
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine5")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("AddressLine5")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 12
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("City")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("City")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 13
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("County/State")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("County/State")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 14
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("PostCode")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("PostCode")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 15
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerPhoneNumber")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("CustomerPhoneNumber")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 16
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InvoiceNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InvoiceNote")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 17
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InternalNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("InternalNote")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 18
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryNote")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryNote")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 19
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethod")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 21
                                            objstringbulider.Append("1")
                                            objstringbulider.Append(",")
                                        Case 22
                                            objstringbulider.Append(cSession.CurrencySymbol & Format(Val(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethodSupplierCost")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("DeliveryMethodSupplierCost"))), "###0.00").ToString)
                                            objstringbulider.Append(",")
                                        Case 23
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("BANReference")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("BANReference")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                        Case 24
                                            objstringbulider.Append(IIf(IsDBNull(dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Email")) = True, "", dsPO.Tables("PurchaseOrderDetail").Rows(i).Item("Email")).ToString.Replace(",", " "))
                                            objstringbulider.Append(",")
                                    End Select
                                Next y
                                ' The charge line goes straight after the last data line of its
                                ' sale order.
                                filestream.Write(objstringbulider.ToString)
                                filestream.Write(ControlChars.CrLf)
                            End If
                        End If
                    End If
                Next i
                ' Closed on success; Finally repeats the Close.
                filestream.Close()
            End If
        Catch exp As Exception
            ' Errors are shown here and not rethrown, so neither PrintPOForSO nor the batch loop
            ' that called it learns that this file failed, and the loop goes on to the next order.
            MsgBox(exp.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            ' Releases the file handle on every path, including after a partial write, and
            ' restores the cursor set to WaitCursor at entry.
            If filestream IsNot Nothing Then filestream.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Deletes a file and swallows any error, so a missing, locked or protected file makes no
    ''' difference to the caller.
    ''' </summary>
    Private Sub DeleteFile(ByVal filename As String)
        'delete file 
        Try
            ' Kill also accepts wildcard patterns, so a name containing * or ? removes every
            ' matching file in that folder.
            Kill(filename)
        Catch e As Exception
            'ignore any exception and continue
        End Try
    End Sub
End Class
