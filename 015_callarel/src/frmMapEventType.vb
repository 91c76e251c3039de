' Shows imported event types beside a dropdown of this dealer's event types, so the user can pick
' a mapping for each one. Load fetches the dealer's list from the web service, adds a read-only
' text column and a combo column filled from that list's Description values, then binds the grid
' to dsFields. Edits go straight into dsFields, which the import button returns to the owner.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports Calritro.View.Common

Public Class frmMapEventType
    Inherits frmBase


    ''' <summary>
    ''' The caller must set this before the form loads, because Load binds the grid to its
    ''' DefaultView.
    ''' </summary>
    Public dsFields As DataTable

    Private Sub frmMapEventType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ds As DataSet = oWS.MapEventTypeList(cSession.DealerCode)
        dgvMapData.AllowUserToOrderColumns = False
        dgvMapData.Columns.Add(AddDataGridViewColumn("Import Field", "EventType", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
        dgvMapData.Columns.Add(AddDataGridViewColumn("Map Field", "MapEventType", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, , , ds.Tables(0).DefaultView, "Description", "Description", DataGridViewColumnSortMode.NotSortable))
        dgvMapData.DataSource = dsFields.DefaultView
        GridStyling(dgvMapData)
        ' Turning off row adding limits mapping to the imported rows.
        dgvMapData.AllowUserToAddRows = False
        For Each ocol As DataGridViewColumn In dgvMapData.Columns
            With ocol
                .SortMode = DataGridViewColumnSortMode.NotSortable
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End With

        Next

    End Sub

    Private Sub dgvMapData_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvMapData.CellMouseClick

    End Sub
    Private Sub btnImpot_Click(sender As Object, e As EventArgs) Handles btnImpot.Click
        ' Hands back the table the grid edited in place to the form that showed this one with
        ' ShowDialog(Me) (frmConnectionImportMap or frmReceiveItemFromFile, each with its dsFields).
        CType(Owner, Object).dsFields = dsFields
        Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Handling this event stops the grid's default error dialog, for example when a MapEventType
    ''' value is not in the dropdown list.
    ''' </summary>
    Private Sub dgvMapData_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvMapData.DataError
        Try
        Catch ex As Exception

        End Try
    End Sub
End Class
