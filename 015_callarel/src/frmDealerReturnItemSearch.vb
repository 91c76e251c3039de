' Lets the user search a dealer's invoiced sale-order lines through a web service, tick lines and
' set their return quantities in a grid, and then hand the ticked rows back to the owning
' dealer-return form. On load, the dealer, category and department combos are filled, each with a
' "<<Not Set>>" row of ID 0 first. btnFilter_Click then fetches the field ds, and
' LoadDealerReturnSearchresults adds a Selected column and binds a filtered view to the grid. The
' grid edit handlers keep Quantity within the invoiced amount. btnOK_Click depends on a search
' having run: it requires at least one ticked tangible line, and all ticked lines plus the owner's
' existing items must share one exchange rate before it replaces the owner's SelectedItems. Option
' Compare Text makes the string comparisons here, such as the exchange-rate checks,
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Search form opened from frmDealerReturn. Its owner must be a frmDealerReturn, because OK casts
''' CalritroOwner to it and replaces the owner's SelectedItems.
''' </summary>
Public Class frmDealerReturnItemSearch
    Inherits callarel.frmBase

    ''' <summary>
    ''' Result set of the last search, replaced on each Filter click; its tblDealerReturnDetail
    ''' table is what the grid, the select-all check box and OK all read and write.
    ''' </summary>
    Private ds As DataSet
    ''' <summary>
    ''' Default view of tblDealerReturnDetail; it stays Nothing until a search has loaded, which OK
    ''' treats as nothing to return.
    ''' </summary>
    Private dvResults As DataView
    Private IsTrackable As Boolean
    Private drSelectItem() As DataRow

    ''' <summary>
    ''' Builds a one-row tblCustomer table from the dealer row that frmDealerReturn exposes, puts an
    ''' ID 0 placeholder above it and binds cmbDealer, so the combo offers only "&lt;&lt;Not
    ''' Set&gt;&gt;" and that one dealer.
    ''' </summary>
    Private Sub ListDealer()
        Try
            Dim drDealer As DataRow
            Dim drNotSet As DataRow
            Dim dsDealer As New DataSet
            ' Read through the frmDealerReturn type name rather than CalritroOwner; an exception
            ' from a missing row lands in the catch below and is shown as a message.
            Dim r As DataRow = frmDealerReturn.GetReturnDealer

            Dim dtDealer As New DataTable
            dtDealer.TableName = "tblCustomer"
            dtDealer.Columns.Add("OrganisationName", GetType(String))
            dtDealer.Columns.Add("Company", GetType(String))
            dtDealer.Columns.Add("CustomerID", GetType(Integer))
            dtDealer.Columns.Add("CustomerTypeID", GetType(Integer))

            drDealer = dtDealer.NewRow
            drDealer.Item("OrganisationName") = r.Item("OrganisationName")
            drDealer.Item("Company") = ""
            drDealer.Item("CustomerID") = r.Item("CustomerID")
            drDealer.Item("CustomerTypeID") = r.Item("CustomerTypeID")
            dtDealer.Rows.Add(drDealer)

            dsDealer.Tables.Add(dtDealer)

            ' CustomerID 0 marks "no dealer". Inserting it at position 0 makes it the first entry,
            ' so SelectedIndex = 0 below picks it.
            drNotSet = dsDealer.Tables(0).NewRow
            drNotSet.Item("CustomerID") = 0
            drNotSet.Item("OrganisationName") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dsDealer.Tables(0).Rows.InsertAt(drNotSet, 0)

            ' DisplayMember and ValueMember are set before DataSource, so the binding uses them
            ' from the start.
            With cmbDealer
                .DisplayMember = "OrganisationName"
                .ValueMember = "CustomerID"
                .DataSource = dsDealer.Tables(0)
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the session department list so that inserting the "&lt;&lt;Not Set&gt;&gt;" row
    ''' (DepartmentID 0) leaves the session's own table unchanged, then binds the copy with that row
    ''' selected.
    ''' </summary>
    Private Sub ListProductDepartment()
        Try
            Dim ds As DataSet = cSession.DepartmentList.Copy
            Dim dr As DataRow

            dr = ds.Tables(0).NewRow
            dr.Item("DepartmentID") = 0
            dr.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ds.Tables(0).Rows.InsertAt(dr, 0)

            With cmbProductDepartment
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Returns True at the first direct child of the panel that narrows the search: a TextBox with
    ''' text, a ComboBox other than cmbDealer with a nonzero value, or a checked DateTimePicker.
    ''' Nested controls are not examined. With no match, or after an exception, the result is the
    ''' default False, so Filter then asks before running an unfiltered search.
    ''' </summary>
    Private Function FiltersApplied(ByVal pPanel As Panel) As Boolean
        Try
            For Each lControl As Control In pPanel.Controls
                If TypeOf lControl Is TextBox Then
                    If DirectCast(lControl, TextBox).Text <> "" Then
                        Return True
                    End If
                ElseIf TypeOf lControl Is ComboBox Then
                    ' A value of 0 means the combo is on its "<<Not Set>>" row. For example,
                    ' department 0 and category 5 returns True at the category combo. The dealer
                    ' combo is excluded, so a dealer preset on load never counts as a filter by
                    ' itself.
                    If Not DirectCast(lControl, ComboBox).Name = "cmbDealer" And DirectCast(lControl, ComboBox).SelectedValue <> 0 Then
                        Return True
                    End If
                ElseIf TypeOf lControl Is DateTimePicker Then
                    If DirectCast(lControl, DateTimePicker).Checked = True Then
                        Return True
                    End If
                End If
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the department list: a session copy gets a ProductCategoryID 0 "&lt;&lt;Not
    ''' Set&gt;&gt;" row at the top, which is selected after binding.
    ''' </summary>
    Private Sub ListProductCategory()
        Try
            Dim ds As DataSet = cSession.ProductCategoryList.Copy
            Dim dr As DataRow

            dr = ds.Tables(0).NewRow
            dr.Item("ProductCategoryID") = 0
            dr.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ds.Tables(0).Rows.InsertAt(dr, 0)

            With cmbProductCategory
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fetches trackable formats for the session dealer from the web service and inserts a
    ''' "&lt;&lt;Not Set&gt;&gt;" row with TrackableFormatID 0 at position 0.
    ''' </summary>
    Private Sub ListTrackableFormat()
        Try
            Dim ds As DataSet
            Dim dr As DataRow
            ds = Common.oWS.TrackableFormatList(0, cSession.DealerCode)

            dr = ds.Tables(0).NewRow
            dr("TrackableFormatID") = 0
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ds.Tables(0).Rows.InsertAt(dr, 0)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the three search combos; this has to run before load sets cmbDealer.SelectedValue,
    ''' because that value can only match a row that is already bound.
    ''' </summary>
    Private Sub BindData()
        ListDealer()
        ListProductCategory()
        ListProductDepartment()
    End Sub

    ''' <summary>
    ''' Combos are bound before the dealer preset and grid columns are defined before styling. The
    ''' sales-from date defaults to 30 days back but starts unchecked, so it neither counts as a
    ''' filter nor is sent until the user ticks it.
    ''' </summary>
    Private Sub ItemSearchForDealerReturn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BindData()
        CreateGridColumnStyle()
        mCommon.GridStylingDealerReturn(dgvItemSelect)      'Styling Grid
        IsTrackable = True
        dtpSalesfrom.Value = Date.Today.AddDays(-30)
        dtpSalesfrom.Checked = False
        ' A nonzero Dealer on frmDealerReturn selects that CustomerID and locks the combo; with 0,
        ' the user may choose between "<<Not Set>>" and the single dealer row.
        If frmDealerReturn.Dealer <> 0 Then
            cmbDealer.SelectedValue = frmDealerReturn.Dealer
            cmbDealer.Enabled = False
        Else
            cmbDealer.Enabled = True
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both radio handlers clear the grid when the trackable mode changes, so rows fetched under
    ''' the other mode stop showing until the next search.
    ''' </summary>
    Private Sub rdoTrackable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        IsTrackable = True
        dgvItemSelect.DataSource = Nothing
    End Sub

    Private Sub rdoNonTrackable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        IsTrackable = False
        dgvItemSelect.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' AutoGenerateColumns is off, so only the ten columns added here appear. Only Selected and
    ''' Quantity get False as the fifth argument, and these are the two values the edit handlers
    ''' below react to.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = True)
        Try
            dgvItemSelect.AutoGenerateColumns = False
            dgvItemSelect.EnableHeadersVisualStyles = False
            dgvItemSelect.RowHeadersVisible = True
            dgvItemSelect.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvItemSelect.ScrollBars = ScrollBars.Both
            ' No blank new-row line; the bound view also forbids new rows.
            dgvItemSelect.AllowUserToAddRows = False

            With dgvItemSelect.Columns
                .Add(mCommon.AddDataGridViewColumn("", "Selected", 20, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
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
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Without a search there is nothing to hand back, so the form simply closes and the owner is
    ''' untouched.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If (dvResults Is Nothing) Then
            Me.Close()
            Exit Sub
        End If

        ' With no ticked row, a non-empty table shows a prompt and keeps the form open, because
        ' the OK result converts to True and the sub exits. An empty table just closes the form.
        If (dvResults.Table.Select("Selected=1").Length <= 0) Then
            If (dvResults.Table.Rows.Count > 0) And (dvResults.Table.Select("Selected=1").Length = 0) Then
                If MessageBox.Show("Please select item(s) to be returned", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information) Then
                    Exit Sub
                End If
            Else
                Me.Close()
                Exit Sub
            End If
        End If

        ' Commits the ticks and quantities edited in the grid, so the rows handed to the owner
        ' carry them as their current values.
        ds.AcceptChanges()

        ' Joins the InvoiceID of every ticked, tangible line with a positive invoice quantity,
        ' with no comma after the last. For example, rows with IDs 7, 7 and 9 give "7,7,9";
        ' duplicates are kept.
        Dim iInvoiceIdCount As Integer = dvResults.Table.Select("Selected=1 AND bIntangible =False AND invoiceQuantity > 0").Length
        Dim sbInvoiceId As New System.Text.StringBuilder
        Dim iCount As Integer = 0

        For Each dr As DataRow In dvResults.Table.Select("Selected=1 AND bIntangible =False AND invoiceQuantity > 0")
            sbInvoiceId.Append(dr.Item("InvoiceID"))
            If iCount < (iInvoiceIdCount - 1) Then
                sbInvoiceId.Append(",")
            End If
            iCount += 1
        Next

        Dim sDelimittedInvoiceID As String = sbInvoiceId.ToString()
        Dim sExchangeRate As String = String.Empty
        ' Every qualifying row must match the first row's ExchangeRate, compared as text. Rows at
        ' 1.2 and 1.25 stop OK with a message and keep the form open.
        For Each dr As DataRow In dvResults.Table.Select("Selected=1 AND bIntangible =False AND invoiceQuantity > 0")
            If sExchangeRate = String.Empty Then sExchangeRate = dr("ExchangeRate").ToString()
            If Not sExchangeRate = dr("ExchangeRate").ToString() Then
                MessageBox.Show("A return can only contain sale orders of one particular exchange rate.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Next

        ' If only intangible or zero-invoice lines were ticked, the list is empty and the form
        ' closes without changing the owner.
        If sDelimittedInvoiceID = String.Empty Then
            Me.Close()
            Exit Sub
        End If
        ' Selects again from the first table of the result set with the same conditions, limited
        ' to the collected invoice IDs.
        Dim ResultsArray() As DataRow = ds.Tables(0).Select("Selected=1 AND bIntangible =False AND invoiceQuantity > 0 AND InvoiceID IN(" & sDelimittedInvoiceID & ")")
        If ResultsArray.Length = 0 Then
            Me.Close()
            Exit Sub
        Else
            ' The owner must be a frmDealerReturn, or this cast throws. Only the first existing
            ' item's rate is read, because the loop exits after one row, and every new row must
            ' equal it; otherwise the owner's selection is kept and the form stays open.
            Dim selectedItems() As DataRow = DirectCast(Me.CalritroOwner, frmDealerReturn).SelectedItems
            If Not selectedItems Is Nothing Then
                Dim sExchangeRates As String = String.Empty
                For Each dr As DataRow In selectedItems
                    If sExchangeRates = String.Empty Then
                        sExchangeRates = dr("ExchangeRate").ToString()
                        Exit For
                    End If
                Next

                For Each iResultArray As DataRow In ResultsArray
                    If Not sExchangeRates = iResultArray("ExchangeRate").ToString() Then
                        MessageBox.Show("A return can only contain sale orders of one particular exchange rate.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Next
            End If
            ' Replaces the owner's selection rather than appending to it, and records in OrginFrom
            ' that the rows came from this search.
            DirectCast(Me.CalritroOwner, frmDealerReturn).SelectedItems = ResultsArray
            DirectCast(Me.CalritroOwner, frmDealerReturn).OrginFrom = "ItemSearchDealerReturn"
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Expects ds to hold tblDealerReturnDetail. The Selected column is added only if absent, so
    ''' reloading the same set does not add it twice. Its default of 0 stores as False, so every row
    ''' starts unticked. The view allows edits only.
    ''' </summary>
    Private Sub LoadDealerReturnSearchresults()
        Dim dr As DataRow
        Dim dc As DataColumn
        Dim dvResultsPendingInvoices As DataView

        Try
            If ds.Tables("tblDealerReturnDetail").Columns("Selected") Is Nothing Then
                dc = New DataColumn("Selected", Type.GetType("System.Boolean"))
                dc.DefaultValue = 0
                ds.Tables("tblDealerReturnDetail").Columns.Add(dc)
            End If

            dvResults = ds.Tables("tblDealerReturnDetail").DefaultView
            dvResults.AllowNew = False
            dvResults.AllowEdit = True
            dvResults.AllowDelete = False

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

        ' Strips line-feed characters from every TrackableDetail value; carriage returns are left
        ' as they are.
        For Each dr In ds.Tables("tblDealerReturnDetail").Rows
            dr.Item("TrackableDetail") = dr.Item("TrackableDetail").ToString.Replace(Chr(10), "")
        Next

        ' DefaultView returns the same view as dvResults, so this filter applies to both. The grid
        ' shows only tangible lines with invoiceQuantity above 0, while OK's Table.Select calls
        ' still see every row of the table.
        dvResultsPendingInvoices = ds.Tables("tblDealerReturnDetail").DefaultView
        dvResultsPendingInvoices.RowFilter = "bIntangible = 0 and invoiceQuantity > 0 "

        dgvItemSelect.DataSource = dvResultsPendingInvoices
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click

    End Sub

    ''' <summary>
    ''' If either date picker is checked, both picker values are sent. Otherwise both dates are a
    ''' fixed placeholder, which the service receives in place of a real range.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Try
            Dim dtSalesTo As DateTime
            Dim dtSalesFrom As DateTime
            Dim pThread As Threading.Thread

            If (dtpSalesfrom.Checked = True) Or (dtpSalesTo.Checked = True) Then
                dtSalesFrom = dtpSalesfrom.Value
                dtSalesTo = dtpSalesTo.Value
            Else
                dtSalesFrom = #1/1/1800#
                dtSalesTo = #1/1/1800#

            End If

            ' ds is cleared before the call, so it never holds the previous search once a new one
            ' starts.
            ds = Nothing
            ' A filtered search only shows the wait cursor. An unfiltered one needs confirmation
            ' and runs with a progress window on a separate thread, whose flag is cleared first
            ' and set back to True in Finally whether or not the service call throws.
            If FiltersApplied(Me.Panel1) Then ' criteria selected
                Cursor.Current = Cursors.WaitCursor
                ds = Common.oWS.ListDealerReturnItemSearch(cmbDealer.SelectedValue, _
                                                          cmbProductDepartment.SelectedValue, _
                                                          txtTrackableNo.Text, _
                                                          cmbProductCategory.SelectedValue, _
                                                          txtProduct.Text, _
                                                          txtInvoiceNo.Text, _
                                                          dtSalesFrom, _
                                                          dtSalesTo, _
                                                          txtDespatchRef.Text, _
                                                          cSession.DealerCode)
            Else
                If MessageBox.Show("Search will take several minutes if you do not filter." & ControlChars.NewLine & "Do you want to continue?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
                gbAbortPregressThread = False
                gsProgressMessage = "Loading..."
                pThread = New Threading.Thread(AddressOf ShowProgressWindow)
                pThread.Start()

                Try
                    ds = Common.oWS.ListDealerReturnItemSearch(cmbDealer.SelectedValue, _
                                                              cmbProductDepartment.SelectedValue, _
                                                              txtTrackableNo.Text, _
                                                              cmbProductCategory.SelectedValue, _
                                                              txtProduct.Text, _
                                                              txtInvoiceNo.Text, _
                                                              dtSalesFrom, _
                                                              dtSalesTo, _
                                                              txtDespatchRef.Text, _
                                                              cSession.DealerCode)
                Finally
                    gbAbortPregressThread = True
                End Try
            End If
            ' Binds the new results and recolours the editable cells; any exception in this
            ' handler is shown with its full text.
            LoadDealerReturnSearchresults()
            mCommon.GridStylingSetEditableColorDealerReturn(dgvItemSelect)
            Cursor.Current = Cursors.Default

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub dgvItemSelect_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItemSelect.CellEndEdit
    End Sub

    ''' <summary>
    ''' Works on the grid's current row through the CurrencyManager, not on e.RowIndex. A line with
    ''' TrackableDetail is capped at quantity 1; any other line is capped at InvoiceQuantity. For
    ''' example, invoice 3 with 5 entered shows a message and sets 3. DBNull is read as empty text
    ''' or 0, and exceptions are swallowed silently.
    ''' </summary>
    Private Sub dgvItemSelect_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItemSelect.CellValueChanged

        Dim sDRSecName As String = "tblDealerReturnDetail"

        Try
            Dim dr As DataRow
            Dim CurrencyManager As CurrencyManager = CType(Me.BindingContext(dgvItemSelect.DataSource), CurrencyManager)
            Dim drv As DataRowView = CType(CurrencyManager.Current, DataRowView)

            Dim iID As Integer = drv("SaleOrderdetailID")
            ' Select(...)(0) throws when no row has that ID; the empty catch then skips the
            ' quantity checks for this change.
            dr = ds.Tables(sDRSecName).Select("SaleOrderdetailID = " & iID)(0)

            If Not IIf(IsDBNull(drv.Item("TrackableDetail")), "", drv.Item("TrackableDetail")) = "" Then
                If (CInt(IIf(IsDBNull(drv.Item("Quantity")), 0, drv.Item("Quantity")))) > 1 Then
                    mCommon.MsgBox("Return quantity cannot exceed the invoiced quantity.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                    drv.Item("Quantity") = 1
                End If
            Else
                If (CInt(IIf(IsDBNull(drv.Item("InvoiceQuantity")), 0, drv.Item("InvoiceQuantity"))) < CInt(IIf(IsDBNull(drv.Item("Quantity")), 0, drv.Item("Quantity")))) Then
                    mCommon.MsgBox("Return quantity cannot exceed the invoiced quantity.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                    drv.Item("Quantity") = drv.Item("InvoiceQuantity")
                End If
            End If
            dgvItemSelect.Refresh()
        Catch ex As Exception

        End Try
        dgvItemSelect.Refresh()
        ' Second pass: an unticked row has its Quantity forced to 0, and a ticked row keeps its
        ' value. Failures here are also ignored.
        Try
            Dim dr As DataRow
            Dim CurrencyManager As CurrencyManager = CType(Me.BindingContext(dgvItemSelect.DataSource), CurrencyManager)
            Dim drv1 As DataRowView = CType(CurrencyManager.Current, DataRowView)

            Dim iID As Integer = drv1("SaleOrderdetailID")
            dr = ds.Tables(sDRSecName).Select("SaleOrderdetailID = " & iID)(0)

            If CBool(IIf(IsDBNull(drv1.Item("selected")), False, drv1.Item("selected"))) Then
                drv1.Item("Quantity") = drv1.Item("Quantity")
            Else
                drv1.Item("Quantity") = 0
            End If

            dgvItemSelect.Refresh()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvItemSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvItemSelect.Click
    End Sub

    Private Sub cmbDealer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDealer.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Limits every text editing control to 5 characters (at most 99999) and to digit keys. The
    ''' handler is removed before it is added, so a reused editing TextBox never gets the KeyPress
    ''' handler twice.
    ''' </summary>
    Private Sub dgvItemSelect_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvItemSelect.EditingControlShowing
        Try
            If (TypeOf (e.Control) Is TextBox) Then
                DirectCast(e.Control, TextBox).MaxLength = 5
                RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
                AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps digits and backspace (code 8); any other key is marked handled and so discarded.
    ''' </summary>
    Private Sub textBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        e.Handled = Not ((Char.IsDigit(e.KeyChar)) Or (Asc(e.KeyChar) = 8))
    End Sub

    ''' <summary>
    ''' Reapplies the editable-cell colours after every sort, as Filter does after each search.
    ''' </summary>
    Private Sub dgvItemSelect_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvItemSelect.Sorted
        mCommon.GridStylingSetEditableColorDealerReturn(dgvItemSelect)
    End Sub

    ''' <summary>
    ''' Ticks or unticks every row of the table, including rows the grid filter hides. Ticking sets
    ''' Quantity to Val of InvoiceQuantity, so 4 gives 4 and DBNull gives 0; unticking sets 0.
    ''' Before any search ds is Nothing, and the resulting exception is swallowed.
    ''' </summary>
    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged
        Dim NewValue As Boolean
        Try
            If chkSelect.Checked = True Then
                NewValue = True
            Else
                NewValue = False
            End If

            For Each dr As DataRow In ds.Tables("tblDealerReturnDetail").Select()
                dr.Item("Selected") = NewValue
                dr("Quantity") = IIf(NewValue, Val(dr("InvoiceQuantity") & ""), 0)
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
