' A Windows form that shows the dealer's customer delivery statuses in an editable grid and sends
' additions, edits and deletions to the web service object oWS. On load, the status type lookup is
' fetched first, then the grid columns are built, with the Type combo bound to that lookup, and
' then the status list is loaded into mdsData. The grid is bound to mdvStatus, a view over
' mdsData's first table, so grid edits mark that table's rows as added, modified or deleted. Save
' and delete send those pending rows with the session's dealer code and reload the list when the
' service reports success.
Option Compare Text

Imports Calritro.View.Common

Public Class frmCustomerDeliveryStatus

#Region " Private Variables "

    ''' <summary>
    ''' Status type list; its first table's default view feeds the Type combo column, so it must be
    ''' filled before FormatGrids runs.
    ''' </summary>
    Private mdsLookup As DataSet
    ''' <summary>
    ''' Replaced on every reload; only its first table is edited, validated and sent.
    ''' </summary>
    Private mdsData As DataSet
    ''' <summary>
    ''' View bound to the grid; the delete handler asks the form's BindingContext for this view's
    ''' current row.
    ''' </summary>
    Private mdvStatus As DataView

#End Region

#Region " Private Methods "


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub frmAccountCodeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Order matters: FormatGrids reads mdsLookup, and binding data before the columns
            ' exist would show no defined columns.
            LoadLookups()
            FormatGrids()
            LoadCustomerDeliveryStatus()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try

            ' GetChanges returns Nothing when no row is added, modified or deleted, which leads to
            ' the "No changes" message.
            If Not mdsData.Tables(0).GetChanges() Is Nothing Then

                If MessageBox.Show("Are you sure you want to save changes?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                    Exit Sub
                End If
                For Each row As DataGridViewRow In dgvDetails.Rows

                    ' AllowUserToAddRows leaves an empty new-row placeholder as the last grid row;
                    ' with 3 data rows Count is 4, so the loop stops at index 3 instead of
                    ' flagging that empty row.
                    If row.Index = dgvDetails.Rows.Count - 1 Then
                        Exit For

                    ElseIf IIf(IsDBNull(row.Cells("Name").Value), "", row.Cells("Name").Value.ToString().Trim()) = "" Then
                        ' A DBNull or whitespace-only name aborts the whole save before anything
                        ' is sent and selects the offending row.
                        MsgBox("Name(s) cannot be blank.", MsgBoxStyle.Information, "salestar connect")
                        dgvDetails.Rows(row.Index).Selected = True
                        Exit Sub

                    ElseIf IIf(IsDBNull(row.Cells("CustomerDeliveryStatusTypeID").Value), 0, row.Cells("CustomerDeliveryStatusTypeID").Value) = 0 Then
                        ' A DBNull type counts as 0, so a row with no type chosen is rejected the
                        ' same way.
                        MsgBox("Delivery status type(s) cannot be blank.", MsgBoxStyle.Information, "salestar connect")
                        dgvDetails.Rows(row.Index).Selected = True
                        Exit Sub

                    End If

                Next

                Dim _ds As New DataSet
                ' A table can belong to only one DataSet, so a copy of just the pending rows is
                ' added instead of mdsData's own table.
                _ds.Tables.Add(mdsData.Tables(0).GetChanges.GetChanges)
                ' On failure the local changes stay pending, so the user can correct them and save
                ' again.
                If Not oWS.CustomerDeliveryStatusUpdate(_ds, cSession.DealerCode) Then
                    MsgBox("Cannot save changes.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                ' Reloading replaces every row state with fresh service data, so the same rows are
                ' not sent twice.
                LoadCustomerDeliveryStatus()
                MsgBox("Successfully saved.", MsgBoxStyle.Information, "salestar connect")

            Else

                MsgBox("No changes found to save.", MsgBoxStyle.Information, "salestar connect")

            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try

            If MessageBox.Show("Are you sure you want to delete selected record?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub
            End If

            ' The confirmation above is shown before this check, so the user is asked even when
            ' nothing is selected.
            If IsNothing(dgvDetails.SelectedRows) Then
                MsgBox("Please select row to delete.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            ElseIf dgvDetails.SelectedRows.Count = 0 Then
                MsgBox("Please select row to delete.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim _cm As CurrencyManager = BindingContext(mdvStatus)

            ' A DBNull ID marks a row added in the grid but never saved; it is removed locally
            ' without calling the service.
            If IsDBNull(DirectCast(_cm.Current, DataRowView)("CustomerDeliveryStatusID")) Then
                DirectCast(_cm.Current, DataRowView).Delete()
                Exit Sub
            End If

            Dim _id As Integer = DirectCast(_cm.Current, DataRowView)("CustomerDeliveryStatusID")
            Dim _name As String = DirectCast(_cm.Current, DataRowView)("Name")

            ' Finds the same record in the underlying table, e.g. ID 7 gives the filter
            ' "CustomerDeliveryStatusID =7".
            Dim _dr As DataRow = mdsData.Tables(0).Select("CustomerDeliveryStatusID =" & _id)(0)
            _dr.Delete()
            Dim deleted As New DataSet
            ' Only rows in the Deleted state are sent here; other unsaved edits in the table stay
            ' pending.
            deleted.Merge(mdsData.Tables(0).GetChanges(DataRowState.Deleted))
            Dim _status As Boolean

            _status = oWS.CustomerDeliveryStatusUpdate(deleted, cSession.DealerCode)

            If _status Then

                MsgBox("Successfully deleted.", MsgBoxStyle.Information, "salestar connect")
                LoadCustomerDeliveryStatus()

            Else

                MsgBox("Cannot delete customer delivery status - " & _name & ".", MsgBoxStyle.Information, "salestar connect")
                ' Restores the deleted row, but also discards every other unsaved edit in the
                ' table.
                mdsData.Tables(0).RejectChanges()
                dgvDetails.Refresh()

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub LoadLookups()
        Try
            mdsLookup = New DataSet
            mdsLookup = oWS.CustomerDeliveryStatusTypeList(0, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LoadCustomerDeliveryStatus()

        Try
            mdsData = New DataSet
            ' Unbinding first keeps the grid from pointing at the old view while mdsData is
            ' replaced.
            dgvDetails.DataSource = Nothing

            mdsData = oWS.CustomerDeliveryStatusList(0, cSession.DealerCode)

            ' A new view is made on each load, so the delete handler's CurrencyManager lookup
            ' always targets the current view.
            mdvStatus = New DataView(mdsData.Tables(0))
            dgvDetails.DataSource = mdvStatus

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    Private Sub FormatGrids()

        Dim dtCatType As DataSet

        Try
            dtCatType = oWS.AccountTypeSelect(cSession.DealerCode)

            'dgvDetails
            GridStyling(dgvDetails)
            ' Adding rows in the grid is allowed, but deletion goes only through btnDelete so the
            ' service is told about each deleted record.
            dgvDetails.AllowUserToAddRows = True
            dgvDetails.AllowUserToDeleteRows = False
            ' Only the four columns defined below are shown, rather than one for every column the
            ' service returns.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.RowHeadersWidth = 22
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            dgvDetails.ScrollBars = ScrollBars.Both

            With dgvDetails.Columns
                .Clear()
                .Add(AddDataGridViewColumn("CustomerDeliveryStatusID", "CustomerDeliveryStatusID", 100, DataGridViewContentAlignment.MiddleLeft, _
                    False, GridColumnType.TextColumn, _
                    "", Nothing, Nothing, _
                    "", "", DataGridViewColumnSortMode.Automatic, _
                    0, Nothing, False, -1, _
                    False, 0, Nothing))

                .Add(AddDataGridViewColumn("Name", "Name", 100, DataGridViewContentAlignment.MiddleLeft, _
                    False, GridColumnType.TextColumn, _
                    "", Nothing, Nothing, _
                    "", "", DataGridViewColumnSortMode.Automatic, _
                    0, Nothing, False, -1, _
                    True, 0, Nothing))

                .Add(AddDataGridViewColumn("Description", "Description", 200, DataGridViewContentAlignment.MiddleLeft, _
                    False, GridColumnType.TextColumn, _
                    "", Nothing, Nothing, _
                    "", "", DataGridViewColumnSortMode.Automatic, _
                    0, Nothing, False, -1, _
                    True, 0, Nothing))

                ' The combo shows the lookup's Name but stores CustomerDeliveryStatusTypeID in the
                ' row, which is the value the save check tests for 0.
                .Add(AddDataGridViewColumn("Type", "CustomerDeliveryStatusTypeID", 120, DataGridViewContentAlignment.MiddleLeft, _
                    False, GridColumnType.ComboColumn, _
                    "", Nothing, mdsLookup.Tables(0).DefaultView, _
                    "Name", "CustomerDeliveryStatusTypeID", DataGridViewColumnSortMode.Automatic, _
                    0, Nothing, False, -1, _
                    True, 0, Nothing))
            End With

            GridStylingSetEditableColor(dgvDetails)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

#End Region

End Class
