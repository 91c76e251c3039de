' Shows one dealer's currency exchange rates in an editable grid and sends the user's changes back
' through the web service. On load, the grid columns are defined first, then BindData fetches the
' rates DataSet and binds the default view of its display table. CellBeginEdit stores the row's
' rate and effective date in form fields, and CellEndEdit and DataError use those values to check
' or undo an edit. SaveChanges first runs CheckBlank, then sorts the changed rows into deleted,
' inserted and updated tables and sends them in one call. It then rebinds the grid from a fresh
' fetch.
Option Compare Text

Imports Calritro.View.Common

Public Class frmCurrencyExchangeRates

    ''' <summary>
    ''' Replaced by every BindData call. The row states of its display table are what SaveChanges
    ''' reads to decide what to send.
    ''' </summary>
    Private mdsExchangeRates As DataSet    'Dataset which contains valid exchange rate history
    ''' <summary>
    ''' Set in CellBeginEdit from the Rate cell, whichever column is being edited. CellEndEdit turns
    ''' it into a String, with DBNull becoming "", so any rate it restores is written back as text.
    ''' </summary>
    Dim cellValue As Object                  ' Used to keep cell value before edit
    ''' <summary>
    ''' Restored when a date edit is rejected. CellEndEdit compares it with DBNull.Value to tell a
    ''' row that never had a date from one whose date was cleared.
    ''' </summary>
    Dim cellValueEffectiveDate As Object  ' Used to keep cell value before edit

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try

    End Sub

    ''' <summary>
    ''' Create the grid 
    ''' </summary>    
    Private Sub CreateGridColumnStyle()
        Try
            Call GridStyling(dgvCurrency)
            dgvCurrency.AllowUserToAddRows = False
            dgvCurrency.AllowUserToDeleteRows = True
            ' With auto-generation off, only the columns added below appear, so this must run
            ' before BindData binds the view.
            dgvCurrency.AutoGenerateColumns = False
            dgvCurrency.MultiSelect = False
            dgvCurrency.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvCurrency.AllowUserToResizeColumns = True
            dgvCurrency.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' Handlers use column positions: 1 is Rate, 2 is EffectiveDate, 5 is the History link
            ' and 6 is CurrencyID. Reordering these Adds would break CellContentClick,
            ' CellBeginEdit and CellEndEdit.
            With dgvCurrency.Columns
                .Clear()

                ' The names in the second argument are the ones the handlers pass to Cells(...)
                ' and Item(...), so renaming one breaks those lookups.
                .Add(AddDataGridViewColumn("Currency", "Name", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Value Of 1 GBP (£)", "Rate", 80, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 10, Nothing))

                .Add(AddDataGridViewColumn("Effective Date", "EffectiveDate", 100, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.Calender, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))

                ''UpdatedEmployeeName		
                .Add(AddDataGridViewColumn("Updated By", "UpdatedEmployeeName", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Updated Date", "UpdatedDate", 80, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Details", "History", 85, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                ' CurrencyID is read by position 6 when the history form opens.
                .Add(AddDataGridViewColumn("Currency ID", "CurrencyID", 10, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCurrencyExchangeRates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = TranslateText("exchange rates", "")
            CreateGridColumnStyle()
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub dgvCurrency_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCurrency.CellContentClick
        Try
            '' To open the history screen
            If (e.ColumnIndex = 5) AndAlso (e.RowIndex >= 0) Then
                ' A DBNull id becomes "" through ToString, and CInt then throws; the handler's
                ' catch reports that as a message.
                Dim lCurrencyID As Integer = CInt(dgvCurrency.Rows(e.RowIndex).Cells(6).Value.ToString)
                Dim dtChangesFromTime As DateTime = #1/1/1800#
                Dim frmHistory As New frmCurrencyExchangeRateHistory(lCurrencyID, dtChangesFromTime)
                frmHistory.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here.
                frmHistory.Dispose()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub dgvCurrency_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvCurrency.UserDeletingRow
        Dim Result As DialogResult

        ' Only real rows ask for confirmation. Button2 makes "No" the default, so pressing Enter
        ' keeps the row.
        If Not e.Row.IsNewRow Then
            Result = MessageBox.Show("Do you want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If Result = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub dgvCurrency_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvCurrency.CellBeginEdit
        Try
            ' Both values are taken on every edit start, so the fields always hold the pre-edit
            ' state of the row being edited.
            cellValue = dgvCurrency.Rows(e.RowIndex).Cells(1).Value
            cellValueEffectiveDate = dgvCurrency.Rows(e.RowIndex).Cells(2).Value
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub dgvCurrency_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCurrency.CellEndEdit
        Try

            '' Effective date validation
            '' Nothing you can do if effective date is edited, 
            '' for first time user (there is no existing  rate)
            If (e.ColumnIndex = 2) Then
                If dgvCurrency.Rows(e.RowIndex).Cells("EffectiveDate").Value.ToString = "" AndAlso _
                    cellValueEffectiveDate Is DBNull.Value Then
                    Exit Sub
                ElseIf CStr(dgvCurrency.Rows(e.RowIndex).Cells("EffectiveDate").Value.ToString) = "" Then
                    MsgBox("Please enter a valid date.", MsgBoxStyle.Information, "calritro connect")
                    dgvCurrency.CancelEdit()
                    dgvCurrency.Rows(e.RowIndex).Cells("EffectiveDate").Value = cellValueEffectiveDate
                    dgvCurrency.CurrentCell = dgvCurrency.Item("EffectiveDate", e.RowIndex)
                    Exit Sub
                ElseIf CDate(dgvCurrency.Rows(e.RowIndex).Cells("EffectiveDate").Value.ToString) < CDate(Date.Now.ToShortDateString()) Then
                    MsgBox("Effective date must be today or a future date.", MsgBoxStyle.Information, "calritro connect")
                    dgvCurrency.Rows(e.RowIndex).Cells("EffectiveDate").Value = cellValueEffectiveDate
                    Exit Sub
                End If
            End If

            Dim oEnteredValue As Object = IIf(IsDBNull(dgvCurrency.Rows(e.RowIndex).Cells("Rate").Value), "", dgvCurrency.Rows(e.RowIndex).Cells("Rate").Value.ToString)
            ' Both sides are now strings, so the <> test below compares text rather than object
            ' identity.
            cellValue = IIf(IsDBNull(cellValue), "", cellValue.ToString)

            '' Not allow to edit if effective date is blank
            '' first time user have to enter effective date prior to enter the rate
            If (e.ColumnIndex = 1) AndAlso (oEnteredValue <> cellValue) AndAlso IsDBNull(dgvCurrency.Rows(e.RowIndex).Cells("UpdatedEmployeeName").Value) = False Then
                If CDate(dgvCurrency.Rows(e.RowIndex).Cells("EffectiveDate").Value.ToString) < CDate(Date.Now.ToShortDateString()) Then
                    MsgBox("Effective date must be today or a future date. Set the effective date first.", MsgBoxStyle.Information, "calritro connect")
                    dgvCurrency.Rows(e.RowIndex).Cells("Rate").Value = cellValue
                End If
            End If
            ' Non-numeric input never reaches here because DataError cancels it. A zero or
            ' negative rate is replaced by the saved pre-edit rate, for example 0 becomes the
            ' earlier "1.25".
            If (e.ColumnIndex = 1) AndAlso (IsDBNull(dgvCurrency.Rows(e.RowIndex).Cells("Rate").Value) = False) Then
                If dgvCurrency.Rows(e.RowIndex).Cells("Rate").Value <= 0 Then
                    MsgBox("Exchange rate must be greater than zero.", MsgBoxStyle.Information, "calritro connect")
                    dgvCurrency.Rows(e.RowIndex).Cells("Rate").Value = cellValue
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub


    Private Sub dgvCurrency_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvCurrency.DataError
        Try
            ' Cancelling and suppressing the exception stops the grid's default error dialog. Only
            ' the messages below are shown.
            e.Cancel = True
            e.ThrowException = False

            ' The row's cells are used only to find the column index of Rate and of EffectiveDate.
            If (e.ColumnIndex = dgvCurrency.Rows(e.RowIndex).Cells("Rate").ColumnIndex) Then
                MsgBox("Please enter a numeric value.", MsgBoxStyle.Information, "calritro connect")
            End If

            If (e.ColumnIndex = dgvCurrency.Rows(e.RowIndex).Cells("EffectiveDate").ColumnIndex) Then
                MsgBox("Please enter a valid date.", MsgBoxStyle.Information, "calritro connect")
            End If

            ' CancelEdit puts back the value the cell had before the failed edit.
            dgvCurrency.CancelEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub BindData()
        Try
            mdsExchangeRates = CurrencyRateList()

            Dim oView As DataView
            oView = mdsExchangeRates.Tables("tblCurrencyExchangeRatesToDispalyInGrid").DefaultView
            With oView
                ' AllowDelete is False on the view, while the grid itself allows user deletes.
                .AllowNew = True
                .AllowDelete = False
                .AllowEdit = True
            End With
            ' Clearing the DataSource first forces a full rebind when this runs again after a
            ' save.
            dgvCurrency.DataSource = Nothing
            dgvCurrency.DataSource = oView

            Call GridStylingSetEditableColor(dgvCurrency)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveChanges()

        Try

            ' CheckBlank shows its own message when it fails, so nothing more is reported here.
            If CheckBlank() = False Then
                Exit Sub
            End If

            Dim dtRateHistory As New DataTable
            Dim dtRateCurrencyUpdates As New DataTable
            Dim dtRateDeletes As New DataTable
            Dim dtRateModified As DataTable
            Dim dsRateHistoryUpdated As DataSet
            Dim dtRowsCount As Integer
            Dim drRowValue As DataRow
            Dim bSave As Boolean = True

            ' Clone copies only the schema. These are empty tables with the grid table's columns,
            ' later filled with history inserts and plain updates.
            dtRateHistory = mdsExchangeRates.Tables("tblCurrencyExchangeRatesToDispalyInGrid").Clone
            dtRateCurrencyUpdates = mdsExchangeRates.Tables("tblCurrencyExchangeRatesToDispalyInGrid").Clone

            ' Commits the open cell edit and the current row edit to the DataTable. Without this,
            ' a value still being typed would be missed by GetChanges.
            dgvCurrency.EndEdit()
            Me.BindingContext(dgvCurrency.DataSource).EndCurrentEdit()
            ' Only Modified rows are taken; Added rows are not part of this table.
            dtRateModified = mdsExchangeRates.Tables("tblCurrencyExchangeRatesToDispalyInGrid").GetChanges(DataRowState.Modified)
            ' DataSet.GetChanges returns Nothing when there are no changes at all, and that is the
            ' "anything to save" test below.
            dsRateHistoryUpdated = mdsExchangeRates.GetChanges

            dtRateDeletes = mdsExchangeRates.Tables("tblCurrencyExchangeRatesToDispalyInGrid").GetChanges(DataRowState.Deleted)

            ' When there are no deletions, an empty clone is used so that the ToBeDeleted table is
            ' always sent.
            If dtRateDeletes Is Nothing Then
                bSave = False
                dtRateDeletes = mdsExchangeRates.Tables("tblCurrencyExchangeRatesToDispalyInGrid").Clone
            End If

            If Not dsRateHistoryUpdated Is Nothing Then
                If Not dtRateModified Is Nothing Then
                    dtRowsCount = 0
                    ' dtRowsCount moves forward exactly once per row, so Rows(dtRowsCount) is
                    ' always the same row as drRowValue. The edits below go to this GetChanges
                    ' copy, not to the grid's table.
                    For Each drRowValue In dtRateModified.Rows
                        If Not IsDBNull(drRowValue("EffectiveDate", DataRowVersion.Original)) Then
                            ' If the effective date changed, the row becomes a new history insert.
                            ' Example: date moved forward and rate changed goes to inserts; only
                            ' the rate changed goes to updates.
                            If drRowValue("EffectiveDate", DataRowVersion.Original) <> drRowValue("EffectiveDate", DataRowVersion.Current) Then
                                drRowValue("CreatedEmployeeID") = cSession.LogedInEmployeeID
                                drRowValue("CreatedDate") = DateTime.Now.ToShortDateString
                                dtRateHistory.ImportRow(dtRateModified.Rows(dtRowsCount))
                                dtRowsCount = dtRowsCount + 1
                            Else
                                drRowValue("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                dtRateCurrencyUpdates.ImportRow(dtRateModified.Rows(dtRowsCount))
                                dtRowsCount = dtRowsCount + 1
                            End If
                        Else
                            ' The row had no original date, so this is the first rate set for the
                            ' currency. It is imported as an insert only if a date is now present;
                            ' otherwise it is not sent.
                            drRowValue("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            drRowValue("CreatedDate") = DateTime.Now.ToShortDateString
                            If Not drRowValue("EffectiveDate") Is DBNull.Value Then
                                dtRateHistory.ImportRow(dtRateModified.Rows(dtRowsCount))
                            End If
                            dtRowsCount = dtRowsCount + 1
                        End If
                    Next
                End If

                ' The container returned by GetChanges is reused, with its tables replaced by
                ' three tables named by position.
                dsRateHistoryUpdated.Tables.Clear()

                Dim dtableRateDeletes As New DataTable
                Dim dtableRateInserts As New DataTable
                Dim dtableRateUpdates As New DataTable

                ' Copy keeps the rows together with their row states.
                dtableRateDeletes = dtRateDeletes.Copy
                dtableRateInserts = dtRateHistory.Copy
                dtableRateUpdates = dtRateCurrencyUpdates.Copy

                dsRateHistoryUpdated.Tables.Add(dtableRateDeletes)
                ' Each name is set by index straight after its Add, so the order Deleted,
                ' Inserted, Updated must be kept.
                dsRateHistoryUpdated.Tables(0).TableName = "ToBeDeleted"
                dsRateHistoryUpdated.Tables.Add(dtableRateInserts)
                dsRateHistoryUpdated.Tables(1).TableName = "ToBeInserted"
                dsRateHistoryUpdated.Tables.Add(dtableRateUpdates)
                dsRateHistoryUpdated.Tables(2).TableName = "ToBeUpdated"

                ' The returned DataSet is replaced straight away, because BindData fetches the
                ' list again.
                mdsExchangeRates = Common.oWS.CurrencyRateSave(dsRateHistoryUpdated, cSession.DealerCode)
                MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                BindData()
            Else
                MessageBox.Show("No changes found to save.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Check whether columns with values are inserted before save
    ''' </summary>
    Private Function CheckBlank() As Boolean
        Dim dtGridRow As DataGridViewRow
        Dim blnRType As Boolean = True
        Try
            '' Check the columns blank while saving
            For Each dtGridRow In dgvCurrency.Rows
                ' Rows with an UpdatedEmployeeName are already saved and may not have a blank rate
                ' or date. Only the grid's new-row placeholder, if shown, is exempt.
                If IsDBNull(dtGridRow.Cells("UpdatedEmployeeName").Value) = False Then
                    ' DBNull is turned into "" first, so that an empty value and a missing value
                    ' are treated the same way.
                    If (IIf(IsDBNull(dtGridRow.Cells("Rate").Value), "", dtGridRow.Cells("Rate").Value.ToString) = "") Then
                        If Not dtGridRow.IsNewRow Then
                            MsgBox("Rate cannot be blank.", MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If
                    End If
                    If (IIf(IsDBNull(dtGridRow.Cells("EffectiveDate").Value), "", dtGridRow.Cells("EffectiveDate").Value.ToString) = "") Then
                        If Not dtGridRow.IsNewRow Then
                            MsgBox("Effective date cannot be blank.", MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If
                    End If
                Else
                    '' Check blank rows with values will not save                    
                    If dtGridRow.Cells("Rate").Value.ToString = "" AndAlso _
                       dtGridRow.Cells("EffectiveDate").Value.ToString = "" Then
                        '' Do not save
                        blnRType = True
                    Else
                        If dtGridRow.Cells("Rate").Value.ToString = "" Then
                            MsgBox("Please enter exchange rate.", MsgBoxStyle.Information, "calritro connect")
                            Return False
                        ElseIf dtGridRow.Cells("EffectiveDate").Value.ToString = "" Then
                            MsgBox("Please enter effective date.", MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Exit Function returns the Boolean default False, so SaveChanges stops after an
            ' exception here.
            Exit Function
        End Try
        ' Reached only when no row failed, so the result is True.
        Return blnRType

    End Function

    Private Function CurrencyRateList() As DataSet
        Try
            ' Uses the session's dealer code. On failure the message is shown and Exit Function
            ' returns Nothing.
            Return Common.oWS.CurrencyRatelist(cSession.DealerCode)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try
    End Function
End Class
