' Lists accelerators for a chosen network and opens an editor for a selected or new accelerator.
' On load, the network combo is filled, the list for the selected network is fetched through oWS
' into a form-level DataSet, bound to the grid, and then the grid columns are styled.
' LoadAcceleratorList must run before BindAcceleratorList, because the bind step reads only what
' the fetch stored. The editor is opened only when SalestarOwner is a frmMain, and the list is
' fetched and bound again after the editor closes.
Imports System.Data
Imports System.Data.SqlClient
Imports Calritro.View.Common
Public Class frmAcceleratorSearch
    Inherits frmBase
    ''' <summary>
    ''' Holds the last fetched result; it stays Nothing until a fetch succeeds, and until then
    ''' BindAcceleratorList does nothing.
    ''' </summary>
    Private mdsAccelaratorList As DataSet

    Private Sub CreateGridColumnStyle()
        Try
            Call mCommon.GridStyling(Me.dgvAccelerator)
            Me.dgvAccelerator.AllowUserToAddRows = False
            ' With auto-generation off, the grid shows only the five columns added below instead
            ' of one per table column.
            Me.dgvAccelerator.AutoGenerateColumns = False
            Me.dgvAccelerator.MultiSelect = False
            Me.dgvAccelerator.AllowUserToResizeRows = False
            Me.dgvAccelerator.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            Me.dgvAccelerator.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvAccelerator.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

            With Me.dgvAccelerator.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("AcceleratorID", "AcceleratorID", 50))
                .Add(mCommon.AddDataGridViewColumn("Name", "Name", 125))
                .Add(mCommon.AddDataGridViewColumn("Networks ", "Networks", 300))
                .Add(mCommon.AddDataGridViewColumn("Accelerator Type", "AcceleratorType", 150))
                .Add(mCommon.AddDataGridViewColumn("Min. Connection", "MinConnection", 100))

            End With
            ' The ID column is hidden from view; btnSelect_Click reads the ID from the bound row
            ' rather than from this cell.
            Me.dgvAccelerator.Columns(0).Visible = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ListNetwork()
        Try
            Dim dtNetwork As DataTable = oWS.NetworkSelect(0, cSession.DealerCode).Tables(0)
            ' The placeholder row goes at index 0 with ID 0 and Active 1, so it survives the
            ' Active = 1 filter and is the default selection; ID 0 is the value
            ' LoadAcceleratorList then sends.
            dtNetwork.Rows.InsertAt(dtNetwork.NewRow(), 0)
            dtNetwork.Rows(0).Item(0) = 0
            dtNetwork.Rows(0).Item(1) = mCommon.TranslateText("<< All >>")
            dtNetwork.Rows(0).Item("Active") = 1
            ' Rows whose Active value is not 1 are hidden from the combo.
            dtNetwork.DefaultView.RowFilter = "Active = 1"

            Dim dvNetwork As DataView = dtNetwork.DefaultView
            With Me.cmbNetwork
                .DataSource = dvNetwork
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .SelectedValue = 0
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LoadAcceleratorList()
        Try
            ' With no network selected, the previous DataSet is kept, so the grid keeps showing
            ' the last result.
            If Me.cmbNetwork.SelectedIndex < 0 Then Return
            mdsAccelaratorList = oWS.AcceleratorListForNetwork(CInt(Me.cmbNetwork.SelectedValue), cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub BindAcceleratorList()
        Try
            If mdsAccelaratorList Is Nothing Then Return
            Me.dgvAccelerator.DataSource = Nothing
            Me.dgvAccelerator.DataSource = mdsAccelaratorList.Tables(0).DefaultView
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmAcceleratorSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ListNetwork()
            LoadAcceleratorList()
            BindAcceleratorList()
            CreateGridColumnStyle()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            LoadAcceleratorList()
            BindAcceleratorList()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' An empty grid has no current row to open.
            If Me.dgvAccelerator.Rows.Count = 0 Then Return

            ' The CurrencyManager of the bound DataView tracks the highlighted row, which is a
            ' single row because selection is full-row and MultiSelect is off.
            Dim dgvCurrencyManager As CurrencyManager = CType(Me.BindingContext(CType(Me.dgvAccelerator.DataSource, DataView)), CurrencyManager)
            Dim lngID As Integer
            If TypeOf Me.SalestarOwner Is frmMain Then
                Dim objAccelerator As New frmAccelerator
                ' The ID is copied only if it parses as an integer; otherwise the check below sees
                ' frmAccelerator's own default value.
                If Integer.TryParse(CType(CType(dgvCurrencyManager.Current, DataRowView)("AcceleratorID"), String), lngID) = True Then
                    objAccelerator.AcceleratorID = Integer.Parse(CType(dgvCurrencyManager.Current, DataRowView)("AcceleratorID").ToString())
                End If
                ' A positive ID opens the editor; afterwards the list is fetched again so that
                ' changes made in the dialog show up.
                If objAccelerator.AcceleratorID > 0 Then
                    objAccelerator.SalestarOwner = Me
                    objAccelerator.StartPosition = FormStartPosition.CenterParent
                    objAccelerator.ShowDialog()
                    LoadAcceleratorList()
                    BindAcceleratorList()
                End If
                ' The editor is disposed whether or not it was shown.
                objAccelerator.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            If TypeOf Me.SalestarOwner Is frmMain Then
                Dim objAccelerator As New frmAccelerator
                ' An ID of -1 is passed here, whereas btnSelect_Click only passes IDs greater than
                ' zero.
                objAccelerator.AcceleratorID = -1
                objAccelerator.SalestarOwner = Me
                objAccelerator.StartPosition = FormStartPosition.CenterParent
                objAccelerator.ShowDialog()
                objAccelerator.Dispose()
                ' The list is refreshed after the dialog closes so that an added accelerator
                ' appears.
                LoadAcceleratorList()
                BindAcceleratorList()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
