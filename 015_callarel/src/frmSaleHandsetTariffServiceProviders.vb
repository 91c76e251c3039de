Option Compare Text

''' <summary>
''' Lets the user pick one of several service providers (suppliers) that pay commission on a
''' product, or one of several connection definitions of a tariff, when more than one fits: the
''' caller hands over the candidate rows (ProductCommissionBySupplierList rows with SupplierID,
''' or connection definition rows with ConnectionDefinitionID) and reads back the ID of the
''' row picked once the dialog answers OK.
''' </summary>
Public Class frmSaleHandsetTariffServiceProviders
    Inherits frmBase

    Private ReadOnly mdtCandidates As DataTable
    Private ReadOnly dgvCandidates As New DataGridView
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    ''' <summary>SupplierID of the row picked (0 when the rows have none).</summary>
    Public ReadOnly Property SupplierID As Integer
        Get
            Return PickedID("SupplierID")
        End Get
    End Property

    ''' <summary>ConnectionDefinitionID of the row picked (0 when the rows have none).</summary>
    Public ReadOnly Property ConnectionDefinitionID As Integer
        Get
            Return PickedID("ConnectionDefinitionID")
        End Get
    End Property

    Public Sub New(ByVal dtCandidates As DataTable)
        mdtCandidates = dtCandidates
        Me.Name = "frmSaleHandsetTariffServiceProviders"
        Me.Text = "Select Service Provider"
        Me.ClientSize = New Size(520, 260)
        Me.StartPosition = FormStartPosition.CenterParent
        dgvCandidates.Dock = DockStyle.Fill
        dgvCandidates.ReadOnly = True
        dgvCandidates.AllowUserToAddRows = False
        dgvCandidates.AllowUserToDeleteRows = False
        dgvCandidates.MultiSelect = False
        dgvCandidates.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvCandidates.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 36}
        btnOK.Text = "OK"
        btnOK.Location = New Point(340, 6)
        btnCancel.Text = "Cancel"
        btnCancel.Location = New Point(425, 6)
        btnCancel.DialogResult = DialogResult.Cancel
        pnlButtons.Controls.AddRange(New Control() {btnOK, btnCancel})
        Me.Controls.Add(dgvCandidates)
        Me.Controls.Add(pnlButtons)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub frmSaleHandsetTariffServiceProviders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgvCandidates.DataSource = mdtCandidates
        ' The IDs stay in the rows; the user chooses by the names beside them.
        For Each col As DataGridViewColumn In dgvCandidates.Columns
            col.Visible = Not col.Name.EndsWith("ID")
        Next
    End Sub

    Private Function PickedID(ByVal sColumn As String) As Integer
        If dgvCandidates.CurrentRow Is Nothing OrElse Not mdtCandidates.Columns.Contains(sColumn) Then Return 0
        Dim oValue As Object = CType(dgvCandidates.CurrentRow.DataBoundItem, DataRowView)(sColumn)
        Return If(IsDBNull(oValue), 0, CInt(oValue))
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If dgvCandidates.CurrentRow Is Nothing Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
