' Lets the user pair each network named in an import file with an existing network. The caller
' sets dtNetwork (the existing networks) and TmpNetwork (the file's networks) before the form
' loads, because Load binds the grid to TmpNetwork and the combo column to dtNetwork. Picking a
' combo entry writes that network's id into the row's hidden NetworkId, so TmpNetwork carries the
' finished map back to the caller.
Option Compare Text
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Public Class frmNetworkMapForConnectionImport

    Public dtNetwork As DataTable
    Public TmpNetwork As DataTable

    Private Sub frmNetworkMapForConnectionImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mCommon.GridStyling(dgvMapData)

        With dgvMapData

            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            With .Columns
                .Add(mCommon.AddDataGridViewColumn("NetworkId", "NetworkId", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("File Network", "Networkname", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The combo lists dtNetwork rows, showing Name and storing NetworkID as the cell
                ' value.
                .Add(mCommon.AddDataGridViewColumn("Import Network", "Name", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, dtNetwork.DefaultView, "Name", "NetworkID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

            .Columns("NetworkId").Visible = False

            .DataSource = TmpNetwork.DefaultView
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Cancelling resets every row to NetworkId 0 with no name, the same state as an unmapped
        ' row.
        For Each dr As DataRow In TmpNetwork.Rows
            dr.Item("NetworkId") = 0
            dr.Item("Name") = DBNull.Value
        Next

        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' isnull turns DBNull into 0, so a row counts as unmapped whether its NetworkId is null or
        ' 0. A single such row keeps the form open.
        If TmpNetwork.Select("isnull(NetworkId,0) =0").Length > 0 Then
            mCommon.MsgBox("Invalid network map.", MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub dgvMapData_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMapData.CellValueChanged
        ' Column 2 is the combo column. Its value, the chosen network's id, is copied into hidden
        ' column 0, so NetworkId follows the user's choice.
        If dgvMapData.CurrentCell.ColumnIndex = 2 Then dgvMapData.CurrentRow.Cells(0).Value = dgvMapData.CurrentCell.Value
    End Sub

    Private Sub dgvMapData_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvMapData.DataError
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvMapData_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMapData.Validated

    End Sub
End Class
