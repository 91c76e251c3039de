' Lists the connection import settings held for the session's dealer in a grid and lets the user
' add, edit or remove them. On load the grid's columns are built first and the table returned by
' the web service is then bound and sorted by network name. Add and Edit open the same modal edit
' dialog with this form as its owner, differing only in the mode set. Delete marks the bound row
' deleted, sends only that change to the service and rebinds the grid to the table it returns.
Imports Calritro.View.Common
Public Class frmConnectionImportConfig

    Private dvw As DataView

    ''' <summary>
    ''' Fetches the list for the current dealer code and binds its first table directly, so each
    ''' grid row's DataBoundItem is a DataRowView of that table, which the delete handler depends
    ''' on.
    ''' </summary>
    Private Sub DisplayConnectionImportSettings()

        Dim user As DataSet = Common.oWS.ConnectionImportSettingList(0, cSession.DealerCode)

        dgvDetails.DataSource = user.Tables(0)

        ' The sort looks the column up by name, so it needs the columns added by formatgrid to
        ' exist first.
        dgvDetails.Sort(dgvDetails.Columns("NetworkName"), System.ComponentModel.ListSortDirection.Ascending)

    End Sub

    ''' <summary>
    ''' Opens the edit dialog in Edit mode; what it edits is left to the dialog, which receives this
    ''' form as CalritroOwner.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim FRM As New frmConnectionImportConfigEdit

        FRM.CalritroOwner = Me
        FRM.StartPosition = FormStartPosition.CenterParent
        FRM.setMode(frmConnectionImportConfigEdit.Mode.Edit)
        FRM.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the dialog returns.
        If FRM IsNot Nothing Then
            FRM.Dispose()
            FRM = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Columns must be defined before binding, or DisplayConnectionImportSettings would sort on a
    ''' column that is not there yet.
    ''' </summary>
    Private Sub frmConnectionImportConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        formatgrid()
        DisplayConnectionImportSettings()
    End Sub

    ''' <summary>
    ''' Builds eleven columns, pairing each tariff's ID column with its text column, and then passes
    ''' only the network name and the four tariff text columns to ShowOnlyThisColumns.
    ''' </summary>
    Private Sub formatgrid()
        mCommon.GridStyling(dgvDetails)
        ' Clearing first means a repeated call rebuilds the same eleven columns instead of adding
        ' duplicates.
        dgvDetails.Columns.Clear()
        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("ConnectionImportSettingID", "ConnectionImportSettingID", 40, DataGridViewContentAlignment.MiddleLeft,
                                                             True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))

        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("NetworkID", "NetworkID", 40, DataGridViewContentAlignment.MiddleLeft,
                                                             True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))


        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Network", "NetworkName", 100, DataGridViewContentAlignment.MiddleLeft,
                                                                            True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))

        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("UnknownContracMainTariffID", "UnknownContracMainTariffID", 40, DataGridViewContentAlignment.MiddleLeft,
                                                            True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))


        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Unknown Contract Main Tariff", "UnknownContracMainTariff", 160, DataGridViewContentAlignment.MiddleLeft,
                                                                            True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))

        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("UnknownContractSharerTariffID", "UnknownContractSharerTariffID", 40, DataGridViewContentAlignment.MiddleLeft,
                                                              True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))


        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Unknown Contract Sharer Tariff", "UnknownContractSharerTariff", 160, DataGridViewContentAlignment.MiddleLeft,
                                                                            True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))


        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("UnknownUpgradeTariffID", "UnknownUpgradeTariffID", 40, DataGridViewContentAlignment.MiddleLeft,
                                                             True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))

        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Unknown Upgrade Tariff", "UnknownUpgradeTariff", 160, DataGridViewContentAlignment.MiddleLeft,
                                                                            True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))

        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("UnknownMigrationTariffID", "UnknownMigrationTariffID", 40, DataGridViewContentAlignment.MiddleLeft,
                                                             True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))

        dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Unknown Migration Tariff", "UnknownMigrationTariff", 160, DataGridViewContentAlignment.MiddleLeft,
                                                                            True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing))
        mCommon.ShowOnlyThisColumns(dgvDetails, "NetworkName", "UnknownContracMainTariff", "UnknownContractSharerTariff",
                                    "UnknownUpgradeTariff", "UnknownMigrationTariff")
    End Sub

    ''' <summary>
    ''' Same flow as the edit handler, but the dialog is opened in Add mode.
    ''' </summary>
    Private Sub btnAddNetwork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNetwork.Click
        Dim FRM As New frmConnectionImportConfigEdit

        FRM.CalritroOwner = Me
        FRM.StartPosition = FormStartPosition.CenterParent
        FRM.setMode(frmConnectionImportConfigEdit.Mode.Add)
        FRM.ShowDialog()
        If FRM IsNot Nothing Then
            FRM.Dispose()
            FRM = Nothing
        End If
    End Sub

    ''' <summary>
    ''' With no current row nothing happens; otherwise the user must answer Yes before anything is
    ''' changed.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If Not dgvDetails.CurrentRow Is Nothing Then
            If callarel.mCommon.MsgBox("Remove this network?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                Dim ds As DataSet
                ' The bound row itself is deleted: Mono's grid removes only its own row from Rows.Remove.
                DirectCast(dgvDetails.CurrentRow.DataBoundItem, DataRowView).Delete()
                ' After the single Delete, GetChanges yields a DataSet holding only that deleted
                ' row, so the service receives just this removal together with the dealer code.
                ds = Common.oWS.ConnectionImportSettingsSave(DirectCast(dgvDetails.DataSource, DataTable).DataSet.GetChanges, cSession.DealerCode)
                ' The grid is rebound to the table the service returns. The NetworkName sort is
                ' applied again after rebinding.
                dgvDetails.DataSource = ds.Tables(0)
                dgvDetails.Sort(dgvDetails.Columns("NetworkName"), System.ComponentModel.ListSortDirection.Ascending)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing only closes this form; any pending change has already been saved by the delete
    ''' handler.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
