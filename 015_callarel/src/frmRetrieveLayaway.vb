' Lists this site's layaway sales in a read-only grid and hands the chosen one's SaleOrderID to
' the owning retail sale screen. The constructor builds the grid and buttons in code. Load fills
' the grid from the web service and enables Retrieve only when rows came back. Retrieve, Enter
' (the AcceptButton) and a double click on a data row all go through RetrieveSelected, which sets
' the owner's LayawaySaleOrderID and closes with OK. Close and Escape cancel.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The layaway sales of this site (wsMain.SaleOrderLayawayList), for the retail sale screen's
''' Retrieve Layaway button: Retrieve (or a double click) opens the chosen layaway in the owner
''' (frmRetailNew.LayawaySaleOrderID) for the customer to pay and collect, and closes.
''' </summary>
Public Class frmRetrieveLayaway
    Inherits frmBase

    Friend WithEvents dgvLayaway As DataGridView
    Friend WithEvents btnRetrieve As Button
    Friend WithEvents btnClose As Button
    ''' <summary>
    ''' The table bound to the grid. It stays Nothing when the service returns no tables, and
    ''' RetrieveSelected checks for that.
    ''' </summary>
    Private mdtLayaway As DataTable

    Public Sub New()
        MyBase.New()
        Me.Text = mCommon.TranslateText("Retrieve Layaway", "")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(440, 300)
        dgvLayaway = New DataGridView With {.Left = 12, .Top = 12, .Width = 416, .Height = 240, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, _
                                           .ReadOnly = True, .AutoGenerateColumns = False, .RowHeadersVisible = False, .MultiSelect = False, _
                                           .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        dgvLayaway.Columns.Add(mCommon.AddDataGridViewColumn("Reference", "SaleOrderRef", 140))
        dgvLayaway.Columns.Add(mCommon.AddDataGridViewColumn("Date", "SaleDate", 130, sFormat:="dd-MMM-yyyy hh:mm tt"))
        dgvLayaway.Columns.Add(mCommon.AddDataGridViewColumn("Customer Ref", "Customer", 130))
        btnRetrieve = New Button With {.Text = mCommon.TranslateText("Retrieve", ""), .Left = 266, .Top = 262, .Width = 78}
        btnClose = New Button With {.Text = mCommon.TranslateText("Close", ""), .Left = 350, .Top = 262, .Width = 78, .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {dgvLayaway, btnRetrieve, btnClose})
        Me.AcceptButton = btnRetrieve
        Me.CancelButton = btnClose
    End Sub

    Private Sub frmRetrieveLayaway_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            Dim ds As DataSet = Common.oWS.SaleOrderLayawayList(cSession.LogedInSiteID, cSession.DealerCode)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                ' Uses the table named tblSaleOrder when present, otherwise the first table the
                ' service returns.
                mdtLayaway = If(ds.Tables.Contains("tblSaleOrder"), ds.Tables("tblSaleOrder"), ds.Tables(0))
                dgvLayaway.DataSource = mdtLayaway
            End If
            ' Runs even when no data set came back, so an empty list leaves Retrieve disabled.
            btnRetrieve.Enabled = mdtLayaway IsNot Nothing AndAlso mdtLayaway.Rows.Count > 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRetrieve_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRetrieve.Click
        RetrieveSelected()
    End Sub

    Private Sub dgvLayaway_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvLayaway.CellDoubleClick
        ' RowIndex is -1 for the column header, so double clicking the header retrieves nothing.
        If e.RowIndex >= 0 Then RetrieveSelected()
    End Sub

    ''' <summary>Opens the selected layaway in the owning sale screen and closes.</summary>
    Friend Sub RetrieveSelected()
        Try
            If dgvLayaway.CurrentRow Is Nothing OrElse mdtLayaway Is Nothing Then
                MessageBox.Show(mCommon.TranslateText("Please select Sale Order", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim drv As DataRowView = CType(dgvLayaway.CurrentRow.DataBoundItem, DataRowView)
            ' SaleOrderID is not a grid column; it is read from the bound row itself. A DBNull
            ' here makes CInt throw, and the catch shows the message.
            Dim iSaleOrderID As Integer = CInt(drv("SaleOrderID"))
            ' With any other owner nothing is handed back, but the dialog still closes with OK.
            If TypeOf CalritroOwner Is frmRetailNew Then
                CType(CalritroOwner, frmRetailNew).LayawaySaleOrderID(False, True) = iSaleOrderID
            End If
            ' Setting DialogResult on a modal form closes it.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
