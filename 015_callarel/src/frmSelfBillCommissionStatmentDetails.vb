' Shows a read-only grid of commission statement rows taken from a DataSet the caller supplies.
' The caller must set StatmentList before the form loads, because Load first builds the grid's
' three columns and then binds the grid to the default view of the "tblCommissionStatment" table.
' Errors in either step are shown in a message box instead of being raised.
Option Compare Text

Imports System.Data

Public Class frmSelfBillCommissionStatmentDetails

    ''' <summary>
    ''' Holds the caller's DataSet. It stays Nothing until StatmentList is set, and then BindData
    ''' fails and Load shows the error.
    ''' </summary>
    Dim mStatmentList As DataSet

#Region "Public Property"
    Public WriteOnly Property StatmentList() As DataSet
        Set(ByVal value As DataSet)
            mStatmentList = value
        End Set
    End Property

#End Region

    Private Sub frmSelfBillCommissionStatmentDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Do the necessary formatting
        Try
            CreateGridColumnStyle()
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            ' gridStyling
            mCommon.GridStyling(dgvResults)

            With dgvResults
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                ' Without this the grid would add a column for every table column alongside the
                ' three defined below.
                .AutoGenerateColumns = False
                .MultiSelect = False
                .AllowUserToResizeColumns = True
                .RowHeadersVisible = False
                ' Making the selection colours equal the normal colours stops the selected row
                ' from looking highlighted.
                .RowsDefaultCellStyle.SelectionBackColor = .RowsDefaultCellStyle.BackColor
                .RowsDefaultCellStyle.SelectionForeColor = .RowsDefaultCellStyle.ForeColor
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End With

            With dgvResults.Columns
                ' Clearing first keeps a repeated call from duplicating the columns.
                .Clear()

                .Add(AddDataGridViewColumn("Network / Service Provider", "Name", 140, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' Dates show as a two-digit day, an abbreviated month name and a four-digit year.
                .Add(AddDataGridViewColumn("Reconciled up to", "StatementDate", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn _
                                            , "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Unhandled disputes", "DisputeCount", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindData()
        Dim MView As DataView
        With mStatmentList
            ' If the DataSet has no table by this name, reading DefaultView throws, and Load
            ' reports the error.
            MView = .Tables("tblCommissionStatment").DefaultView
        End With

        ' Locking the view keeps the grid from adding, deleting or editing rows in the caller's
        ' table.
        With MView
            .AllowNew = False
            .AllowDelete = False
            .AllowEdit = False
        End With

        dgvResults.DataSource = MView
    End Sub
End Class
