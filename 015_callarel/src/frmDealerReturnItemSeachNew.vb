' A dialog that searches a dealer's returnable sale items through the web service, lets the user
' tick rows and set return quantities, and hands the ticked rows back to the owning form. The
' owner writes the dealer through the default property before the form loads. Load fills the two
' filter combos, builds the grid columns, then runs LoadData, which fetches into mds, and
' LoadDealerReturnSearchresults, which binds a filtered view of it; the Filter button repeats
' those last two steps. Cell edits clamp Quantity, and OK passes the rows whose Selected is 1 to
' the owner. Option Compare Text makes string comparisons, such as the empty check on
' TrackableDetail, case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmDealerReturnItemSeachNew
    ''' <summary>
    ''' Written only through the default property and sent to ListDealerReturnItems; stays 0 if the
    ''' owner never sets it.
    ''' </summary>
    Dim mDealerId As Integer
    ''' <summary>
    ''' Results of the last search; LoadData clears it before each call, so a failed call leaves
    ''' Nothing rather than stale rows.
    ''' </summary>
    Dim mds As DataSet
    ''' <summary>
    ''' Stays Nothing when no results could be bound, which btnOK_Click uses to close without
    ''' passing anything back.
    ''' </summary>
    Dim mdvResults As DataView
    Dim IsTrackable As Boolean
    Dim mdrSelectItem() As DataRow
    ''' <summary>
    ''' Used as form(name) = id, storing the id and showing the name; it must be set before Load,
    ''' since Load searches with mDealerId at once.
    ''' </summary>
    Default Public WriteOnly Property dealer(ByVal DealerName As String) As Integer
        Set(ByVal value As Integer)
            mDealerId = value
            lblDealer.Text = DealerName
        End Set
    End Property
    Private Sub ListProductDepartment()
        Try
            Dim drNew As DataRow
            Dim ds As DataSet
            ds = Common.oWS.DepartmentList(cSession.DealerCode)
            ' A placeholder row with ID 0 is inserted at index 0 and selected, so 0 is what
            ' LoadData sends while the user leaves this filter unset.
            drNew = ds.Tables(0).NewRow
            drNew.Item("DepartmentID") = 0
            drNew.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ds.Tables(0).Rows.InsertAt(drNew, 0)
            With cmbProductDepartment
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub ListProductCategory()
        Try
            Dim drNew As DataRow
            Dim ds As DataSet
            ds = Common.oWS.ProductCategoryList(0, cSession.DealerCode)
            ' Same placeholder scheme as the department list, with ProductCategoryID 0 at index 0.
            drNew = ds.Tables(0).NewRow
            drNew.Item("ProductCategoryID") = 0
            drNew.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ds.Tables(0).Rows.InsertAt(drNew, 0)
            With cmbProductCategory
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvItemSelect)
            ' Only the columns added below are shown. Selected and Quantity are the only two
            ' passing False as the fifth argument, and they are the two values the
            ' CellValueChanged handler reacts to.
            dgvItemSelect.AutoGenerateColumns = False
            dgvItemSelect.EnableHeadersVisualStyles = False
            dgvItemSelect.RowHeadersVisible = True
            dgvItemSelect.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvItemSelect.ScrollBars = ScrollBars.Both
            dgvItemSelect.AllowUserToAddRows = False
            With dgvItemSelect.Columns
                .Add(mCommon.AddDataGridViewColumn("", "Selected", 20, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Product Name", "Name", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Return Quantity", "Quantity", 75, DataGridViewContentAlignment.TopRight, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Invoice Number", "InvoiceReference", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Invoice Quantity", "InvoiceQuantity", 85, DataGridViewContentAlignment.TopRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Sold Date", "SoldDate", 125, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Return Policy", "ReturnType", 100, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Connected Date", "ConnectedDate", 125, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Trackable Details", "TrackableDetail", 560, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub LoadData()
        Try
            Dim _DateFrom As Date
            Dim _DateTo As Date
            ' If either picker is checked, both picker values are used, so checking only the To
            ' date still sends the From picker's value. With neither checked, both dates get the
            ' same fixed 1800-01-01 value.
            If dtpSalesfrom.Checked Or dtpSalesTo.Checked Then
                _DateFrom = dtpSalesfrom.Value
                _DateTo = dtpSalesTo.Value
            Else
                _DateFrom = CDate("1800-01-01")
                _DateTo = CDate("1800-01-01")
            End If
            Cursor.Current = Cursors.WaitCursor
            mds = Nothing
            ' The combo values go through CInt, so this relies on ListProductDepartment and
            ' ListProductCategory having bound the combos first.
            mds = Common.oWS.ListDealerReturnItems(mDealerId, CInt(cmbProductDepartment.SelectedValue), txtTrackableNo.Text, CInt(cmbProductCategory.SelectedValue), txtProduct.Text, txtInvoiceNo.Text, _DateFrom, _DateTo, cSession.DealerCode)
            mCommon.GridStylingSetEditableColor(dgvItemSelect)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' Unlike the other handlers, this one shows the full exception text, stack included.
            MessageBox.Show(ex.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub
    Private Sub LoadDealerReturnSearchresults()
        ' mds is Nothing when LoadData's service call failed; the grid is then cleared instead of
        ' showing the previous search.
        If mds Is Nothing Then
            mdvResults = Nothing
            dgvItemSelect.DataSource = Nothing
            Exit Sub
        End If
        Try
            ' AllowEdit stays on so that ticks and quantities typed into the grid reach the table
            ' rows.
            mdvResults = mds.Tables("tblDealerReturnDetail").DefaultView
            mdvResults.AllowNew = False
            mdvResults.AllowEdit = True
            mdvResults.AllowDelete = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        ' This is the same DefaultView object as mdvResults, so the filter applies to both. It
        ' hides rows where bIntangible is nonzero or invoiceQuantity is 0 or less. If the table is
        ' missing, this line throws to the caller's handler.
        Dim dvFilter As DataView = mds.Tables("tblDealerReturnDetail").DefaultView
        dvFilter.RowFilter = "bIntangible = 0 and invoiceQuantity > 0 "
        dgvItemSelect.DataSource = dvFilter
    End Sub
    Private Sub frmDealerReturnItemSeachNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ListProductDepartment()
            ListProductCategory()
            CreateGridColumnStyle()
            LoadData()
            LoadDealerReturnSearchresults()
            ' The defaults are set after the first search, so that search uses the picker's
            ' designer state. Unchecking From here makes later filters send the fixed date unless
            ' the user ticks a picker.
            dtpSalesfrom.Value = Date.Today.AddDays(-30)
            dtpSalesfrom.Checked = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            LoadData()
            LoadDealerReturnSearchresults()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Works on the binding's current row rather than on e, in two passes: first clamp Quantity,
    ''' then zero it when the row is not ticked. The first pass looks up the row in mds by
    ''' SaleOrderdetailID, and Select(...)(0) throws if no row matches, which the Catch reports.
    ''' </summary>
    Private Sub dgvItemSelect_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItemSelect.CellValueChanged
        Dim mtable As String = "tblDealerReturnDetail"
        Try
            Dim cmQuoteDetail As CurrencyManager = CType(Me.BindingContext(dgvItemSelect.DataSource), CurrencyManager)
            Dim drvQuoteDetail As DataRowView = CType(cmQuoteDetail.Current, DataRowView)
            Dim mSaleOrderDetailID As Integer = CInt(drvQuoteDetail("SaleOrderdetailID"))
            Dim drSaleDetail As DataRow = mds.Tables(mtable).Select("SaleOrderdetailID = " & mSaleOrderDetailID)(0)
            ' A row with any trackable detail is a single tracked unit, so at most 1 may be
            ' returned: Quantity 3 becomes 1.
            If Not IIf(IsDBNull(drvQuoteDetail("TrackableDetail")), "", drvQuoteDetail("TrackableDetail")) = "" Then
                If CInt(IIf(IsDBNull(drvQuoteDetail("Quantity")), 0, drvQuoteDetail("Quantity"))) > 1 Then
                    mCommon.MsgBox("Return quantity cannot exceed the invoiced quantity.", MsgBoxStyle.Information, "calritro connect")
                    drvQuoteDetail("Quantity") = 1
                End If
            Else
                ' Otherwise the cap is the invoiced quantity: with InvoiceQuantity 5, a typed 7
                ' becomes 5. DBNull counts as 0 on both sides.
                If CInt(IIf(IsDBNull(drvQuoteDetail("InvoiceQuantity")), 0, drvQuoteDetail("InvoiceQuantity"))) < CInt(IIf(IsDBNull(drvQuoteDetail("Quantity")), 0, drvQuoteDetail("Quantity"))) Then
                    mCommon.MsgBox("Return quantity cannot exceed the invoiced quantity.", MsgBoxStyle.Information, "calritro connect")
                    drvQuoteDetail("Quantity") = drvQuoteDetail("InvoiceQuantity")
                End If
            End If
            dgvItemSelect.Refresh()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        dgvItemSelect.Refresh()
        Try
            Dim cm As CurrencyManager = CType(Me.BindingContext(dgvItemSelect.DataSource), CurrencyManager)
            Dim drv As DataRowView = CType(cm.Current, DataRowView)
            Dim mID As Integer = CInt(drv("SaleOrderdetailID"))
            Dim dr As DataRow = mds.Tables(mtable).Select("SaleOrderdetailID = " & mID)(0)
            ' Unticking a row forces its Quantity to 0, while a row whose Selected is 1 keeps the
            ' quantity already clamped above.
            If CInt(IIf(IsDBNull(drv("selected")), 0, drv("selected"))) = 1 Then
                drv("Quantity") = drv("Quantity")
            Else
                drv("Quantity") = 0
            End If
            dgvItemSelect.Refresh()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Nothing was bound, so the form closes without giving the owner any selection.
            If mdvResults Is Nothing Then Me.Close() : Exit Sub
            ' Committing here ends any pending row edit, so the last ticked cell is counted by the
            ' Select below.
            mds.AcceptChanges()
            ' Selects from the whole table, not the filtered view, so ticked rows hidden by the
            ' RowFilter are included too.
            Dim drSelected() As DataRow = mds.Tables(0).Select("Selected=1")
            ' If the owner is not a frmDealerReturnNew, the cast throws and the Catch shows the
            ' error, leaving the dialog open.
            CType(CalritroOwner, frmDealerReturnNew).SelectedItems = drSelected
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Closes without passing any selection to the owner.
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
