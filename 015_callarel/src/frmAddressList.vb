Option Compare Text

''' <summary>
''' The address steps of a network credit check (current, previous, the one before that).
''' </summary>
Public Class ValidateAddress

    Public Enum AddressSerchType
        Current = 1
        Previous = 2
        PreviousPrevious = 3
    End Enum

End Class

''' <summary>
''' Lists the addresses a credit check's address validation matched (the tblUkAddress rows of
''' AddressData) when more than one fits, and hands the one the user picks to the wizard that
''' opened it (its MatchedAddress property, through SalestarOwner) before answering OK. The
''' contract wizards (EE, MVNO, Vodafone, NEW) open it by its default instance.
''' </summary>
Public Class frmAddressList
    Inherits frmBase

    Private mdsAddress As DataSet
    Private ReadOnly lblCaption As New Label
    Private WithEvents dgvAddress As New DataGridView
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    ''' <summary>The line above the list, e.g. "Current address matching 3  Addresse(s) found".</summary>
    Public Property FrmCaption As String
        Get
            Return lblCaption.Text
        End Get
        Set(ByVal value As String)
            lblCaption.Text = value
        End Set
    End Property

    ''' <summary>Which address of the customer the list is for.</summary>
    Public Property SearchAddressType As ValidateAddress.AddressSerchType

    ''' <summary>The validation reply; its tblUkAddress rows are listed.</summary>
    Public WriteOnly Property AddressData As DataSet
        Set(ByVal value As DataSet)
            mdsAddress = value
        End Set
    End Property

    Public Sub New()
        Me.Name = "frmAddressList"
        Me.Text = "Address List"
        Me.ClientSize = New Size(640, 300)
        lblCaption.Name = "lblCaption"
        lblCaption.Dock = DockStyle.Top
        lblCaption.Height = 24
        dgvAddress.Name = "dgvAddress"
        dgvAddress.Dock = DockStyle.Fill
        dgvAddress.ReadOnly = True
        dgvAddress.AllowUserToAddRows = False
        dgvAddress.AllowUserToDeleteRows = False
        dgvAddress.MultiSelect = False
        dgvAddress.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvAddress.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 36}
        btnOK.Name = "btnOK"
        btnOK.Text = "OK"
        btnOK.Location = New Point(460, 6)
        btnCancel.Name = "btnCancel"
        btnCancel.Text = "Cancel"
        btnCancel.Location = New Point(545, 6)
        btnCancel.DialogResult = DialogResult.Cancel
        pnlButtons.Controls.AddRange(New Control() {btnOK, btnCancel})
        Me.Controls.Add(dgvAddress)
        Me.Controls.Add(lblCaption)
        Me.Controls.Add(pnlButtons)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub frmAddressList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mdsAddress IsNot Nothing AndAlso mdsAddress.Tables.Contains("tblUkAddress") Then
            dgvAddress.DataSource = mdsAddress.Tables("tblUkAddress")
        End If
    End Sub

    Private Sub dgvAddress_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvAddress.CellDoubleClick
        If e.RowIndex >= 0 Then btnOK.PerformClick()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If dgvAddress.CurrentRow Is Nothing Then Exit Sub
        ' Every wizard that opens the list has a WriteOnly MatchedAddress: the row it reads after OK.
        Dim oOwner As Object = SalestarOwner
        oOwner.MatchedAddress = CType(dgvAddress.CurrentRow.DataBoundItem, DataRowView).Row
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
