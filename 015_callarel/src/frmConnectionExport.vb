' Lets the user search connections by network, service provider, date range and export status,
' tick rows in a grid, and export the ticked ones to an Excel workbook. A search fills
' mdsConnectionSearch from the web service and binds its connection table to dgResult. The export
' click then fetches product details for the ticked connections in batches into mdsExport, and
' ExportToExcelMethod2 writes them through the Jet OLE DB provider before UpdateExportedFlag sends
' the exported flags back. Tick edits in the bSelect column are committed with AcceptChanges as
' they happen, so later GetChanges calls see only flag edits. Option Compare Text makes the string
' comparisons in this class ignore case.
Option Compare Text

Imports Calritro.View.UserControls
Imports Calritro.View.Common
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop

Public Class frmConnectionExport
    Inherits frmBase
    Private iServiceProviderID As Integer
    ''' <summary>
    ''' Search result, replaced by every search. Tables("tblConnection") is also addressed as
    ''' Tables(0) and holds one row per connection plus the bSelect tick column. Tables(1) holds the
    ''' products the search reports as lacking supplier product codes.
    ''' </summary>
    Private mdsConnectionSearch As DataSet
    ''' <summary>
    ''' Lookup lists loaded once on form load: tblNetwork (with DefaultServiceProviderID) feeds the
    ''' network combo and tblSupplier feeds the provider combo.
    ''' </summary>
    Private mdsLookups As DataSet
    ''' <summary>
    ''' Product detail rows for the ticked connections, rebuilt on each export click and read by
    ''' both export methods and UpdateExportedFlag; rows are tied to connections by ConnectionID.
    ''' </summary>
    Private mdsExport As DataSet
    ''' <summary>
    ''' DefaultView of the connection table, bound to dgResult; Select All writes its ticks through
    ''' it.
    ''' </summary>
    Private mdvSearchData As DataView
    ''' <summary>
    ''' Number of ticked connections as last counted by DisplayCount; ExportToExcelMethod2 compares
    ''' it with miCountNotExported to tell whether every ticked row was skipped.
    ''' </summary>
    Private miCountSelect As Integer
    ''' <summary>
    ''' Ticked connections skipped by ExportToExcelMethod2 because a supplier product code is
    ''' missing; reset at the start of each write pass.
    ''' </summary>
    Private miCountNotExported As Integer
    ''' <summary>
    ''' True while Load binds the combos, so cmbNetwork_SelectedValueChanged does not override the
    ''' provider during setup.
    ''' </summary>
    Private mbLoading As Boolean
    ''' <summary>
    ''' Reset to False before the supplier-product dialog opens and read after it closes; nothing in
    ''' this class sets it True, so only code outside it can trigger the refresh in lblError_Click.
    ''' </summary>
    Public mbSupProAdded As Boolean = False

    ''' <summary>
    ''' Lookups must be loaded and bound before saved search details are applied to the header
    ''' panel. ClearSavedSearch runs after GetSearchDetails, so the status and both dates end up as
    ''' Pending, today and unchecked whatever was restored. Export stays disabled until a search has
    ''' run.
    ''' </summary>
    Private Sub frmConnectionExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mbLoading = True
            LoadLookups()
            BindLookups()
            mCommon.GetSearchDetails(Me.Name, Me.pnlHeader, Nothing)
            ClearSavedSearch()
            btnExport.Enabled = False
            mbLoading = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Saves the header criteria, maps the status text to an ID, runs the search and binds the
    ''' grid, then locks the criteria and enables Export. The Finally block restores the cursor and
    ''' button and recounts the selection even when the search failed.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim iExportingStatusID As Integer
            mCommon.SaveSearchDetails(Me.Name, Me.pnlHeader, Nothing)
            btnSearch.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            lblCount.Text = ""
            iExportingStatusID = 0
            ' SelectedItem is compared with strings, and under Option Compare Text the match
            ' ignores case. Text matching none of the cases leaves the ID at 0, the same as All;
            ' Pending gives 1 and Exported gives 2.
            Select Case cmbExportingStatus.SelectedItem
                Case Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
                    iExportingStatusID = 0
                Case "Pending"
                    iExportingStatusID = 1
                Case "Exported"
                    iExportingStatusID = 2
            End Select

            ' An unchecked date picker sends 01/01/1800 instead of its value, and the IIf result
            ' is converted to the Date parameter. For example, From checked at a chosen day and To
            ' unchecked sends that day and 01/01/1800, marking the upper end as unset.
            Me.SearchConnection(cmbNetwork.SelectedValue, cmbServiceProvider.SelectedValue, IIf(dtpDateFrom.Checked = True, dtpDateFrom.Value.Date, "01/01/1800"), IIf(dtpDateTo.Checked = True, dtpDateTo.Value.Date, "01/01/1800"), iExportingStatusID)
            Call BindSerchData()
            ' Locking pnlHeader keeps the shown criteria matching the rows in the grid until Undo
            ' re-enables it.
            pnlHeader.Enabled = False
            btnExport.Enabled = True

            ' A non-empty second table turns lblError into a warning, and clicking the warning
            ' opens the supplier-product dialog in lblError_Click.
            If mdsConnectionSearch.Tables(1).Rows.Count > 0 Then
                lblError.Text = Calritro.View.Common.mCommon.TranslateText("There are some products without supplier product codes.", "")
            Else
                lblError.Text = ""
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
            btnSearch.Enabled = True
            Call DisplayCount()
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Ticks every row that the grid's view exposes by writing through mdvSearchData. It then
    ''' commits with AcceptChanges, so UpdateExportedFlag's GetChanges does not treat the ticks as
    ''' pending changes. It exits when the grid is empty or the current row index is -1.
    ''' </summary>
    Private Sub lnkSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectAll.Click
        Try
            Dim i As Integer

            If dgResult.RowCount = 0 Then
                Exit Sub
            End If
            If dgResult.CurrentRow.Index = -1 Then
                Exit Sub
            End If

            For i = 0 To mdvSearchData.Count - 1
                mdvSearchData(i).Item("bSelect") = 1
            Next

            Call DisplayCount()
            mdsConnectionSearch.Tables("tblConnection").AcceptChanges()
            dgResult.Focus()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Clears bSelect on every row of the connection table directly rather than through the view,
    ''' then commits the same way Select All does.
    ''' </summary>
    Private Sub lnkSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectNone.Click
        Try
            Dim drRow As DataRow
            If dgResult.RowCount = 0 Then
                Exit Sub
            End If
            If dgResult.CurrentRow.Index = -1 Then
                Exit Sub
            End If
            For Each drRow In mdsConnectionSearch.Tables("tblConnection").Rows
                drRow.Item("bSelect") = 0
            Next
            Call DisplayCount()
            mdsConnectionSearch.Tables("tblConnection").AcceptChanges()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' When the user picks a network, finds its row in tblNetwork and selects its
    ''' DefaultServiceProviderID if that is above zero. Loading and a value of 0 are ignored. A
    ''' missing network row or a null default leaves the provider unchanged because iSelectProvider
    ''' stays 0.
    ''' </summary>
    Private Sub cmbNetwork_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNetwork.SelectedValueChanged
        Try
            Dim drCurNetwork As DataRow
            Dim iSelectProvider As Integer

            If mbLoading Then
                Exit Sub
            End If
            If cmbNetwork.SelectedValue = 0 Then
                Exit Sub
            End If

            ' The filter text is built by concatenating the selected NetworkID, so the value must
            ' be numeric for the expression to parse.
            If mdsLookups.Tables("tblNetwork").Select("NetworkID=" & cmbNetwork.SelectedValue).Length > 0 Then
                drCurNetwork = mdsLookups.Tables("tblNetwork").Select("NetworkID=" & cmbNetwork.SelectedValue)(0)

                If Not IsDBNull(drCurNetwork.Item("DefaultServiceProviderID")) Then
                    iSelectProvider = drCurNetwork.Item("DefaultServiceProviderID")
                End If
            End If
            If iSelectProvider > 0 Then
                cmbServiceProvider.SelectedValue = iSelectProvider
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the list of ticked ConnectionIDs, fetches their product details from the web service
    ''' in batches, merges them into a fresh mdsExport and hands off to ExportToExcelMethod2.
    ''' Nothing happens when the result table is empty, and a message stops the export when nothing
    ''' is ticked.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            If mdsConnectionSearch.Tables("tblConnection").Rows.Count > 0 Then
                If mdsConnectionSearch.Tables(0).Select("bSelect=True").Length <= 0 Then
                    mCommon.MsgBox("Please select connection(s) to export.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                Dim ConnectionID As String = ""
                ' ConnectionIDArray holds comma-separated ID batches. It starts with one empty
                ' slot, and its last slot is always the batch being filled.
                Dim ConnectionIDArray(0) As String
                ConnectionIDArray(0) = ""
                Dim drRow As DataRow
                For Each drRow In mdsConnectionSearch.Tables("tblConnection").Rows
                    If drRow.Item("bSelect") = True Then
                        If ConnectionID.Trim = "" Then
                            ConnectionID = drRow.Item("ConnectionID")
                        Else
                            ConnectionID = ConnectionID & "," & drRow.Item("ConnectionID")
                        End If

                        ' A batch is closed once its text passes 3500 characters, and a new empty
                        ' slot is appended. With 6-digit IDs the length after n IDs is 7n-1, so
                        ' the batch closes at the 501st ID (3506 characters) and the next ID
                        ' starts a new batch.
                        If ConnectionID.Length > 3500 Then
                            ConnectionIDArray(ConnectionIDArray.Length - 1) = ConnectionID
                            ConnectionID = ""
                            ReDim Preserve ConnectionIDArray(ConnectionIDArray.Length)
                            ConnectionIDArray(ConnectionIDArray.Length - 1) = ""
                        End If
                    End If
                Next

                ' Stores the final partial batch. If the last ID closed a batch exactly, the
                ' trailing slot stays empty and the Trim check below skips it.
                If ConnectionID.Length > 0 Then
                    ConnectionIDArray(ConnectionIDArray.Length - 1) = ConnectionID
                End If
                ConnectionID = ""
                mdsExport = New DataSet
                For Each strConnectionIDs As String In ConnectionIDArray
                    If strConnectionIDs.Trim <> "" Then
                        ' One web-service call per batch; Merge accumulates the results, so
                        ' mdsExport.Tables(0) ends up holding the detail rows from all batches.
                        mdsExport.Merge(oWS.ConnectionComponentDetailsForExporting(cmbServiceProvider.SelectedValue, strConnectionIDs, cSession.DealerCode))
                    End If
                Next
                Call ExportToExcelMethod2()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Recounts whenever a cell value changes; any error here is ignored.
    ''' </summary>
    Private Sub dgResult_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgResult.CellValueChanged
        Try
            Call DisplayCount()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A checkbox click normally stays in the editing cell until the cell is left. Copying
    ''' EditedFormattedValue into the cell and accepting the table commits the tick at once, so the
    ''' count and any export see it immediately. This only acts for the column named bActionSelect,
    ''' and errors are ignored.
    ''' </summary>
    Private Sub dgResult_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgResult.CellContentClick
        Try
            If Not (dgResult.DataSource Is Nothing) Then
                Dim strColumnName As String = dgResult.Columns(e.ColumnIndex).Name
                If strColumnName = "bActionSelect" Then
                    dgResult.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dgResult.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue
                    ' The DataSource is cast back to DataView to reach its table, which relies on
                    ' BindSerchData having bound a DataView.
                    CType(dgResult.DataSource, DataView).Table.AcceptChanges()
                    Call DisplayCount()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unlocks the criteria and disables Export without clearing the grid or its ticks.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            pnlHeader.Enabled = True
            btnExport.Enabled = False
            lblError.Text = ""
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Hands a copy of the missing-codes table, renamed tblProductSupplier, to the supplier-product
    ''' dialog along with the chosen provider. If mbSupProAdded is True after the dialog closes,
    ''' Undo and then Search are clicked in code, so the results and the warning are rebuilt with
    ''' the same criteria.
    ''' </summary>
    Private Sub lblError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblError.Click
        Try
            Dim dsSupplierProduct As New DataSet
            ' Merging into a new DataSet gives the dialog its own table, so renaming it leaves
            ' mdsConnectionSearch untouched.
            dsSupplierProduct.Merge(mdsConnectionSearch.Tables(1))
            dsSupplierProduct.Tables(0).TableName = "tblProductSupplier"
            Dim frmConnectionExportSupplierProduct As New frmConnectionExportSupplierProduct
            mbSupProAdded = False
            frmConnectionExportSupplierProduct.CalritroOwner = Me
            frmConnectionExportSupplierProduct.StartPosition = FormStartPosition.CenterScreen
            frmConnectionExportSupplierProduct.dsData = dsSupplierProduct
            frmConnectionExportSupplierProduct.iSupplierID = cmbServiceProvider.SelectedValue
            frmConnectionExportSupplierProduct.sSupplier = cmbServiceProvider.Text.ToString
            ' ShowDialog blocks until the dialog closes, so mbSupProAdded is read only after the
            ' dialog has finished.
            frmConnectionExportSupplierProduct.ShowDialog()
            frmConnectionExportSupplierProduct.Dispose()
            If mbSupProAdded Then
                btnUndo.PerformClick()
                btnSearch.PerformClick()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region "Search Data"
    ''' <summary>
    ''' Replaces mdsConnectionSearch with the web service result for the given criteria and the
    ''' session dealer. No value is assigned, so the Boolean result is the default False. Errors are
    ''' rethrown to btnSearch_Click's handler.
    ''' </summary>
    Private Function SearchConnection(ByVal iNetworkID As Integer, ByVal iServiceProviderID As Integer, ByVal dDateFrom As Date, ByVal dDateTo As Date, ByVal iExportingStatusID As Integer) As Boolean
        Try
            mdsConnectionSearch = New DataSet
            mdsConnectionSearch.Merge(oWS.ConnectionDetailsForExporting(iNetworkID, iServiceProviderID, dDateFrom, dDateTo, iExportingStatusID, cSession.DealerCode))
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds the grid columns, then binds the connection table's DefaultView. The view allows
    ''' edits, which the tick column needs, but no adding or deleting of rows.
    ''' </summary>
    Private Function BindSerchData() As Boolean
        Try
            Call CreateGridStyle()

            If Not mdsConnectionSearch Is Nothing Then
                mdvSearchData = mdsConnectionSearch.Tables("tblConnection").DefaultView
                With mdvSearchData
                    .AllowDelete = False
                    .AllowEdit = True
                    .AllowNew = False
                End With
                dgResult.DataSource = mdvSearchData
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Columns are cleared before adding, so repeated searches do not stack duplicates.
    ''' AutoGenerateColumns is off, so only these nine bound columns show, whatever else the table
    ''' holds.
    ''' </summary>
    Private Function CreateGridStyle()
        Try
            mCommon.GridStyling(dgResult)

            dgResult.AllowUserToAddRows = False
            dgResult.AllowUserToDeleteRows = True
            dgResult.AutoGenerateColumns = False
            dgResult.MultiSelect = False
            dgResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgResult.AllowUserToResizeColumns = True
            dgResult.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgResult.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Select", "bSelect", 45, DataGridViewContentAlignment.TopCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Connection Date", "ActivatedDate", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd-MMM-yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Disconnection Date", "DisconnectedDate", 90, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd-MMM-yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Tariff", "Tariff", 175, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Handset", "Handset", 125, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Customer", "Customer", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Employee", "Employee", 160, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The format prefixes the session currency symbol, and the trailing 0 forces two
                ' decimals; for example, 1234.5 displays as the symbol followed by 1234.50.
                .Add(mCommon.AddDataGridViewColumn("Expected Commission ", "ExpectedCommission", 85, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Lookups"
    ''' <summary>
    ''' Loads both lookup tables for the session dealer in one call. If the call fails, the error is
    ''' shown and mdsLookups stays an empty DataSet.
    ''' </summary>
    Private Sub LoadLookups()
        Try
            mdsLookups = New DataSet
            mdsLookups.Merge(oWS.ConnectionExportLoadLookups(cSession.DealerCode))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Networks bind to a copy of tblNetwork, so the combo's view is separate from the table that
    ''' cmbNetwork_SelectedValueChanged searches; suppliers bind to the table itself. The status
    ''' combo gets the translated All text plus Pending and Exported, with Pending preselected.
    ''' </summary>
    Private Sub BindLookups()
        Try
            Dim dtNetwork As DataTable = mdsLookups.Tables("tblNetwork").Copy
            With cmbNetwork
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = dtNetwork.DefaultView
            End With

            With cmbServiceProvider
                .DisplayMember = "Name"
                .ValueMember = "SupplierID"
                .DataSource = mdsLookups.Tables("tblSupplier")
            End With
            cmbExportingStatus.Items.AddRange(New Object() {Calritro.View.Common.mCommon.TranslateText("<< All >>", ""), "Pending", "Exported"})
            cmbExportingStatus.SelectedItem = "Pending"
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "ClearSavedSearch"
    ''' <summary>
    ''' Resets the status to Pending and both dates to today, unchecked, so a fresh form searches
    ''' without date limits unless the user ticks a picker.
    ''' </summary>
    Private Sub ClearSavedSearch()
        Try
            cmbExportingStatus.SelectedItem = "Pending"

            dtpDateFrom.Value = Today.Date
            dtpDateTo.Value = Today.Date

            dtpDateFrom.Checked = False
            dtpDateTo.Checked = False

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Export XLS"
    ''' <summary>
    ''' Writes the ticked connections as tab-separated lines to a file with an .xls name. It writes
    ''' a 35-name header row, then one line per ticked connection built from its tblConnection row
    ''' and its mdsExport detail rows. After all lines are written it flags the rows as exported,
    ''' reports success and re-runs the search; any inner error is shown and the writer is closed in
    ''' Finally.
    ''' </summary>
    Private Sub ExportToExcel()
        Try

            Dim vFileName, vHdrSeparator, strHeaderItems, strDataItems As String
            Dim vXLSSaveFileName As String

            Dim xlsSaveFileDialog As SaveFileDialog
            ' The default name joins the dealer code, the network text and today's date, in the
            ' form dealer_network_dd-MM-yyyy.xls.
            vFileName = cSession.DealerCode & "_" & cmbNetwork.Text.ToString & "_" & Format(DateTime.Today, "dd-MM-yyyy") & ".xls"

            xlsSaveFileDialog = New SaveFileDialog
            xlsSaveFileDialog.Title = "Save File As..."
            xlsSaveFileDialog.FileName = vFileName
            xlsSaveFileDialog.Filter = "XLS (*.xls)|*.xls"
            xlsSaveFileDialog.AddExtension = True
            xlsSaveFileDialog.FilterIndex = 0
            ' Cancelling the dialog ends the method before any file is opened.
            If Not xlsSaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then Exit Sub

            vXLSSaveFileName = xlsSaveFileDialog.FileName
            strHeaderItems = ""
            Dim strExcelHeader As New Text.StringBuilder
            vHdrSeparator = vbTab
            Dim SW As System.IO.StreamWriter

            ' The StreamWriter replaces any existing file of that name rather than appending to
            ' it.
            SW = New System.IO.StreamWriter(vXLSSaveFileName)
            Try
                strExcelHeader.Append(strHeaderItems).Append("Network" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Connection Type" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Connection Date" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Disconnection Date" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Customer Name" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Agreement No" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Phone Number" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Tariff Code" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Tariff Name" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Current IMEI" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Current Handset Code" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Current Handset Name" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Previous IMEI (if applicable)" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Exchange Date" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Previous Handset Code (if applicable)" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Previous Handset Name (if applicable)" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("SIM Serial No." + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Sim Card Name" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Sim Card Code" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Add-On 1 Code" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Add-On 1 Name" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Add-On 2 Code" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Add-On 2 Name" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Add-On 3 Code" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Add-On 3 Name" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Add-On 4 Code" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Add-On 4 Name" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Add-On 5 Code" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Add-On 5 Name" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("CommissionProductCode" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("CommissionProductName" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("CommissionReference" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("CommissionAmount" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Margin" + vHdrSeparator)
                strExcelHeader.Append(strHeaderItems).Append("Rule" + vHdrSeparator)

                strDataItems = vHdrSeparator

                SW.WriteLine(strExcelHeader.ToString)
                Dim drRow As DataRow
                Dim iConnectionID As Integer
                Dim strActivatedDate, strDisconnectedDate As String
                Dim dsDetails As DataSet
                ' Details are matched to each row by ConnectionID through a Select on
                ' mdsExport.Tables(0). The Tables.Count checks below cover the case where the
                ' merge adds no table.
                For Each drRow In mdsConnectionSearch.Tables("tblConnection").Rows
                    If drRow.Item("bSelect") = True Then
                        strDataItems = ""
                        strExcelHeader = New Text.StringBuilder
                        iConnectionID = drRow.Item("ConnectionID")

                        If IsDBNull(drRow.Item("ActivatedDate")) Then
                            strActivatedDate = ""
                        Else
                            strActivatedDate = Format(drRow.Item("ActivatedDate"), "dd/MM/yyyy")
                        End If

                        If IsDBNull(drRow.Item("DisconnectedDate")) Then
                            strDisconnectedDate = ""
                        Else
                            strDisconnectedDate = Format(drRow.Item("DisconnectedDate"), "dd/MM/yyyy")
                        End If

                        dsDetails = New DataSet
                        dsDetails.Merge(mdsExport.Tables(0).Select("ConnectionID=" & iConnectionID))

                        strExcelHeader.Append(strDataItems).Append(drRow.Item("Network")).Append(vHdrSeparator)
                        strExcelHeader.Append(strDataItems).Append(drRow.Item("ConnectionType")).Append(vHdrSeparator)
                        strExcelHeader.Append(strDataItems).Append(strActivatedDate).Append(vHdrSeparator)
                        strExcelHeader.Append(strDataItems).Append(strDisconnectedDate).Append(vHdrSeparator)
                        strExcelHeader.Append(strDataItems).Append(drRow.Item("Customer")).Append(vHdrSeparator)
                        strExcelHeader.Append(strDataItems).Append(drRow.Item("Reference")).Append(vHdrSeparator)
                        strExcelHeader.Append(strDataItems).Append("'" & drRow.Item("PhoneNumber") & "'").Append(vHdrSeparator)

                        ' The tariff code and name come from the first detail row with
                        ' ProductTypeID 2 or 3. When there is none, two empty fields keep the
                        ' later fields in their header columns.
                        If dsDetails.Tables.Count > 0 AndAlso dsDetails.Tables(0).Select("ProductTypeID=2 OR ProductTypeID=3").Length > 0 Then
                            strExcelHeader.Append(strDataItems).Append(dsDetails.Tables(0).Select("ProductTypeID=2 OR ProductTypeID=3")(0).Item("SupplierProductCode")).Append(vHdrSeparator)
                            strExcelHeader.Append(strDataItems).Append(dsDetails.Tables(0).Select("ProductTypeID=2 OR ProductTypeID=3")(0).Item("ProductName")).Append(vHdrSeparator)
                        Else
                            strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                            strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                        End If

                        ' The handset IMEI (quoted), supplier code and name come from the first
                        ' type-1 row; when there is none, three empty fields take their place.
                        If dsDetails.Tables.Count > 0 AndAlso dsDetails.Tables(0).Select("ProductTypeID=1").Length > 0 Then
                            strExcelHeader.Append(strDataItems).Append("'" & dsDetails.Tables(0).Select("ProductTypeID=1")(0).Item("IMEI") & "'").Append(vHdrSeparator)
                            strExcelHeader.Append(strDataItems).Append(dsDetails.Tables(0).Select("ProductTypeID=1")(0).Item("SupplierProductCode")).Append(vHdrSeparator)
                            strExcelHeader.Append(strDataItems).Append(dsDetails.Tables(0).Select("ProductTypeID=1")(0).Item("ProductName")).Append(vHdrSeparator)
                        Else
                            strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                            strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                            strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                        End If

                        'Columns for not imported
                        strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                        strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                        strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                        strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)

                        ' The four blanks above line up with the previous-IMEI, exchange-date and
                        ' previous-handset header columns. The SIM serial, code and name then come
                        ' from the first type-5 row, or three empty fields.
                        If dsDetails.Tables.Count > 0 AndAlso dsDetails.Tables(0).Select("ProductTypeID=5").Length > 0 Then
                            strExcelHeader.Append(strDataItems).Append("'" & dsDetails.Tables(0).Select("ProductTypeID=5")(0).Item("SIMSerial") & "'").Append(vHdrSeparator)
                            strExcelHeader.Append(strDataItems).Append(dsDetails.Tables(0).Select("ProductTypeID=5")(0).Item("SupplierProductCode")).Append(vHdrSeparator)
                            strExcelHeader.Append(strDataItems).Append(dsDetails.Tables(0).Select("ProductTypeID=5")(0).Item("ProductName")).Append(vHdrSeparator)
                        Else
                            strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                            strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                            strExcelHeader.Append(strDataItems).Append("").Append(vHdrSeparator)
                        End If

                        ' Each remaining product type adds a code and name pair with no limit, so
                        ' a line's field count grows with its add-ons. There are 19 fields before
                        ' the add-ons, so five add-ons fill header columns 20 to 29, while a sixth
                        ' would land under CommissionProductCode and CommissionProductName.
                        If dsDetails.Tables.Count > 0 AndAlso dsDetails.Tables(0).Select("ProductTypeID NOT IN (1,2,3,5)").Length > 0 Then
                            Dim drAddOn() As DataRow = dsDetails.Tables(0).Select("ProductTypeID NOT IN (1,2,3,5)")
                            For i As Integer = 0 To drAddOn.Length - 1
                                strExcelHeader.Append(strDataItems).Append(drAddOn(i).Item("SupplierProductCode")).Append(vHdrSeparator)
                                strExcelHeader.Append(strDataItems).Append(drAddOn(i).Item("ProductName")).Append(vHdrSeparator)
                            Next
                        End If

                        strDataItems = vHdrSeparator
                        SW.WriteLine(strExcelHeader.ToString)
                    End If
                Next
                ' Flags are sent only after every line is written; an error before this point
                ' skips the update, so no row is marked exported.
                Call UpdateExportedFlag()
                MessageBox.Show("Successfully exported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnSearch.PerformClick()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If SW IsNot Nothing Then SW.Close()
            End Try

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' First checks each ticked connection's details and asks whether to go on if some lack
    ''' supplier product codes. It then creates a new workbook through Jet OLE DB with a 25-column
    ''' Sheet1 and inserts one row per valid connection. Invalid connections are unticked and
    ''' counted, exported rows are flagged through UpdateExportedFlag, a summary is shown and the
    ''' search is re-run; the connection and command are disposed in Finally on every path.
    ''' </summary>
    Private Sub ExportToExcelMethod2()
        Dim xlsConnection As New System.Data.OleDb.OleDbConnection
        Dim xlsCommand As New System.Data.OleDb.OleDbCommand
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim iFalseCount As Integer = 0
            Dim iTrueCount As Integer = 0
            Dim drGridRow As DataRow
            ' This first pass only counts. A connection is valid when its merged details form a
            ' table and ValidateSupplierProductCode passes; if the merge adds no table, the
            ' connection counts as invalid.
            For Each drGridRow In mdsConnectionSearch.Tables("tblConnection").Select("bSelect=True")
                Dim dsTest As New DataSet
                dsTest.Merge(mdsExport.Tables(0).Select("ConnectionID=" & drGridRow.Item("ConnectionID")))
                If dsTest.Tables.Count > 0 AndAlso ValidateSupplierProductCode(dsTest) Then
                    iTrueCount += 1
                Else
                    iFalseCount += 1
                End If
            Next

            ' If all connections are invalid, the user is told and the method stops. If some are
            ' invalid, Yes goes on with the valid ones only and No stops. If all are valid, there
            ' is no prompt, and nothing has been written yet at this point.
            If iFalseCount > 0 Then
                If iTrueCount > 0 Then
                    Dim iRes As DialogResult = MessageBox.Show("Some of the connections you have selected does not have supplier product codes defined.Therefore cannot be exported." & vbNewLine & "Do you want to continue export with only the other connections?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    Select Case iRes
                        Case Windows.Forms.DialogResult.Yes
                        Case Windows.Forms.DialogResult.No
                            Exit Sub
                    End Select
                Else
                    MessageBox.Show("Connection(s) you have selected does not have supplier product codes defined.Therefore cannot be exported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            Dim vFileName, strDataItems As String
            Dim vXLSSaveFileName As String
            Dim xlsSaveFileDialog As SaveFileDialog
            Dim vSheetName As String
            Dim drRow As DataRow
            Dim iConnectionID As Integer

            ' Angle brackets are removed from the network text because Windows does not allow them
            ' in file names.
            vFileName = cSession.DealerCode & "_" & cmbNetwork.Text.ToString.Replace("<", String.Empty).Replace(">", String.Empty) & "_" & Format(DateTime.Today, "dd-MM-yyyy") & ".xls"

            vSheetName = "Sheet1"
            xlsSaveFileDialog = New SaveFileDialog
            xlsSaveFileDialog.Title = "Save File As..."
            xlsSaveFileDialog.FileName = vFileName
            xlsSaveFileDialog.Filter = "XLS (*.xls)|*.xls"
            xlsSaveFileDialog.AddExtension = True
            xlsSaveFileDialog.FilterIndex = 0

            ' Cancelling stops here, before any existing file is touched.
            If Not xlsSaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then Exit Sub
            vXLSSaveFileName = xlsSaveFileDialog.FileName

            ' An existing file of the chosen name is deleted, so the CREATE TABLE below starts
            ' from a new workbook.
            If My.Computer.FileSystem.FileExists(vXLSSaveFileName) Then
                Kill(vXLSSaveFileName)
            End If

            ' The Jet 4.0 provider with Excel 8.0 extended properties treats the workbook as a
            ' database: CREATE TABLE adds a worksheet, and INSERT INTO [Sheet1$] appends rows to
            ' it.
            xlsConnection.ConnectionString = "Data Source=" & vXLSSaveFileName & ";Provider=Microsoft.Jet.OLEDB.4.0;Extended Properties=Excel 8.0;"
            xlsCommand.Connection = xlsConnection
            xlsConnection.Open()

            ' Column names pass through TranslateText and have spaces replaced with underscores,
            ' so each translated name stays a single identifier. The INSERT below builds the same
            ' 25 names in the same order.
            xlsCommand.CommandText = "CREATE TABLE  [" & vSheetName & "] (" & Calritro.View.Common.mCommon.TranslateText("Network", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Connection_Type", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Connection_Date", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Disconnection_Date", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Customer_Name", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Agreement_No", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Phone_Number", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Tariff_Name", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Tariff_Code", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("IMEI", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Handset_Name", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Handset_Code", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("SIM_Serial_No", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Sim_Card_Name", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Sim_Card_Code", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Add_On_1_Name", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Add_On_1_Code", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Add_On_2_Name", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Add_On_2_Code", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Add_On_3_Name", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Add_On_3_Code", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Add_On_4_Name", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Add_On_4_Code", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Add_On_5_Name", "").Replace(" ", "_") & " string," & Calritro.View.Common.mCommon.TranslateText("Add_On_5_Code", "").Replace(" ", "_") & " string);"
            xlsCommand.ExecuteNonQuery()

            miCountNotExported = 0
            For Each drRow In mdsConnectionSearch.Tables("tblConnection").Rows
                If drRow.Item("bSelect") = True Then
                    iConnectionID = drRow.Item("ConnectionID")
                    ' iCounter numbers this connection's add-on rows, so it restarts at 0 for each
                    ' connection.
                    Dim iCounter As Integer = 0

                    Dim dsDetails As DataSet
                    dsDetails = New DataSet
                    dsDetails.Merge(mdsExport.Tables(0).Select("ConnectionID=" & iConnectionID))
                    ' The same check as the first pass decides for each connection. Failing
                    ' connections are unticked below, so UpdateExportedFlag will not flag them.
                    If dsDetails.Tables.Count > 0 AndAlso ValidateSupplierProductCode(dsDetails) Then
                        Dim strNetwork As String = ""
                        Dim strConnectionType As String = ""
                        Dim strActivatedDate As String = ""
                        Dim strDisconnectedDate As String = ""
                        Dim strCustomer As String = ""
                        Dim strReference As String = ""
                        Dim strPhoneNumber As String = ""
                        Dim strTariffName As String = ""
                        Dim strTariffCode As String = ""
                        Dim strIMEI As String = ""
                        Dim strHandsetName As String = ""
                        Dim strHandsetSupProCode As String = ""
                        Dim strSIMSerial As String = ""
                        Dim strSimName As String = ""
                        Dim strSimSupProCode As String = ""
                        Dim strAddOn1Name As String = ""
                        Dim strAddOn1SupProCode As String = ""
                        Dim strAddOn2Name As String = ""
                        Dim strAddOn2SupProCode As String = ""
                        Dim strAddOn3Name As String = ""
                        Dim strAddOn3SupProCode As String = ""
                        Dim strAddOn4Name As String = ""
                        Dim strAddOn4SupProCode As String = ""
                        Dim strAddOn5Name As String = ""
                        Dim strAddOn5SupProCode As String = ""

                        xlsCommand.CommandType = CommandType.Text
                        ' The column list is rebuilt for every row, and the VALUES placeholders
                        ' are appended after the product loop.
                        strDataItems = "INSERT INTO [" & vSheetName & "$] (" & Calritro.View.Common.mCommon.TranslateText("Network", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Connection_Type", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Connection_Date", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Disconnection_Date", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Customer_Name", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Agreement_No", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Phone_Number", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Tariff_Name", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Tariff_Code", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("IMEI", "").Replace(" ", "_") & " ," & Calritro.View.Common.mCommon.TranslateText("Handset_Name", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Handset_Code", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("SIM_Serial_No", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Sim_Card_Name", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Sim_Card_Code", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Add_On_1_Name", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Add_On_1_Code", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Add_On_2_Name", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Add_On_2_Code", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Add_On_3_Name", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Add_On_3_Code", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Add_On_4_Name", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Add_On_4_Code", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Add_On_5_Name", "").Replace(" ", "_") & "," & Calritro.View.Common.mCommon.TranslateText("Add_On_5_Code", "").Replace(" ", "_") & " ) VALUES ("
                        If IsDBNull(drRow.Item("ActivatedDate")) Then
                            strActivatedDate = ""
                        Else
                            strActivatedDate = Format(drRow.Item("ActivatedDate"), "dd/MM/yyyy")
                        End If

                        If IsDBNull(drRow.Item("DisconnectedDate")) Then
                            strDisconnectedDate = ""
                        Else
                            strDisconnectedDate = Format(drRow.Item("DisconnectedDate"), "dd/MM/yyyy")
                        End If

                        strNetwork = drRow.Item("Network").ToString
                        strConnectionType = drRow.Item("ConnectionType").ToString
                        strActivatedDate = strActivatedDate
                        strDisconnectedDate = strDisconnectedDate
                        ' Apostrophes are stripped from the customer and reference text before
                        ' they are bound as parameters.
                        strCustomer = drRow.Item("Customer").ToString.Replace("'", String.Empty)
                        strReference = drRow.Item("Reference").ToString.Replace("'", String.Empty)
                        strPhoneNumber = drRow.Item("PhoneNumber").ToString

                        Dim drProducts As DataRow
                        ' Folds the connection's detail rows into one sheet row by product type.
                        ' For a tariff (type 2 or 3), the last such row wins. A type-5 row always
                        ' overwrites the SIM serial, while a type-1 row only fills it while it is
                        ' empty, so when both carry a serial the SIM row's value wins in either
                        ' row order.
                        For Each drProducts In dsDetails.Tables(0).Rows
                            Select Case drProducts.Item("ProductTypeID")
                                Case 1
                                    strIMEI = drProducts.Item("IMEI").ToString
                                    strHandsetName = drProducts.Item("ProductName").ToString
                                    strHandsetSupProCode = drProducts.Item("SupplierProductCode").ToString
                                    If strSIMSerial = "" Then
                                        If Not IsDBNull(drProducts.Item("SIMSerial")) Then
                                            strSIMSerial = drProducts.Item("SIMSerial")
                                        End If
                                    End If
                                Case 2, 3
                                    strTariffName = drProducts.Item("ProductName").ToString
                                    strTariffCode = drProducts.Item("SupplierProductCode").ToString
                                Case 5
                                    strSimName = drProducts.Item("ProductName").ToString
                                    strSimSupProCode = drProducts.Item("SupplierProductCode").ToString
                                    strSIMSerial = drProducts.Item("SIMSerial").ToString
                                Case Else
                                    ' Other product types fill add-on slots 1 to 5 in row order. A
                                    ' sixth or later add-on raises iCounter past 5, matches no
                                    ' case and is left out of the sheet.
                                    iCounter += 1
                                    Select Case iCounter
                                        Case 1
                                            strAddOn1Name = drProducts.Item("ProductName").ToString
                                            strAddOn1SupProCode = drProducts.Item("SupplierProductCode").ToString
                                        Case 2
                                            strAddOn2Name = drProducts.Item("ProductName").ToString
                                            strAddOn2SupProCode = drProducts.Item("SupplierProductCode").ToString
                                        Case 3
                                            strAddOn3Name = drProducts.Item("ProductName").ToString
                                            strAddOn3SupProCode = drProducts.Item("SupplierProductCode").ToString
                                        Case 4
                                            strAddOn4Name = drProducts.Item("ProductName").ToString
                                            strAddOn4SupProCode = drProducts.Item("SupplierProductCode").ToString
                                        Case 5
                                            strAddOn5Name = drProducts.Item("ProductName").ToString
                                            strAddOn5SupProCode = drProducts.Item("SupplierProductCode").ToString
                                    End Select
                            End Select
                        Next

                        ' The 25 placeholders match the 25 columns. OLE DB binds ? parameters by
                        ' position, so the array below must list the values in the same order as
                        ' the column names, and the "?" names given to AddWithValue play no part.
                        strDataItems = strDataItems & "?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?);"
                        xlsCommand.CommandText = strDataItems
                        ' The command object is reused for every insert, so the previous
                        ' connection's parameters must be cleared first.
                        xlsCommand.Parameters.Clear()
                        For Each strValue As String In New String() {strNetwork, strConnectionType, strActivatedDate, strDisconnectedDate, strCustomer, strReference, strPhoneNumber, strTariffName, strTariffCode, strIMEI, strHandsetName, strHandsetSupProCode, strSIMSerial, strSimName, strSimSupProCode, strAddOn1Name, strAddOn1SupProCode, strAddOn2Name, strAddOn2SupProCode, strAddOn3Name, strAddOn3SupProCode, strAddOn4Name, strAddOn4SupProCode, strAddOn5Name, strAddOn5SupProCode}
                            xlsCommand.Parameters.AddWithValue("?", strValue)
                        Next
                        xlsCommand.ExecuteNonQuery()
                    Else
                        ' Unticking here keeps the row out of UpdateExportedFlag, and the count
                        ' feeds the summary message.
                        drRow.Item("bSelect") = False
                        miCountNotExported += 1
                    End If
                End If
            Next
            Call UpdateExportedFlag()

            ' miCountSelect is the count from the last DisplayCount, taken before this method
            ' unticked any rows. When every ticked row was skipped, the connection and command are
            ' disposed before the file is deleted, since the file was opened through that
            ' connection.
            If miCountNotExported > 0 Then
                MessageBox.Show(miCountNotExported & " " & Calritro.View.Common.mCommon.TranslateText("out of", "") & " " & miCountSelect & " " & Calritro.View.Common.mCommon.TranslateText("connection(s) were not exported.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                If miCountNotExported = miCountSelect Then
                    xlsConnection.Dispose()
                    xlsCommand.Dispose()
                    If My.Computer.FileSystem.FileExists(vXLSSaveFileName) Then
                        Kill(vXLSSaveFileName)
                    End If
                End If
            Else
                MessageBox.Show("Successfully exported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Undo and then Search re-run the query with the same criteria, so the grid reflects
            ' the updated flags.
            btnUndo.PerformClick()
            btnSearch.PerformClick()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        Finally
            xlsConnection.Dispose()
            xlsCommand.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Accepts all pending edits first, so GetChanges afterwards returns only the rows whose flags
    ''' are set here. Each ticked row gets bExportedAsDisconnection when it has a DisconnectedDate,
    ''' otherwise bExportedAsActivation, and bfromDirectImport is cleared. The changed rows and the
    ''' export details go to the web service in one DataSet, no call is made when GetChanges returns
    ''' Nothing, and Throw rethrows errors with their stack unchanged.
    ''' </summary>
    Private Sub UpdateExportedFlag()
        Try
            mdsConnectionSearch.Tables(0).AcceptChanges()
            Dim drNetwork As DataRow
            For Each drNetwork In mdsConnectionSearch.Tables(0).Rows
                If drNetwork.Item("bSelect") = True Then
                    If Not IsDBNull(drNetwork.Item("DisconnectedDate")) Then
                        drNetwork.Item("bExportedAsDisconnection") = True
                    Else
                        drNetwork.Item("bExportedAsActivation") = True
                    End If
                    drNetwork.Item("bfromDirectImport") = False
                End If
            Next
            If Not IsNothing(mdsConnectionSearch.Tables(0).GetChanges) Then
                Dim dsUpdateExportedFlag As New DataSet
                dsUpdateExportedFlag.Merge(mdsConnectionSearch.Tables(0).GetChanges)
                ' mdsExport.Tables(0) is merged whole, so the service receives the detail rows of
                ' every connection fetched for this export, not only those of the flagged rows.
                dsUpdateExportedFlag.Merge(mdsExport.Tables(0))
                oWS.ConnectionUpdateExportedFlag(dsUpdateExportedFlag, cSession.DealerCode)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "display count"
    ''' <summary>
    ''' Commits pending grid edits with AcceptChanges, then counts the bSelect=True rows into
    ''' miCountSelect and shows the count on lblCount. A table with no ticks shows 0.
    ''' </summary>
    Private Sub DisplayCount()
        Try
            miCountSelect = 0
            Dim strAll As String = ""
            mdsConnectionSearch.Tables(0).AcceptChanges()
            If mdsConnectionSearch.Tables(0).Select("bSelect=True").Length > 0 Then
                miCountSelect = mdsConnectionSearch.Tables(0).Select("bSelect=True").Length
            Else
                miCountSelect = 0
            End If
            lblCount.Text = miCountSelect & " " & Calritro.View.Common.mCommon.TranslateText("connection(s) selected", "")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "ValidateSupplierProductCode"
    ''' <summary>
    ''' Returns False as soon as a detail row of one connection lacks a supplier product code where
    ''' one is needed, checking handset, tariff, SIM and add-on rows in that order; otherwise it
    ''' returns True. A code counts as missing when it is null or equal to strEmptyProductCode. Only
    ''' Tables(0) is read, and an error is shown and reported as False, so the connection is treated
    ''' as not exportable.
    ''' </summary>
    Private Function ValidateSupplierProductCode(ByRef ds As DataSet) As Boolean
        Try
            Dim strEmptyProductCode As String = ""
            'IMEI
            If ds.Tables(0).Select("(SupplierProductCode IS NULL OR SupplierProductCode='" & strEmptyProductCode & "') AND (ProductTypeID=1 AND IMEI IS NOT NULL)").Length > 0 Then
                Return False
            End If
            'Tariff
            If ds.Tables(0).Select("(SupplierProductCode IS NULL OR SupplierProductCode='" & strEmptyProductCode & "') AND (ProductTypeID=2 OR ProductTypeID=3)").Length > 0 Then
                Return False
            End If
            'Sim
            If ds.Tables(0).Select("(SupplierProductCode IS NULL OR SupplierProductCode='" & strEmptyProductCode & "') AND ((ProductTypeID=5 OR ProductTypeID=1) AND (SIMSerial IS NOT NULL))").Length > 0 Then
                Return False
            End If
            'Addon
            If ds.Tables(0).Select("(SupplierProductCode IS NULL OR SupplierProductCode='" & strEmptyProductCode & "') AND (ProductTypeID NOT IN (1,2,3,5))").Length > 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function
#End Region

End Class
