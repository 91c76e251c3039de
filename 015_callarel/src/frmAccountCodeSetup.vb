' Lets a user maintain account codes for the session's dealer. On load it fills the category combo
' with account types from the web service, then builds the code grid. Changing the combo's
' selection reloads the grid from AccountCodeSelect. The grid's third column is a combo bound to
' the same account types, so each row stores an AccountTypeID but shows that type's name. Saving
' checks each row for a code, a name and a type, sends only the bound table's changed rows to the
' service, then reloads. Option Compare Text makes string comparisons case-insensitive.
Option Compare Text

Public Class frmAccountCodeSetup

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAccountCodeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadList()
        formatgrids()
    End Sub
    Private Sub loadList()
        Try
            ' Any failure is reported and leaves the category list empty.
            Dim myds As DataSet = Calritro.View.Common.Common.oWS.AccountTypeSelect(Calritro.View.Common.cSession.DealerCode)
            ' Binding the combo can raise SelectedValueChanged, which calls loadGrid, so the grid
            ' may load before formatgrids runs in the Load handler.
            cboAccCat.DataSource = myds.Tables(0)
            cboAccCat.DisplayMember = "Name"
            cboAccCat.ValueMember = "AccountTypeID"

        Catch ex As Exception
            mCommon.MsgBox("Unable to load account types. " & ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    Private Sub loadGrid()
        Try
            ' The grid is unbound before its columns are cleared and rebuilt, and is bound to the
            ' new table only afterwards.
            Me.dgvAccCodes.DataSource = Nothing
            formatgrids()

            Dim myds As DataSet = Calritro.View.Common.Common.oWS.AccountCodeSelect("", "", Calritro.View.Common.cSession.DealerCode)
            dgvAccCodes.DataSource = myds.Tables(0)
        Catch ex As Exception
            mCommon.MsgBox("Unable to load account codes. " & ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try

    End Sub
    Private Sub formatgrids()

        ' Account types are fetched again on every call because the combo column takes its list of
        ' values from this table.
        Dim myds As DataSet = Calritro.View.Common.Common.oWS.AccountTypeSelect(Calritro.View.Common.cSession.DealerCode)

        GridStyling(dgvAccCodes)
        dgvAccCodes.AllowUserToAddRows = True
        dgvAccCodes.AllowUserToDeleteRows = True
        ' With auto-generation off, only the three columns defined below appear, each bound to a
        ' table column by name.
        dgvAccCodes.AutoGenerateColumns = False
        dgvAccCodes.MultiSelect = False
        dgvAccCodes.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvAccCodes.AllowUserToResizeColumns = True
        dgvAccCodes.RowHeadersWidth = 22
        dgvAccCodes.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgvAccCodes.ScrollBars = ScrollBars.Both
        dgvAccCodes.Columns.Clear()

        dgvAccCodes.Columns.Add(mCommon.AddDataGridViewColumn("Account Code", "AccountCode", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvAccCodes.Columns.Add(mCommon.AddDataGridViewColumn("Name", "Name", 330, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvAccCodes.Columns.Add(mCommon.AddDataGridViewColumn("Nominal Code Type", "AccountTypeID", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, myds.Tables(0).DefaultView, "Name", "AccountTypeID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        ' Input is capped at 10 characters for codes and 40 for names. The casts hold because both
        ' columns are created as text columns.
        CType(dgvAccCodes.Columns("AccountCode"), DataGridViewTextBoxColumn).MaxInputLength = 10
        CType(dgvAccCodes.Columns("Name"), DataGridViewTextBoxColumn).MaxInputLength = 40

    End Sub

    Private Sub cboAccCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccCat.Click

    End Sub

    Private Sub cboAccCat_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccCat.SelectedValueChanged
        loadGrid()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' GetChanges returns Nothing when no row has been added, modified or deleted, so there is
        ' nothing to send.
        If dgvAccCodes.DataSource Is Nothing Then Exit Sub
        If CType(dgvAccCodes.DataSource, DataTable).GetChanges Is Nothing Then Exit Sub

        ' Every row is checked, not only changed ones. A DBNull cell counts as "" or 0, so a code
        ' of "  " trims to "" and is rejected, and a type of 0 means none was chosen.
        For Each gridrow As DataGridViewRow In dgvAccCodes.Rows
            ' Because AllowUserToAddRows is True, the last row is the empty new-row placeholder,
            ' which is skipped.
            If gridrow.Index = dgvAccCodes.Rows.Count - 1 Then
                Exit For

            ElseIf IIf(IsDBNull(gridrow.Cells("AccountCode").Value), "", gridrow.Cells("AccountCode").Value.ToString.Trim) = "" Then

                mCommon.MsgBox("Please enter valid account code(s) ", MsgBoxStyle.Information, "calritro connect")
                dgvAccCodes.Rows(gridrow.Index).Selected = True
                Exit Sub
            ElseIf IIf(IsDBNull(gridrow.Cells("Name").Value), "", gridrow.Cells("Name").Value.ToString.Trim) = "" Then

                mCommon.MsgBox("Please enter valid name(s).", MsgBoxStyle.Information, "calritro connect")
                dgvAccCodes.Rows(gridrow.Index).Selected = True
                Exit Sub
            ElseIf IIf(IsDBNull(gridrow.Cells("AccountTypeID").Value), 0, gridrow.Cells("AccountTypeID").Value) = 0 Then

                mCommon.MsgBox("Please select valid account type(s)", MsgBoxStyle.Information, "calritro connect")
                dgvAccCodes.Rows(gridrow.Index).Selected = True
                Exit Sub
            End If
        Next


        Dim myds As New DataSet
        ' GetChanges copies only the added, modified and deleted rows, keeping their row states.
        ' The copy is wrapped in a new DataSet for the service call.
        myds.Tables.Add(CType(dgvAccCodes.DataSource, DataTable).GetChanges)
        Calritro.View.Common.Common.oWS.AccountCodeUpdate(myds, Calritro.View.Common.cSession.DealerCode)

        ' Reloading replaces the edited table with the stored data, which leaves no pending
        ' changes behind.
        Me.loadGrid()
        mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
    End Sub
End Class
