' Lets the user edit one decimal value per component of a single connection and writes the edited
' values back into the connection component table it was given. The value column is msValueColumn,
' which is CashBack unless a derived form changes it. Load copies the matching component rows into
' the private dtEdit table and binds it to the grid. OK reads dtEdit and copies each value back by
' component ID. Cancel copies nothing, so the caller's table keeps its old values.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Sets the cash back of each component of one connection of the sale (frmSaleConnections, edit
''' type 2). The sale's connection component table is edited in place when OK is pressed.
''' frmCost is the same dialog for the components' cost.
''' </summary>
Public Class frmCashBack
    Inherits frmBase

    ''' <summary>
    ''' Set only by the constructor; of these, the Load and OK handlers read only
    ''' dtConnectionComponent and iConnectionID.
    ''' </summary>
    Protected dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem As DataTable
    Protected iProductID, iSaleOrderDetailID, iConnectionID, iEditPersonID As Integer
    ''' <summary>The column of tblConnectionComponent this dialog edits.</summary>
    Protected msValueColumn As String = "CashBack"
    ''' <summary>
    ''' Grid source built in Load and read in OK; each row keeps its ConnectionComponentID so OK can
    ''' find the source row again.
    ''' </summary>
    Private dtEdit As DataTable
    Friend WithEvents dgvComponents As New DataGridView
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    ''' <summary>
    ''' Only stores the tables and IDs and lays out the controls. Load, not this constructor, reads
    ''' msValueColumn, so a derived form can change that column in its own constructor and the grid
    ''' follows it.
    ''' </summary>
    Public Sub New(ByVal ConnectionTable As DataTable, ByVal ConnectionComponentTable As DataTable, ByVal SaleOrderDetailTable As DataTable, ByVal SaleOrderItemTable As DataTable, _
                   ByVal ProductID As Integer, ByVal SaleOrderDetailID As Integer, ByVal ConnectionID As Integer, ByVal EditPersonID As Integer)
        MyBase.New()
        dtConnection = ConnectionTable
        dtConnectionComponent = ConnectionComponentTable
        dtSaleOrderDetail = SaleOrderDetailTable
        dtSaleOrderItem = SaleOrderItemTable
        iProductID = ProductID
        iSaleOrderDetailID = SaleOrderDetailID
        iConnectionID = ConnectionID
        iEditPersonID = EditPersonID
        Me.Name = "frmCashBack"
        dgvComponents.Name = "dgvComponents"
        btnOK.Name = "btnOK"
        btnCancel.Name = "btnCancel"
        Me.Text = Calritro.View.Common.mCommon.TranslateText("Cash Back", "")
        Me.ClientSize = New Size(460, 300)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        dgvComponents.SetBounds(8, 8, 444, 248)
        dgvComponents.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvComponents.AllowUserToAddRows = False
        dgvComponents.AllowUserToDeleteRows = False
        dgvComponents.RowHeadersVisible = False
        dgvComponents.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        btnOK.SetBounds(296, 264, 75, 26)
        btnOK.Text = Calritro.View.Common.mCommon.TranslateText("OK", "")
        btnCancel.SetBounds(377, 264, 75, 26)
        btnCancel.Text = Calritro.View.Common.mCommon.TranslateText("Cancel", "")
        ' Closes the modal dialog without running any handler, so no value is written back.
        btnCancel.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {dgvComponents, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub frmCashBack_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' One row per component of the connection: its product and the value to edit.
            dtEdit = New DataTable("tblEdit")
            dtEdit.Columns.Add("ConnectionComponentID", GetType(Integer))
            dtEdit.Columns.Add("Product", GetType(String))
            dtEdit.Columns.Add("Value", GetType(Decimal))
            ' Without the table or its value column, dtEdit stays empty but is still bound, so the
            ' grid shows no rows and OK writes nothing.
            If dtConnectionComponent IsNot Nothing AndAlso dtConnectionComponent.Columns.Contains(msValueColumn) Then
                ' CurrentRows leaves out deleted rows, whose fields cannot be read; for connection
                ' 12 the filter is "ConnectionID=12".
                For Each dr As DataRow In dtConnectionComponent.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                    ' A null value shows as 0, and OK then writes that 0 back in place of the
                    ' null.
                    dtEdit.Rows.Add(dr("ConnectionComponentID"), ProductName(dr("ProductID")), If(IsDBNull(dr(msValueColumn)), 0D, CDec(dr(msValueColumn))))
                Next
            End If
            dtEdit.Columns("ConnectionComponentID").ReadOnly = True
            dtEdit.Columns("Product").ReadOnly = True
            dgvComponents.DataSource = dtEdit
            ' Hidden but kept in each row, because OK matches rows by this ID.
            dgvComponents.Columns("ConnectionComponentID").Visible = False
            ' The default column gets the "Cash Back" header; any other column name, for example
            ' Cost, is passed through as it stands.
            dgvComponents.Columns("Value").HeaderText = Calritro.View.Common.mCommon.TranslateText(If(msValueColumn = "CashBack", "Cash Back", msValueColumn), "")
            ' Shows two decimals, so 0.5 appears as 0.50.
            dgvComponents.Columns("Value").DefaultCellStyle.Format = "#0.00"
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            ' Commits the cell still being typed so its value is in dtEdit before the checks.
            dgvComponents.EndEdit()
            For Each drEdit As DataRow In dtEdit.Rows
                ' A cleared cell holds DBNull, which CDec rejects; the Catch then shows the error
                ' and nothing has been written yet.
                If CDec(drEdit("Value")) < 0 Then
                    mCommon.MsgBox(Calritro.View.Common.mCommon.TranslateText("The amount may not be negative.", ""), MsgBoxStyle.Exclamation, "calritro connect")
                    Exit Sub
                End If
            Next
            ' Writing starts only after every row has passed the check, so either all values are
            ' copied or none are.
            For Each drEdit As DataRow In dtEdit.Rows
                ' Every row with a matching ID receives the value; a row with no match is skipped.
                For Each dr As DataRow In dtConnectionComponent.Select("ConnectionComponentID=" & drEdit("ConnectionComponentID"))
                    dr(msValueColumn) = drEdit("Value")
                Next
            Next
            ' The values are already in the caller's table by this point; OK only closes the
            ' dialog and reports success.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the product's Name from the session cache's tblProduct. It falls back to the ID's
    ''' own text when the ID is null, the cache or table is missing, no row matches, or the table
    ''' has no Name column. For example, ID 57 with no cached row shows as "57".
    ''' </summary>
    Private Shared Function ProductName(ByVal ProductID As Object) As String
        If IsDBNull(ProductID) OrElse cSession.dsCache Is Nothing OrElse cSession.dsCache.Tables("tblProduct") Is Nothing Then Return ProductID.ToString
        Dim drProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & ProductID)
        If drProduct.Length = 0 OrElse Not drProduct(0).Table.Columns.Contains("Name") Then Return ProductID.ToString
        Return drProduct(0)("Name").ToString
    End Function

End Class
