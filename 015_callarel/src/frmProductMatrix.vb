' Shows a handset-by-tariff matrix for the chosen country, network and supplier, product category,
' commission name, business type, connection type and as-of date. The matrix comes back from the
' web service as a compressed DataSet and is shown in one of five views: commission, price ex VAT,
' price inc VAT, profit or cashback. Each edited cell, whether typed or pasted, goes through
' dgvProductMatrixPast into a pending-change table of mdsSave keyed by handset and tariff.
' SaveData later sends that table to the web method for the view after a yes/no prompt, rebuilds
' mdsSave and may rerun the search. A search locks the filter controls until Undo or an empty
' result unlocks them. Option Compare Text makes this file's string comparisons, including the
' Select Case on control names, case-insensitive.
Option Compare Text
Imports callarel.mCommon
Imports Calritro.View.Common
Public Class frmProductMatrix
    ''' <summary>
    ''' Result of the last LoadData call. It holds the view tables CommissionView, PriceView,
    ''' ProfitView and CashBackView, plus PriceViewVat built by SetPriceWithVat, and the lookup
    ''' tables HandsetVat, PriceID and CommissionID that the VAT and margin code reads.
    ''' </summary>
    Private mdsSearch As DataSet
    ''' <summary>
    ''' Pending edits waiting to be saved, in three tables built by CreateSveDataset. The whole
    ''' DataSet is replaced, not emptied, after a save, a declined save, an Undo or a view switch.
    ''' </summary>
    Private mdsSave As DataSet
    ''' <summary>
    ''' DefaultView of the table currently bound to the grid. The CurrencyManager for this view
    ''' turns a grid row index into a data row in the view's current sort order.
    ''' </summary>
    Private dvSearchData As DataView
    ''' <summary>
    ''' Current view. It picks the mdsSave table that edits go into and the web method SaveData
    ''' calls. It is 0, which matches no member, until the first search.
    ''' </summary>
    Private mGridFillOption As GridFillOption
    ''' <summary>
    ''' Set by LoadCommissionName from the bTariffCategory column of the selected category and
    ''' passed to the search web method. Choosing category ID 0 leaves the previous value in place.
    ''' </summary>
    Private mIsTariffCategory As Boolean = False
    ''' <summary>
    ''' Code passed to frmPriceSetup. btnSearch_Click sets 0 for profit, 1 for price ex VAT, 2 for
    ''' price inc VAT, 3 for commission and 4 for cashback, which differ from the GridFillOption
    ''' numbers.
    ''' </summary>
    Private iSelectedOptionID As Integer
    ''' <summary>
    ''' Read once at load from the system setting row with ID 1039. When True, commission editing,
    ''' the profit and commission views, the cell detail dialog and commission saving are all turned
    ''' off.
    ''' </summary>
    Private bNetworkPricebookEnabled As Boolean = False

    ''' <summary>
    ''' Numeric values only tell the members apart. For example, Commission is 1 here but maps to
    ''' iSelectedOptionID 3.
    ''' </summary>
    Private Enum GridFillOption
        Commission = 1
        PriceExVat = 2
        Profit = 3
        PriceInVat = 4
        CashBack = 5
    End Enum

#Region "Form Events"
    Private Sub frmProductMatrix_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Both VAT radio labels include the session VAT text, so they read the same in any VAT
            ' wording.
            RdoPriceViewInVat.Text = TranslateText("Price View (Inc.", "") & " " & sVATText & ")   "
            RdoPriceViewExVat.Text = TranslateText("Price View (Ex.", "") & " " & sVATText & ")   "


            ' DataTable.Select returns an empty array rather than Nothing when no row matches. In
            ' that case the flag keeps its False default.
            Dim rowSetting() As DataRow = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & 1039)
            If Not rowSetting Is Nothing AndAlso rowSetting.Length > 0 Then
                ' IIf evaluates both branches. A DBNull value gives False, and any other stored
                ' value is converted to Boolean on assignment.
                bNetworkPricebookEnabled = IIf(IsDBNull(rowSetting(0)("Value")) = True, False, rowSetting(0)("Value"))
            End If

            ' Lookups must be bound before styling and before the default view is chosen, because
            ' the radio change below can trigger SaveData and a search that read these combos.
            LoadLookups()
            CreateGridColumnStyle()

            ' On load this also checks the ex-VAT radio as the default view. That fires the shared
            ' CheckedChanged handler.
            DisableControlsForNetworkPriceBook(True)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmbViewPriceAsOf_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewPriceAsOf.SelectedIndexChanged
        Try
            ' Index 2 is the specific-date choice. SaveData and LoadData treat index 0 as today
            ' and index 1 as latest.
            If cmbViewPriceAsOf.SelectedIndex = 2 Then
                dtpDate.Enabled = True
            Else : dtpDate.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The category list depends on the country. Rebinding it resets the category to ID 0, which in
    ''' turn reloads the commission names.
    ''' </summary>
    Private Sub cmbCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCountry.SelectedIndexChanged
        Try
            LoadProductCategory()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The category list also depends on network and supplier, so it is reloaded here too.
    ''' </summary>
    Private Sub cmbNetworkServiceProvider_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNetworkServiceProvider.SelectedIndexChanged
        Try
            LoadProductCategory()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Commission names depend on the category and the as-of date, so they are refetched on every
    ''' category change.
    ''' </summary>
    Private Sub cmbProductCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProductCategory.SelectedIndexChanged
        Try
            LoadCommissionName()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Discards pending edits without saving by replacing mdsSave, unbinds the grid and unlocks the
    ''' filter controls for a new search.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            ClearGrid(dgvProductMatrix)
            CreateSveDataset()
            DisableControls(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Dim blnReadOnly As Boolean = False

        Try

            ' The first checked radio button in the option group decides the view. If none
            ' matches, mGridFillOption keeps its previous value.
            For Each rdButton As Object In Me.gbOption.Controls
                If TypeOf (rdButton) Is RadioButton Then
                    If CType(rdButton, RadioButton).Checked Then
                        Dim rdOptName = rdButton.Name
                        Select Case rdOptName
                            Case "RdoCommissionView"
                                iSelectedOptionID = 3 'this is set , in the case because new option has added, then to avoid confusion set it as number 3 old code is not replaced
                                ' Commission view needs a category or a commission name. When both
                                ' combos sit at index 0, the search stops here with the controls
                                ' unchanged. With a category chosen but the commission at its ALL
                                ' row, blnReadOnly comes back True and the grid is read-only.
                                If CommissionEditValidation(blnReadOnly) = False Then
                                    Exit Sub
                                End If
                                mGridFillOption = GridFillOption.Commission
                                Exit For
                            Case "RdoPriceViewExVat"
                                mGridFillOption = GridFillOption.PriceExVat
                                iSelectedOptionID = 1
                                Exit For
                            Case "RdoProfitView"
                                iSelectedOptionID = 0
                                mGridFillOption = GridFillOption.Profit
                                ' Profit view is always read-only; its cells are only coloured
                                ' against the company margin.
                                blnReadOnly = True
                                Exit For
                            Case "RdoPriceViewInVat"
                                iSelectedOptionID = 2
                                mGridFillOption = GridFillOption.PriceInVat
                                Exit For
                            Case "RdoCashbackView"
                                iSelectedOptionID = 4
                                mGridFillOption = GridFillOption.CashBack
                                Exit For
                        End Select
                    End If
                End If
            Next

            ' Filters are locked before loading so the shown data matches them. If the result has
            ' no rows, they are unlocked again below.
            DisableControls(False)
            ' Order matters here. LoadData replaces mdsSearch, FillGrid binds the chosen table,
            ' and only then can CreateGridColumnStyle style the generated columns and set each
            ' cell's read-only flag.
            LoadData(mGridFillOption)
            FillGrid(mGridFillOption)
            CreateGridColumnStyle(blnReadOnly)

            ' An empty result leaves nothing to edit, so the filters are unlocked again for a new
            ' search.
            If dgvProductMatrix.RowCount = 0 Then
                DisableControls(True)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgvProductMatrix_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProductMatrix.CellContentDoubleClick
        Try
            ' With the network price book on, the price setup dialog is never opened from the
            ' grid.
            If bNetworkPricebookEnabled = True Then
                Exit Sub
            End If

            If dgvProductMatrix.RowCount > 0 Then
                ' Column 0 holds the frozen handset name and row -1 is the header, so both are
                ' ignored.
                If e.ColumnIndex > 0 And e.RowIndex > -1 Then
                    Dim cm As CurrencyManager
                    ' The CurrencyManager list follows the view's sort, so e.RowIndex reaches the
                    ' same data row the user sees even after sorting.
                    cm = CType(BindingContext(dvSearchData), CurrencyManager)
                    Dim rowProductMatrix As DataRow = CType(cm.List(e.RowIndex), DataRowView).Row
                    ' Each tariff column carries its TariffID in ExtendedProperties, read here
                    ' through the column of the table made by ToTable.
                    Dim dt As DataTable = dvSearchData.ToTable()
                    Dim dValue As Decimal
                    ' The cell must parse as a decimal. An empty cell throws, the message box is
                    ' shown and no dialog opens.
                    dValue = Decimal.Parse(CType(cm.List(e.RowIndex), DataRowView).Item(e.ColumnIndex).ToString)

                    ' The network combo value is a "networkID,supplierID" pair. For example,
                    ' "12,34" gives network 12 from cols(0) and supplier 34 from cols(1).
                    Dim cols As String() = Split(cmbNetworkServiceProvider.SelectedValue, ",")

                    Dim frmSetup As New frmPriceSetup
                    frmSetup.iHandsetID = Integer.Parse(CType(cm.List(e.RowIndex), DataRowView).Item("HandsetID").ToString)
                    frmSetup.iTariffID = Integer.Parse(dt.Columns(e.ColumnIndex).ExtendedProperties("TariffID").ToString)
                    frmSetup.sHandsetName = CType(cm.List(e.RowIndex), DataRowView).Item(0).ToString
                    frmSetup.sTariffName = dt.Columns(e.ColumnIndex).Caption
                    frmSetup.dDate = dtpDate.Value
                    frmSetup.iNetworkID = Integer.Parse(cols(0))
                    frmSetup.iSupplierID = Integer.Parse(cols(1))
                    ' bFuture is True only when the as-of choice reads "Latest".
                    frmSetup.bFuture = IIf(cmbViewPriceAsOf.SelectedItem.ToString = "Latest", True, False)

                    frmSetup.bFromHandsetTarrif = True
                    frmSetup.sSupplier = cmbNetworkServiceProvider.SelectedItem.ToString
                    frmSetup.iSelectedOptionID = iSelectedOptionID
                    frmSetup.ShowDialog()
                    ' When the dialog saved something, the search is rerun so the grid shows the
                    ' stored values. The modal form is then disposed explicitly.
                    If frmSetup.bSavedData = True Then
                        btnSearch_Click(Nothing, Nothing)
                    End If
                    frmSetup.Dispose()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvProductMatrix_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProductMatrix.CellValueChanged
        Try
            ' Header edits are ignored. Every data cell change, including values set by PasteRows,
            ' becomes a pending change.
            If e.RowIndex > -1 Then
                dgvProductMatrixPast(e.RowIndex, e.ColumnIndex)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Re-applies the read-only flags and colours after a sort. The rules match the search:
    ''' commission is read-only when a category is chosen with the commission at its ALL row, and
    ''' profit is read-only with margin colouring.
    ''' </summary>
    Private Sub dgv_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvProductMatrix.Sorted
        Try
            Select Case mGridFillOption
                Case GridFillOption.Commission
                    If cmbProductCategory.SelectedIndex > 0 And cmbCommission.SelectedIndex = 0 Then
                        SetEditableColor(Me.dgvProductMatrix, True)
                    Else : SetEditableColor(Me.dgvProductMatrix, False)
                    End If
                Case GridFillOption.Profit
                    SetEditableColor(Me.dgvProductMatrix, True)
                Case Else
                    SetEditableColor(Me.dgvProductMatrix, False)
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub CMpaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMpaste.Click

    End Sub
    Private Sub dgvResults_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles dgvProductMatrix.CellContextMenuStripNeeded
        Try
            ' Right-clicking makes that cell current and offers the paste menu only when the cell
            ' is editable. On a header cell the index -1 makes the indexer throw, and the menu is
            ' left unchanged.
            dgvProductMatrix.CurrentCell = Me.dgvProductMatrix(e.ColumnIndex, e.RowIndex)

            If dgvProductMatrix.CurrentCell.ReadOnly = False Then
                e.ContextMenuStrip = CMpaste
            Else : e.ContextMenuStrip = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub dgvResults_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvProductMatrix.DataError
        Try
            ' Fires when typed text cannot be stored in the decimal column. Setting Cancel keeps
            ' the cell in edit mode instead of raising the exception.
            MessageBox.Show("Please enter data in numeric format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgvResults_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvProductMatrix.KeyDown
        Try

            ' Ctrl+V pastes down the current column. Ctrl+Shift+V pastes across the current row.
            If e.Control And e.KeyCode = Keys.V Then

                ' Pasting into the column the bound view is sorted on is refused. Writing there
                ' can move rows while PasteRows is walking down them by index.
                Dim sortedColumn = dgvProductMatrix.SortedColumn
                If Not sortedColumn Is Nothing Then
                    If sortedColumn.Name = dgvProductMatrix.Columns(dgvProductMatrix.CurrentCell.ColumnIndex).Name Then
                        MessageBox.Show("Unable to paste on sorted column", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

                If e.Shift Then
                    PasteRows(True)
                Else
                    PasteRows()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Shared by all five view radios. CheckedChanged fires for both the button being cleared and
    ''' the one being checked, so this runs twice per switch.
    ''' </summary>
    Private Sub RdoCommissionView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RdoProfitView.CheckedChanged, RdoPriceViewInVat.CheckedChanged, RdoPriceViewExVat.CheckedChanged, RdoCommissionView.CheckedChanged, RdoCashbackView.CheckedChanged
        Try
            ' mGridFillOption still names the previous view here. Its pending edits are offered
            ' for saving, or discarded if declined or if there are none, before the new view
            ' loads.
            SaveData(True)
            ' A disabled Search button means filters are locked and a result is on screen, so the
            ' new view is fetched straight away with the same filters.
            If btnSearch.Enabled = False Then
                btnSearch_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCopytoClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopytoClipBoard.Click
        Try
            ' Selects every cell with header text for a full copy. Multi-select is turned off
            ' again afterwards so the grid returns to single-cell selection.
            dgvProductMatrix.MultiSelect = True
            dgvProductMatrix.SelectAll()
            dgvProductMatrix.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            ' The True argument keeps the copied data on the clipboard after the application
            ' exits.
            Clipboard.SetDataObject(dgvProductMatrix.GetClipboardContent(), True)
            dgvProductMatrix.ClearSelection()
            dgvProductMatrix.MultiSelect = False
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "methods"

    ''' <summary>
    ''' Turns one edited grid cell into a pending change. It reads the handset from the row's
    ''' HandsetID, the tariff from the column's ExtendedProperties and the value from the bound
    ''' view, then upserts into the mdsSave table for the current view.
    ''' </summary>
    Private Sub dgvProductMatrixPast(ByVal Row As Integer, ByVal col As Integer)
        Try
            Dim cm As CurrencyManager
            cm = CType(BindingContext(dvSearchData), CurrencyManager)
            Dim rowProductMatrix As DataRow = CType(cm.List(Row), DataRowView).Row
            Dim dt As DataTable = dvSearchData.ToTable()
            Dim iHandsetID As Integer = Integer.Parse(CType(cm.List(Row), DataRowView).Item("HandsetID").ToString)
            Dim iTariffID As Integer = Integer.Parse(dt.Columns(col).ExtendedProperties("TariffID").ToString)
            ' The value is read back from the view, so the cell must already hold a decimal. An
            ' empty cell throws, the error is shown and nothing is recorded.
            Dim ElementPrice As Decimal = Decimal.Parse(CType(cm.List(Row), DataRowView).Item(col).ToString)
            Select Case mGridFillOption
                Case GridFillOption.Commission
                    Dim sCommisionName As String = ""
                    ' Index 0 is the inserted ALL or "<Not Selected>" row, which is sent as an
                    ' empty commission name.
                    If cmbCommission.SelectedIndex = 0 Then
                        sCommisionName = ""
                    Else : sCommisionName = cmbCommission.Text.ToString
                    End If
                    AddSaveCommission(sCommisionName, iHandsetID, iTariffID, ElementPrice)
                Case GridFillOption.PriceExVat
                    AddSavePrice(iHandsetID, iTariffID, ElementPrice)
                Case GridFillOption.PriceInVat
                    ' This view shows VAT-inclusive values, but prices are stored ex VAT, so the
                    ' entered value is converted back before saving.
                    Dim tblVats As DataTable = mdsSearch.Tables("HandsetVat")
                    Dim dVat, dValue As Decimal
                    dVat = 0
                    dValue = 0

                    ' HandsetVat has one row with a column per handset, named by the handset ID as
                    ' text. For example, handset 57 reads column "57".
                    dVat = CDec(tblVats.Rows(0)(CStr(iHandsetID)))
                    ' With 20 VAT and an entered 120, this gives 100 / 120 * 120 = 100.
                    ' AddSavePrice then rounds to four places.
                    dValue = 100 / (100 + dVat) * ElementPrice

                    AddSavePrice(iHandsetID, iTariffID, dValue)
                ' Profit view has no case here, so its edits are never recorded.
                Case GridFillOption.CashBack
                    AddSaveCashBack(iHandsetID, iTariffID, ElementPrice)
            End Select
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns False only when both the category and commission combos are at index 0. It sets
    ''' bReadonly True when a category is chosen but the commission is at index 0. An exception
    ''' shows a message and returns False.
    ''' </summary>
    Private Function CommissionEditValidation(ByRef bReadonly As Boolean) As Boolean
        Try
            bReadonly = False
            If cmbProductCategory.SelectedIndex = 0 And cmbCommission.SelectedIndex = 0 Then
                MessageBox.Show("Please Select Commission Name", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf cmbProductCategory.SelectedIndex > 0 And cmbCommission.SelectedIndex = 0 Then
                bReadonly = True
                Return True
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' bRefesh is True when called from a view switch. In that mode there is no re-search
    ''' afterwards and no "No changes" message, and declined or empty edits are simply discarded by
    ''' rebuilding mdsSave.
    ''' </summary>
    Private Sub SaveData(Optional ByVal bRefesh As Boolean = False)
        Try

            Dim cols As String() = Split(cmbNetworkServiceProvider.SelectedValue, ",")
            Dim dtPriceAsOfDate As Date
            Dim iViewPriceID As Integer 'today, latest , specify as a number 1 2 3 resp is passed to the web method
            Dim sPriceAsOfDate As String
            ' The as-of choice maps to the date sent and to iViewPriceID: index 0 is today with 1,
            ' index 1 is latest with a fixed date literal and 2, and index 2 is the picker date
            ' with 3. The round trip through Format drops any time of day.
            If cmbViewPriceAsOf.SelectedIndex = 0 Then
                dtPriceAsOfDate = CDate(Format(Date.Today, "dd/MMM/yyyy"))
                sPriceAsOfDate = Format(Date.Today, "dd/MMM/yyyy")
                iViewPriceID = 1
            ElseIf cmbViewPriceAsOf.SelectedIndex = 1 Then
                dtPriceAsOfDate = CDate(Format(#1/1/2999#, "dd/MMM/yyyy"))
                sPriceAsOfDate = "Latest"
                iViewPriceID = 2
            Else
                dtPriceAsOfDate = CDate(Format(dtpDate.Value, "dd/MMM/yyyy"))
                sPriceAsOfDate = Format(dtpDate.Value, "dd/MMM/yyyy")
                iViewPriceID = 3
            End If

            '6 when yes is clicked in the message box, 7 is the no 
            Dim iMsgResult As Integer

            Select Case mGridFillOption
                Case GridFillOption.Commission
                    ' With the network price book on, commission edits are never sent. On a view
                    ' switch they are dropped.
                    If bNetworkPricebookEnabled = True Then
                        If bRefesh Then
                            CreateSveDataset()
                        End If
                        Exit Sub
                    End If
                    ' The table name must match CreateSveDataset and AddSaveCommission exactly. A
                    ' different spelling would give Nothing and throw.
                    If mdsSave.Tables("tblCommisison").Rows.Count > 0 Then
                        iMsgResult = MsgBox("Do you want to update Commission for " & sPriceAsOfDate, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect")
                        If iMsgResult = DialogResult.Yes Then
                            Me.Cursor = cSession.BusyMousePointer
                            ' Only the commission save receives the supplier ID, taken from
                            ' cols(1) of the network combo value.
                            Common.oWS.HandSetTariffCommissionSaveAddon(mdsSave, cSession.CountryID, CInt(cols(1)), dtPriceAsOfDate, cSession.LogedInEmployeeID, iViewPriceID, cSession.DealerCode)
                            ' Rebuilding mdsSave right after the send stops the same edits from
                            ' being sent again on the next save.
                            CreateSveDataset()
                            MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' From the Save button the grid is reloaded here. On a view switch the
                            ' radio handler runs the search itself.
                            If bRefesh = False Then
                                btnSearch_Click(Nothing, Nothing)
                            End If

                            ' The cursor is restored here on success. If the web call throws, the
                            ' Catch below restores it.
                            Me.Cursor = cSession.NormalMousePointer
                        Else 'no clicked
                            If bRefesh Then
                                CreateSveDataset()
                            End If
                        End If
                    Else
                        If bRefesh = False Then
                            MessageBox.Show("No changes found to save.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else : CreateSveDataset()
                        End If
                    End If
                ' Both price views share tblPrice, because inc-VAT edits are converted to ex-VAT
                ' values before they are recorded.
                Case GridFillOption.PriceExVat, GridFillOption.PriceInVat
                    If mdsSave.Tables("tblPrice").Rows.Count > 0 Then
                        iMsgResult = MsgBox("Do you want to update Price for " & sPriceAsOfDate, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect")

                        If iMsgResult = DialogResult.Yes Then

                            Me.Cursor = cSession.BusyMousePointer
                            Common.oWS.HandSetTariffPriceSaveAddon(mdsSave, cSession.CountryID, dtPriceAsOfDate, cSession.LogedInEmployeeID, iViewPriceID, cSession.DealerCode)
                            CreateSveDataset()

                            MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            If bRefesh = False Then
                                btnSearch_Click(Nothing, Nothing)
                            End If

                            Me.Cursor = cSession.NormalMousePointer
                        Else
                            If bRefesh Then
                                CreateSveDataset()
                            End If
                        End If
                    Else
                        If bRefesh = False Then
                            MessageBox.Show("No changes found to save.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else : CreateSveDataset()
                        End If
                    End If
                Case GridFillOption.CashBack
                    If mdsSave.Tables("tblCashBack").Rows.Count > 0 Then
                        iMsgResult = MsgBox("Do you want to update Cash back for " & sPriceAsOfDate, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect")

                        If iMsgResult = DialogResult.Yes Then

                            Me.Cursor = cSession.BusyMousePointer
                            Common.oWS.HandSetTariffCashBackSaveAddon(mdsSave, cSession.CountryID, dtPriceAsOfDate, cSession.LogedInEmployeeID, iViewPriceID, cSession.DealerCode)
                            CreateSveDataset()

                            MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            If bRefesh = False Then
                                btnSearch_Click(Nothing, Nothing)
                            End If

                            Me.Cursor = cSession.NormalMousePointer
                        Else
                            If bRefesh Then
                                CreateSveDataset()
                            End If
                        End If
                    Else
                        If bRefesh = False Then
                            MessageBox.Show("No changes found to save.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else : CreateSveDataset()
                        End If
                    End If
                ' Profit view is read-only, so there is nothing to send. A view switch only resets
                ' the pending tables.
                Case GridFillOption.Profit
                    If bRefesh Then
                        CreateSveDataset()
                    End If
            End Select


        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Upserts one commission change keyed by element name, tariff and handset, so editing the same
    ''' cell twice leaves one row with the last value. Single quotes in the name are doubled for the
    ''' Select filter. For example, it's becomes 'it''s'.
    ''' </summary>
    Private Sub AddSaveCommission(ByVal ElementName As String, ByVal HandsetID As Integer, ByVal TariffID As Integer, ByVal Commission As Decimal)
        Try
            Dim foundRows As DataRow()
            foundRows = mdsSave.Tables("tblCommisison").Select(" ElementName = '" & Replace(ElementName, "'", "''") & "' and  TariffID = " & TariffID & " and HandsetID = " & HandsetID)
            If foundRows.Length > 0 Then
                foundRows(0)("Commission") = Commission
            Else
                Dim NewRow As DataRow
                NewRow = mdsSave.Tables("tblCommisison").NewRow
                ' The row is added before its fields are set. The table has no constraints, so the
                ' empty row is accepted.
                mdsSave.Tables("tblCommisison").Rows.Add(NewRow)
                NewRow("ElementName") = ElementName
                NewRow("HandsetID") = HandsetID
                NewRow("TariffID") = TariffID
                NewRow("Commission") = Commission
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Upserts one price change keyed by tariff and handset. Values are rounded to four places; the
    ''' 100 entered with 20 VAT becomes 83.3333.
    ''' </summary>
    Private Sub AddSavePrice(ByVal HandsetID As Integer, ByVal TariffID As Integer, ByVal Price As Decimal)
        Try
            Dim foundRows As DataRow()
            foundRows = mdsSave.Tables("tblPrice").Select(" TariffID = " & TariffID & " and HandsetID = " & HandsetID)
            If foundRows.Length > 0 Then
                foundRows(0)("Price") = Math.Round(Price, 4)
            Else
                Dim NewRow As DataRow
                NewRow = mdsSave.Tables("tblPrice").NewRow
                mdsSave.Tables("tblPrice").Rows.Add(NewRow)
                NewRow("HandsetID") = HandsetID
                NewRow("TariffID") = TariffID
                NewRow("Price") = Math.Round(Price, 4)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same upsert as AddSavePrice, but into tblCashBack, whose value column is also named Price.
    ''' </summary>
    Private Sub AddSaveCashBack(ByVal HandsetID As Integer, ByVal TariffID As Integer, ByVal Price As Decimal)
        Try
            Dim foundRows As DataRow()
            foundRows = mdsSave.Tables("tblCashBack").Select(" TariffID = " & TariffID & " and HandsetID = " & HandsetID)
            If foundRows.Length > 0 Then
                foundRows(0)("Price") = Math.Round(Price, 4)
            Else
                Dim NewRow As DataRow
                NewRow = mdsSave.Tables("tblCashBack").NewRow
                mdsSave.Tables("tblCashBack").Rows.Add(NewRow)
                NewRow("HandsetID") = HandsetID
                NewRow("TariffID") = TariffID
                NewRow("Price") = Math.Round(Price, 4)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces mdsSave with a fresh DataSet holding three empty tables. Their shape is what the
    ''' save web methods receive: Int64 IDs and Decimal values, with ElementName only for
    ''' commission.
    ''' </summary>
    Private Sub CreateSveDataset()
        Try
            Dim tblCommisison As New DataTable("tblCommisison")
            Dim tblPrice As New DataTable("tblPrice")
            Dim tblCashBack As New DataTable("tblCashBack")
            mdsSave = New DataSet

            With tblCommisison
                .Columns.Clear()
                .Columns.Add("ElementName", Type.GetType("System.String"))
                .Columns.Add("HandsetID", Type.GetType("System.Int64"))
                .Columns.Add("TariffID", Type.GetType("System.Int64"))
                .Columns.Add("Commission", Type.GetType("System.Decimal"))
            End With
            ' Merge into the empty DataSet adds a copy of the table's schema under the same name,
            ' so later lookups by name find it.
            mdsSave.Merge(tblCommisison)

            With tblPrice
                .Columns.Clear()
                .Columns.Add("HandsetID", Type.GetType("System.Int64"))
                .Columns.Add("TariffID", Type.GetType("System.Int64"))
                .Columns.Add("Price", Type.GetType("System.Decimal"))
            End With
            mdsSave.Merge(tblPrice)

            With tblCashBack
                .Columns.Clear()
                .Columns.Add("HandsetID", Type.GetType("System.Int64"))
                .Columns.Add("TariffID", Type.GetType("System.Int64"))
                .Columns.Add("Price", Type.GetType("System.Decimal"))
            End With
            mdsSave.Merge(tblCashBack)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Binds the view table for the chosen option. A missing table leaves the grid unbound and
    ''' dvSearchData unchanged.
    ''' </summary>
    Private Sub FillGrid(ByVal Opt As GridFillOption)
        Try
            ' mdsSearch is still Nothing when no search has succeeded yet.
            If mdsSearch Is Nothing Then Exit Sub

            Select Case Opt
                Case GridFillOption.Commission
                    If mdsSearch.Tables("CommissionView") Is Nothing Then
                        dgvProductMatrix.DataSource = Nothing
                        Exit Sub
                    End If
                    dvSearchData = mdsSearch.Tables("CommissionView").DefaultView
                Case GridFillOption.PriceExVat
                    If mdsSearch.Tables("PriceView") Is Nothing Then
                        dgvProductMatrix.DataSource = Nothing
                        Exit Sub
                    End If
                    dvSearchData = mdsSearch.Tables("PriceView").DefaultView

                Case GridFillOption.PriceInVat
                    If mdsSearch.Tables("PriceViewVat") Is Nothing Then
                        dgvProductMatrix.DataSource = Nothing
                        Exit Sub
                    End If
                    dvSearchData = mdsSearch.Tables("PriceViewVat").DefaultView

                Case GridFillOption.Profit
                    If mdsSearch.Tables("ProfitView") Is Nothing Then
                        dgvProductMatrix.DataSource = Nothing
                        Exit Sub
                    End If
                    dvSearchData = mdsSearch.Tables("ProfitView").DefaultView
                Case GridFillOption.CashBack
                    If mdsSearch.Tables("CashBackView") Is Nothing Then
                        dgvProductMatrix.DataSource = Nothing
                        Exit Sub
                    End If
                    dvSearchData = mdsSearch.Tables("CashBackView").DefaultView
            End Select


            With dvSearchData
                ' Edits are allowed but not adds or deletes. With AllowNew off the grid shows no
                ' blank new row, so RowCount equals the data rows that PasteRows and the
                ' empty-result check count.
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With

            dgvProductMatrix.DataSource = dvSearchData
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "method to search data"
    ''' <summary>
    ''' Fetches the matrix for the current filters as compressed bytes, decompresses it into
    ''' mdsSearch and, for the inc-VAT view, adds the derived PriceViewVat table. FillGrid must run
    ''' afterwards to show it.
    ''' </summary>
    Private Sub LoadData(ByVal Opt As GridFillOption)
        Try
            Dim bLatest As Boolean
            ' cols(1) is the supplier ID and cols(0) the network ID, in the same argument slots
            ' used by the save calls.
            Dim cols As String() = Split(cmbNetworkServiceProvider.SelectedValue, ",")
            Dim dPrice As Date
            Dim UnCompresdSize As Integer
            If cmbViewPriceAsOf.SelectedIndex = 0 Then
                dPrice = CDate(Format(Date.Today, "dd/MMM/yyyy"))
            ElseIf cmbViewPriceAsOf.SelectedIndex = 1 Then
                dPrice = CDate(Format(#1/1/2999#, "dd/MMM/yyyy"))
            Else
                dPrice = CDate(Format(dtpDate.Value, "dd/MMM/yyyy"))
            End If
            If cmbViewPriceAsOf.SelectedIndex = 1 Then
                bLatest = True
            Else
                bLatest = False
            End If
            Dim sCommisionName As String = ""
            If cmbCommission.SelectedIndex = 0 Then
                sCommisionName = ""
            Else : sCommisionName = cmbCommission.Text.ToString
            End If

            Me.Cursor = cSession.BusyMousePointer
            Dim compressedData As Byte()
            ' Profit view always sends an empty commission name, whatever the commission combo
            ' shows. The other views send the selected name, or an empty name for index 0.
            If Opt = GridFillOption.Profit Then
                compressedData = Common.oWS.HansetTariffMetrixForAddonByte(bLatest, CInt(cmbProductCategory.SelectedValue), CInt(cols(1)), CInt(cmbCountry.SelectedValue), dPrice, CInt(cols(0)), CInt(cmbBusinessType.SelectedValue), CInt(cmbConnectionType.SelectedValue), "", mIsTariffCategory, cSession.DealerCode)
            Else
                compressedData = Common.oWS.HansetTariffMetrixForAddonByte(bLatest, CInt(cmbProductCategory.SelectedValue), CInt(cols(1)), CInt(cmbCountry.SelectedValue), dPrice, CInt(cols(0)), CInt(cmbBusinessType.SelectedValue), CInt(cmbConnectionType.SelectedValue), sCommisionName, mIsTariffCategory, cSession.DealerCode)
            End If

            Dim ds As DataSet = mCommon.DecompressDataSet(compressedData, UnCompresdSize)
            mdsSearch = ds
            ' btnSearch_Click sets mGridFillOption before calling, so this test matches Opt on
            ' that path.
            If mGridFillOption = GridFillOption.PriceInVat Then
                SetPriceWithVat()
            End If

            Me.Cursor = cSession.NormalMousePointer

        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds PriceViewVat as a copy of PriceView and adds each handset's VAT to every tariff cell,
    ''' then merges it into mdsSearch. A missing PriceView unbinds the grid instead.
    ''' </summary>
    Private Sub SetPriceWithVat()
        Try
            Dim Vat As Decimal
            Dim dPrice As Decimal

            Dim tblVats As DataTable

            If mdsSearch.Tables("PriceView") Is Nothing Then
                dgvProductMatrix.DataSource = Nothing
                Exit Sub
            End If

            Dim table As DataTable = mdsSearch.Tables("PriceView").Copy
            table.TableName = "PriceViewVat"
            tblVats = mdsSearch.Tables("HandsetVat")
            Vat = 0
            Dim dPriceWihtVat As Decimal = 0
            ' Select with no filter returns every row of the copy, so PriceView itself is not
            ' changed.
            Dim allRow As DataRow() = table.Select

            For Each _r As DataRow In allRow
                ' Starts at 1 because column 0 is the handset name.
                For iCol = 1 To table.Columns.Count - 1
                    ' The HandsetID column is skipped. If HandsetVat is missing or empty, cells
                    ' keep their ex-VAT values.
                    If Not (table.Columns(iCol).ColumnName = "HandsetID" OrElse tblVats Is Nothing) Then
                        If tblVats.Rows.Count > 0 Then
                            'Pice withVat setting is available
                            Vat = CDec(tblVats.Rows(0)(CStr(_r.Item("HandsetID"))))

                            dPrice = 0
                            ' A null cell is treated as 0 before VAT is added, so it no longer
                            ' shows as blank.
                            If Not IsDBNull(_r.Item(iCol)) Then
                                dPrice = CDec(_r.Item(iCol))
                            End If

                            ' The base is rounded to two places away from zero, so 10.005 becomes
                            ' 10.01, and then mCommon.GetUnitVAT adds the VAT amount for that
                            ' price and rate.
                            dPriceWihtVat = System.Math.Round(dPrice, 2, MidpointRounding.AwayFromZero) + mCommon.GetUnitVAT(dPrice, Vat, 0, 0)
                            _r.Item(iCol) = dPriceWihtVat
                        End If
                    End If
                Next
            Next
            ' mdsSearch is new from each LoadData call, so this adds PriceViewVat as a new table
            ' rather than updating an old one.
            mdsSearch.Merge(table)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Computes the profit margin percentage for one profit-view cell and also returns price,
    ''' commission and profit through the ByRef arguments. The same column index Col is read in the
    ''' PriceID, CommissionID and ProfitView tables, so they must share the grid's column order.
    ''' </summary>
    Private Function GetIDAndValues(ByVal row As Integer, ByVal Col As Integer, ByVal HandsetID As Integer, ByVal TariffID As Integer, ByRef Price As Decimal, ByRef Commision As Decimal, ByRef CostPrice As Decimal, ByRef Profit As Decimal) As Decimal
        Try

            Dim dr As DataRow
            Dim dcPriceID, dcCommissionID As DataColumn
            Dim tblPrice As DataTable = mdsSearch.Tables("PriceID")
            Dim tblCommision As DataTable = mdsSearch.Tables("CommissionID")
            Dim tblProfit As DataTable = mdsSearch.Tables("ProfitView")
            Dim countryID As Integer = cSession.CountryID

            ' Select(...)(0) throws when the handset has no row. The message is shown and the
            ' function returns 0.
            dr = tblPrice.Select("HandsetID = " & HandsetID)(0)
            dcPriceID = tblPrice.Columns(Col)
            ' Appending "" turns DBNull into an empty string, which Val reads as 0.
            Price = Val(dr(dcPriceID.ColumnName) & "")

            dr = tblCommision.Select("HandsetID = " & HandsetID)(0)
            dcCommissionID = tblCommision.Columns(Col)
            Commision = Val(dr(dcCommissionID.ColumnName) & "")

            Dim drProfit As DataRow = tblProfit.Select("HandsetID = " & HandsetID)(0)
            Dim dcProfit As DataColumn = tblProfit.Columns(Col)
            Profit = Val(drProfit(dcProfit.ColumnName) & "")

            CostPrice = 0
            ' Margin equals profit over price plus commission, times 100. For example, price 80,
            ' commission 20 and profit 10 give 10. A zero sum returns the default 0.
            If (Price + Commision) <> 0 Then
                Return (((Profit) / ((Price + Commision))) * 100)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region
#Region "methods to load data"
    ''' <summary>
    ''' Order matters. Country and network must be bound before categories, categories before
    ''' commission names, and mdsSave must exist before any edit or view switch calls SaveData.
    ''' </summary>
    Private Sub LoadLookups()
        Try
            LoadCountry()
            LoadNetworkServiceProvider()
            LoadProductCategory()
            LoadConnectionType()
            LoadBusinesssType()
            LoadCommissionName()
            SetDate()
            CreateSveDataset()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Defaults the as-of choice to today. The picker is shown but stays disabled until the
    ''' specific-date choice is made.
    ''' </summary>
    Private Sub SetDate()
        cmbViewPriceAsOf.SelectedIndex = 0
        dtpDate.Visible = True
        dtpDate.Enabled = False

    End Sub
    Private Sub LoadCountry()
        Try
            Dim ds As DataSet
            ds = cSession.CountryList
            With cmbCountry
                .DisplayMember = "Name"
                .ValueMember = "CountryID"
                .DataSource = ds.Tables("tblCountry")
                ' Preselects the country with ID 1. Binding also fires the country change handler,
                ' which exits early while no network is selected yet.
                .SelectedValue = 1
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadNetworkServiceProvider()
        Try
            Dim ds As New DataSet
            ' Each row's networksupplierID value is the "networkID,supplierID" text that the other
            ' methods split on the comma.
            ds = Common.oWS.HandsetTariffSupplierList(cSession.DealerCode)

            With cmbNetworkServiceProvider
                .DisplayMember = "NetworkSupplier"
                .ValueMember = "networksupplierID"
                .DataSource = ds.Tables("tblSupplier")
                If ds.Tables("tblSupplier").Rows.Count > 0 Then
                    ' Selecting the first supplier fires its change handler, which loads the
                    ' categories for it.
                    .SelectedIndex = 0
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadBusinesssType()
        Try
            Dim ds As DataSet
            Dim dr As DataRow

            ds = Common.oWS.BusinessTypeList(0, cSession.DealerCode)
            dr = ds.Tables("tblBusinessType").NewRow
            ' An ALL row with ID 0 is put at the top, but the preselection afterwards is ID 1, not
            ' ALL.
            dr("BusinessTypeID") = 0
            dr("Name") = "ALL"
            ds.Tables("tblBusinessType").Rows.InsertAt(dr, 0)
            With cmbBusinessType
                .DisplayMember = "Name"
                .ValueMember = "BusinessTypeID"
                .DataSource = ds.Tables("tblBusinessType")
                .SelectedValue = 1
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadConnectionType()
        Try
            Dim ds As DataSet
            Dim dr As DataRow, drlands As DataRow
            ds = Common.oWS.ConnectionTypeList(0, cSession.DealerCode)
            drlands = ds.Tables("tblConnectionType").NewRow
            ' A Prepay row with ID -1 is appended and an ALL row with ID 0 is put at the top
            ' before preselecting ID 1.
            drlands("ConnectionTypeID") = -1
            drlands("Name") = "Prepay"
            ds.Tables("tblConnectionType").Rows.Add(drlands)
            dr = ds.Tables("tblConnectionType").NewRow
            dr("ConnectionTypeID") = 0
            dr("Name") = "ALL"
            ds.Tables("tblConnectionType").Rows.InsertAt(dr, 0)
            With cmbConnectionType
                .DisplayMember = "Name"
                .ValueMember = "ConnectionTypeID"
                .DataSource = ds.Tables("tblConnectionType")
                .SelectedValue = 1
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadProductCategory()
        Try
            Dim count As Integer = 0
            Dim dr As DataRow
            Dim ds As DataSet
            Dim dv As DataView
            ' Both combos must have a selection. During LoadLookups the country binds before the
            ' network, so the first call ends here.
            If cmbCountry.SelectedIndex < 0 Or cmbNetworkServiceProvider.SelectedIndex < 0 Then
                Exit Try
            End If
            Dim cols As String() = Split(cmbNetworkServiceProvider.SelectedValue, ",")
            Dim iSupplierID As Integer = CInt(cols(1))
            Dim iNetworkID As Integer = CInt(cols(0))
            Dim iCountryID As Integer = CInt(cmbCountry.SelectedValue)

            ds = Common.oWS.ProductCategoryListForSupplier_NetworkCheckForTariff(iSupplierID, iCountryID, iNetworkID, 0, True, cSession.DealerCode)
            dr = ds.Tables("tblProductCategory").NewRow
            dr("ProductCategoryID") = 0
            ' The "<Not Selected>" row with ID 0 is added and then the view is sorted by name, so
            ' it is selected by value rather than by position.
            dr("Name") = "<Not Selected>"
            ds.Tables("tblProductCategory").Rows.Add(dr)
            dv = ds.Tables(0).DefaultView
            dv.Sort = "Name"
            With cmbProductCategory
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                ' Binding the sorted view fires the category change handler, which reloads the
                ' commission names.
                .DataSource = dv
                .SelectedValue = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadCommissionName()
        Try
            Dim dr As DataRow
            Dim ds As New DataSet
            Dim ds1 As New DataSet
            Dim dPriceAsOf As Date
            Dim IsLAtest As Boolean

            ' Nothing is loaded until both the network and category combos have a selection.
            If cmbNetworkServiceProvider.SelectedIndex < 0 Or cmbProductCategory.SelectedIndex < 0 Then
                Exit Try
            End If

            Dim cols As String() = Split(cmbNetworkServiceProvider.SelectedValue, ",")
            Dim iSupplierID As Integer = CInt(cols(1))
            Dim iCountryID As Integer = CInt(cmbCountry.SelectedValue)
            Dim iProductCategoryID As Integer = CInt(cmbProductCategory.SelectedValue)
            If cmbViewPriceAsOf.SelectedIndex = 0 Then
                Dim dtOrderDate As Date = Date.Now
                ' Today's date goes through a date string and is converted back to Date on
                ' assignment, which drops the time of day. In the latest branch dPriceAsOf keeps
                ' its default value.
                dPriceAsOf = dtOrderDate.ToString("dd/MMM/yyyy")
                IsLAtest = False
            ElseIf cmbViewPriceAsOf.SelectedIndex = 2 Then
                dPriceAsOf = dtpDate.Value
                IsLAtest = False
            Else
                IsLAtest = True
            End If

            ' Only a real category updates mIsTariffCategory. It is looked up in a copy of the
            ' combo's bound view.
            If iProductCategoryID > 0 Then
                Dim dv As DataView = CType(cmbProductCategory.DataSource, DataView)
                Dim dt As DataTable = dv.ToTable()
                Dim foundRows() As DataRow = dt.Select("ProductCategoryid = " & iProductCategoryID)
                If foundRows.Length > 0 Then
                    mIsTariffCategory = CType(foundRows(0)("bTariffCategory"), Boolean)
                End If
            End If

            ds = Common.oWS.CommissionName(iSupplierID, iCountryID, iProductCategoryID, dPriceAsOf, IsLAtest, cSession.DealerCode)
            dr = ds.Tables("tblCommissionName").NewRow
            ' A blank first row is inserted, and index 0 becomes the ALL or "<Not Selected>"
            ' choice that CommissionEditValidation, DisableControls and LoadData test.
            ds.Tables("tblCommissionName").Rows.InsertAt(dr, 0)
            ' SelectedValue is compared to 0 as an Object with late-bound conversion, so category
            ' ID 0 gets "<Not Selected>".
            If cmbProductCategory.SelectedValue <> 0 Then
                dr("Name") = "ALL"
            Else
                dr("Name") = "<Not Selected>"
            End If
            With cmbCommission
                .DataSource = ds.Tables("tblCommissionName")
                ' No ValueMember is set, so only the name is used. LoadData and
                ' dgvProductMatrixPast send cmbCommission.Text.
                .DisplayMember = "Name"
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' True unlocks the filters and Search; False locks them while a result is shown.
    ''' </summary>
    Private Sub DisableControls(ByVal Enabale As Boolean)
        Try
            cmbCountry.Enabled = Enabale
            cmbNetworkServiceProvider.Enabled = Enabale
            cmbProductCategory.Enabled = Enabale
            cmbCommission.Enabled = Enabale
            cmbViewPriceAsOf.Enabled = Enabale
            cmbConnectionType.Enabled = Enabale
            cmbBusinessType.Enabled = Enabale
            ' The picker only follows the lock in specific-date mode, so it stays disabled
            ' otherwise.
            If cmbViewPriceAsOf.SelectedIndex = 2 Then
                dtpDate.Enabled = Enabale
            End If
            ' The commission view is disabled only while locking with neither a category nor a
            ' commission chosen, the same pair CommissionEditValidation rejects. Otherwise it is
            ' re-enabled here.
            If (cmbCommission.SelectedIndex = 0 AndAlso cmbProductCategory.SelectedValue = 0) And Not Enabale Then
                RdoCommissionView.Enabled = False
            Else : RdoCommissionView.Enabled = True
            End If
            btnSearch.Enabled = Enabale
            ' Runs last so the price book rule disables the commission and profit views again,
            ' even after the line above enabled them.
            DisableControlsForNetworkPriceBook(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "grid style"
    ''' <summary>
    ''' Column 0, the handset name, is frozen, read-only, grey and 200 wide. The other columns show
    ''' currency; with a "$" symbol, 12.5 displays as $12.50. The HandsetID column is hidden, and
    ''' then per-cell editability is set.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal bReadonly As Boolean = False)
        Try

            mCommon.GridStyling(Me.dgvProductMatrix)

            If Me.dgvProductMatrix.ColumnCount > 0 Then
                Me.dgvProductMatrix.Columns(0).ReadOnly = True
                Me.dgvProductMatrix.Columns(0).Width = 200
                Me.dgvProductMatrix.Columns(0).Frozen = True
                Me.dgvProductMatrix.Columns(0).DefaultCellStyle.BackColor = SystemColors.ButtonFace


                For iCol As Integer = 1 To dgvProductMatrix.ColumnCount - 1
                    If Not dgvProductMatrix.Columns(iCol).Name = "HandsetID" Then
                        dgvProductMatrix.Columns(iCol).DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                        dgvProductMatrix.Columns(iCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    Else
                        dgvProductMatrix.Columns(iCol).Visible = False
                    End If
                Next
                SetEditableColor(Me.dgvProductMatrix, bReadonly)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Two modes. With bReadonly every cell becomes read-only, and in profit view each cell below
    ''' the company margin gets red text. Otherwise each editable cell that is empty becomes
    ''' read-only, and each editable cell with a value gets the editable background.
    ''' </summary>
    Public Sub SetEditableColor(ByRef dgv As DataGridView, Optional ByVal bReadonly As Boolean = False)

        Dim CellStyle As DataGridViewCellStyle
        Dim index As Integer = -1
        Dim iRowIndex As Integer = -1
        Dim price, commission, costprice, profit As Decimal
        Dim HandsetID As Integer
        Dim TariffID As Integer
        Try
            Me.Cursor = cSession.BusyMousePointer
            For Each row As DataGridViewRow In dgv.Rows
                iRowIndex += 1
                index = -1
                ' index counts the cells of the row so it matches the column index used by
                ' GetIDAndValues.
                For Each cell As DataGridViewCell In row.Cells
                    If bReadonly Then
                        cell.ReadOnly = True
                        If mGridFillOption = GridFillOption.Profit Then
                            index += 1
                            HandsetID = 0
                            TariffID = 0
                            ' Assigning Nothing to a Decimal gives 0.
                            price = Nothing
                            commission = Nothing
                            costprice = Nothing
                            profit = Nothing
                            Dim profitMargin As Decimal = Nothing
                            ' The hidden HandsetID column and the "Handset/Tariff" name column are
                            ' not margins and are skipped.
                            If Not dgvProductMatrix.Columns(index).Name = "HandsetID" AndAlso Not dgvProductMatrix.Columns(index).Name = "Handset/Tariff" Then
                                HandsetID = CInt(row.Cells("HandsetID").Value)
                                profitMargin = GetIDAndValues(iRowIndex, index, HandsetID, TariffID, price, commission, costprice, profit)

                                ' For example, a company margin of 10 makes a cell with margin 8
                                ' red. A 0 returned for a zero price-plus-commission is also
                                ' compared this way.
                                If Not Convert.ToDouble(profitMargin) >= cSession.CompanyProfitMargin Then
                                    ' A cloned style is changed and applied so the cell's other
                                    ' style settings stay as they were.
                                    CellStyle = cell.Style.Clone
                                    CellStyle.ForeColor = Color.Red
                                    cell.Style.ApplyStyle(CellStyle)
                                End If

                            End If
                        End If

                    Else

                        ' Cells already read-only, such as column 0, keep their look. Blank cells
                        ' are locked so they cannot be edited or pasted into.
                        If Not cell.ReadOnly Then
                            If cell.Value Is DBNull.Value OrElse CStr(cell.Value) = "" Then
                                cell.ReadOnly = True
                            Else
                                CellStyle = cell.Style.Clone
                                CellStyle.BackColor = EditableGridColumnColour
                                cell.Style.ApplyStyle(CellStyle)
                            End If
                        End If

                    End If
                Next
            Next
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub ClearGrid(ByVal dgv As DataGridView)
        Try
            ' Unbinding removes the grid's rows and columns. dvSearchData still refers to the
            ' previous view until the next FillGrid.
            dgv.DataSource = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

    Private Sub PasteRows(Optional ByVal PasteRows As Boolean = False)
        ' -----------------------------------------------------------
        ' Purpose:  Paste data from the clipboard to a datagridview
        '           cell or row
        ' ByVal - PasteRows indicates that we are pasting cells or
        '         entire rows. Entire rows are more complex to paste
        '           in code.
        ' -----------------------------------------------------------
        Dim CurrentLine As String 'Contents of the clipboard
        Dim Values() As String 'Holds values once they are Split 
        ' from the data in the clipboard
        Dim iRow As Integer 'Current Row in the grid
        Dim iCell As Integer 'Current Cell on the Row

        Dim IDO As IDataObject

        Dim sReader As System.IO.StreamReader
        Dim Data As String 'Contents of the clipboard
        Dim delim As String

        Try
            ' Pasting starts at the current cell, and both modes then move on by index from there.
            iRow = dgvProductMatrix.CurrentCell.RowIndex
            iCell = dgvProductMatrix.CurrentCell.ColumnIndex

            IDO = Clipboard.GetDataObject()
            Me.Cursor = cSession.BusyMousePointer

            ' CSV format is tried first; otherwise the plain-text format is used.
            If IDO.GetDataPresent(DataFormats.CommaSeparatedValue) Then
                sReader = New System.IO.StreamReader(CType(IDO.GetData _
                 (DataFormats.CommaSeparatedValue, True), System.IO.Stream))
                ' Peek returns -1 at the end of the stream, which ends the loop.
                While sReader.Peek > 0
                    CurrentLine = sReader.ReadLine
                    If PasteRows = False Then
                        ' In column mode, a line past the last grid row stops the paste.
                        If iRow + 1 > dgvProductMatrix.Rows.Count Then Exit While
                        ' Quoted commas are removed first, so "1,234.50" stays one value.
                        delim = SplitDelimitedLine(CurrentLine, ",", Chr(34))
                        Values = Split(delim, ",")

                        ' Read-only cells are skipped, but iRow still moves on, so each later line
                        ' stays aligned with its own row.
                        If Not dgvProductMatrix.Rows(iRow).Cells(iCell).ReadOnly Then
                            Dim strValue As String = ""
                            strValue = RepalceEx(Values(0).ToString)
                            strValue = Replace(strValue.ToString, cSession.CurrencySymbol, "")
                            strValue = Replace(strValue.ToString, " ", "")
                            If IsNumeric(strValue) Then
                                dgvProductMatrix.Rows(iRow).Cells(iCell).Value = strValue
                                ' Moving the current cell follows the paste. The Value change also
                                ' raises CellValueChanged, and because the Add methods upsert, the
                                ' explicit call below leaves one pending row with the same value.
                                dgvProductMatrix.CurrentCell = dgvProductMatrix.Rows(iRow).Cells(iCell)
                                dgvProductMatrixPast(iRow, iCell)
                            End If
                        End If
                    Else
                        delim = SplitDelimitedLine(CurrentLine, ",", Chr(34))
                        Values = Split(delim, ",")
                        'Assign values from the split clipboard lines to each cell in the
                        ' current row, starting with the current cell:
                        Dim i As Integer = 0
                        ' In row mode a line's values go across from the current column, and iRow
                        ' still moves on per line, so a pasted block fills a rectangle.
                        Dim iColumn As Integer = iCell
                        For i = 0 To Values.Length - 1
                            ' The last grid column is never written. For example, with six columns
                            ' and starting at column 3, values go to columns 3 and 4, and column 5
                            ' stops the line.
                            If iColumn + 2 > dgvProductMatrix.Columns.Count Then Exit For
                            If Not dgvProductMatrix.Rows(iRow).Cells(iColumn).ReadOnly Then
                                Dim strValue As String = ""
                                strValue = RepalceEx(Values(i).ToString)
                                strValue = Replace(strValue.ToString, cSession.CurrencySymbol, "")
                                strValue = Replace(strValue.ToString, " ", "")
                                ' A value that is not numeric after cleaning is skipped, but
                                ' iColumn still moves on so later values keep their columns.
                                If IsNumeric(strValue) Then
                                    dgvProductMatrix.Rows(iRow).Cells(iColumn).Value = strValue
                                    dgvProductMatrix.CurrentCell = dgvProductMatrix.Rows(iRow).Cells(iColumn)
                                    dgvProductMatrixPast(iRow, iColumn)
                                End If
                            End If
                            iColumn += 1
                        Next

                    End If
                    iRow += 1
                End While
            Else
                'select a strring form the clipboard isnert it into a grid view cell
                Dim iData As IDataObject = Clipboard.GetDataObject()
                If iData.GetDataPresent(DataFormats.Text) Then
                    Data = iData.GetData(DataFormats.Text)
                    ' Splitting on CR alone leaves LF at the start of each later piece, which is
                    ' removed with Substring(1). For example, "5\r\n6\r\n" gives "5", "6" and "",
                    ' and the empty last piece fails IsNumeric.
                    Dim rows() As String = Data.Split(ControlChars.Cr)
                    Dim ElementCount As Integer = 0
                    For Each row As String In rows
                        If PasteRows = False Then
                            If iRow + 1 > dgvProductMatrix.Rows.Count Then Exit For
                            If ElementCount > 0 Then row = row.Substring(1)

                            If Not dgvProductMatrix.Rows(iRow).Cells(iCell).ReadOnly Then
                                Dim strValue As String = ""
                                strValue = RepalceEx(row.ToString)
                                strValue = Replace(strValue.ToString, cSession.CurrencySymbol, "")
                                strValue = Replace(strValue.ToString, " ", "")

                                If IsNumeric(strValue) Then
                                    dgvProductMatrix.Rows(iRow).Cells(iCell).Value = strValue
                                    dgvProductMatrix.CurrentCell = dgvProductMatrix.Rows(iRow).Cells(iCell)
                                    dgvProductMatrixPast(iRow, iCell)
                                End If
                            End If

                            iRow += 1
                        Else
                            ' Flag Index exception and return 
                            If iCell + 2 > dgvProductMatrix.Columns.Count Then Exit For

                            'feed the row string to a cell in the grid.
                            ' Currency check to prevent other codes to enter into the grid.
                            If ElementCount > 0 Then row = row.Substring(1)

                            If Not dgvProductMatrix.Rows(iRow).Cells(iCell).ReadOnly Then
                                Dim data2 As String = ""
                                data2 = RepalceEx(row.ToString)
                                data2 = Replace(data2.ToString, cSession.CurrencySymbol, "")
                                data2 = Replace(data2.ToString, " ", "")
                                If IsNumeric(data2) Then
                                    dgvProductMatrix.Rows(iRow).Cells(iCell).Value = data2
                                    dgvProductMatrix.CurrentCell = dgvProductMatrix.Rows(iRow).Cells(iCell)
                                    dgvProductMatrixPast(iRow, iCell)
                                End If
                            End If
                            iCell += 1
                        End If
                        ElementCount = ElementCount + 1
                    Next
                End If
                iData = Nothing
            End If
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub
    ''' <summary>
    ''' Returns one comma-joined string rather than an array; callers Split it again. Qualifier
    ''' characters are dropped, and a comma inside quotes is dropped too. For example, "1,234.50",7
    ''' gives 1234.50,7.
    ''' </summary>
    Private Function SplitDelimitedLine(ByVal CurrentLine As String, _
 ByVal Delimiter As String, ByVal Qualifier As String) As String
        'IF a Delimiter occurs within the qualified area ignore
        'that occurrance (since it is part of the value)
        Dim Values As New Collection
        Dim Pointer As Integer
        Dim Character As Char
        Dim Literal As Boolean
        Dim DelimeterCount As Integer
        Dim ValueCount As Integer
        Dim Arg As String
        Dim GridValues As String = ""
        'Always iterate through each character in the full value
        DelimeterCount = 0
        Literal = True
        ValueCount = 0
        Arg = ""
        For Pointer = 1 To Len(CurrentLine)
            Character = Mid$(CurrentLine, Pointer, 1)
            Select Case Character
                Case Qualifier
                    If Literal Then
                        Literal = False
                    Else
                        Literal = True
                    End If
                Case Delimiter
                    DelimeterCount = DelimeterCount + 1
                    ' A second comma while quoted ends the quoting and is treated as a separator.
                    ' DelimeterCount is reset only when a value is emitted.
                    If DelimeterCount > 1 Then
                        Literal = True
                    End If
                    If Literal Then
                        GridValues = GridValues & Arg & ","
                        Arg = ""
                        ValueCount = ValueCount + 1
                        DelimeterCount = 0
                    End If
                Case Else
                    Arg = Arg & Character
            End Select
        Next Pointer
        ' The text after the last comma is the final value, even when it is empty.
        GridValues = GridValues & Arg
        Return GridValues

    End Function
#End Region
    ''' <summary>
    ''' Keeps the digits, '.', '-' and the currency symbol, and turns every other character into a
    ''' space, which callers then remove along with the symbol. For example, "$1,234.50" becomes "$1
    ''' 234.50" and then 1234.50. An exception returns Nothing.
    ''' </summary>
    Private Function RepalceEx(ByVal str As String) As String
        Try
            Dim pointer As Integer
            Dim character As Char
            Dim ElmentValue As String
            Dim Arg As String = ""
            Dim accValue As String = "123456789.0-" & cSession.CurrencySymbol
            For pointer = 1 To Len(str)
                character = Mid$(str, pointer, 1)
                ' InStr here compares as text, so a letter currency symbol matches in either case.
                If InStr(accValue, character.ToString, CompareMethod.Text) > 0 Then
                    Arg = Arg & character.ToString
                Else
                    Arg = Arg & " "
                End If
            Next pointer
            ElmentValue = Arg

            Return ElmentValue
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Context-menu paste across the current row, with the same refusal on the sorted column as
    ''' Ctrl+Shift+V.
    ''' </summary>
    Private Sub PasteToThisRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToThisRowToolStripMenuItem.Click
        Try
            Dim sortedColumn = dgvProductMatrix.SortedColumn
            If Not sortedColumn Is Nothing Then
                If sortedColumn.Name = dgvProductMatrix.Columns(dgvProductMatrix.CurrentCell.ColumnIndex).Name Then
                    MessageBox.Show("Unable to paste on sorted column", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            PasteRows(True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Context-menu paste down the current column, with the same sorted-column refusal as Ctrl+V.
    ''' </summary>
    Private Sub PastToThisColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PastToThisColumnToolStripMenuItem.Click
        Try
            Dim sortedColumn = dgvProductMatrix.SortedColumn
            If Not sortedColumn Is Nothing Then
                If sortedColumn.Name = dgvProductMatrix.Columns(dgvProductMatrix.CurrentCell.ColumnIndex).Name Then
                    MessageBox.Show("Unable to paste on sorted column", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            PasteRows()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When the network price book is on, the commission combo and the profit and commission views
    ''' are disabled. DisableControls calls this after every lock or unlock so they stay disabled.
    ''' </summary>
    Private Sub DisableControlsForNetworkPriceBook(ByVal bForLoad As Boolean)
        Try
            If bNetworkPricebookEnabled = True Then
                cmbCommission.Enabled = False
                RdoProfitView.Enabled = False
                RdoCommissionView.Enabled = False
            End If
            If bForLoad Then
                ' Only on load is the ex-VAT view checked as the default. This fires the shared
                ' CheckedChanged handler.
                RdoPriceViewExVat.Checked = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
