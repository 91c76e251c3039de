Option Compare Text

''' <summary>
''' The insurance application of a connection (a cInsurance / cWCS: policy holder, user, bank
''' account, handset): the connection wizards open it when an insurance product is chosen so the
''' details can be checked and completed before the sale, and answer OK to keep the insurance
''' (Cancel drops it); the insurance review screen opens it ForView, read only. Policy holder
''' fields left empty are filled from the sale's customer.
''' </summary>
Public Class frmInsurance
    Inherits frmBase

    Private ReadOnly moInsurance As Object
    Private ReadOnly pgInsurance As New PropertyGrid
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    ''' <summary>Shows the application without letting it be changed.</summary>
    Public Property ForView As Boolean

    Public Sub New(ByVal oInsurance As Object, Optional ByVal drCustomer As DataRow = Nothing)
        moInsurance = oInsurance
        Me.Name = "frmInsurance"
        Me.Text = "Insurance Details"
        Me.ClientSize = New Size(480, 520)
        Me.StartPosition = FormStartPosition.CenterParent
        pgInsurance.Name = "pgInsurance"
        pgInsurance.Dock = DockStyle.Fill
        pgInsurance.ToolbarVisible = False
        Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 36}
        btnOK.Name = "btnOK"
        btnOK.Text = "OK"
        btnOK.Location = New Point(300, 6)
        btnCancel.Name = "btnCancel"
        btnCancel.Text = "Cancel"
        btnCancel.Location = New Point(385, 6)
        btnCancel.DialogResult = DialogResult.Cancel
        pnlButtons.Controls.AddRange(New Control() {btnOK, btnCancel})
        Me.Controls.Add(pgInsurance)
        Me.Controls.Add(pnlButtons)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        If drCustomer IsNot Nothing AndAlso TypeOf oInsurance Is cInsurance Then FillFromCustomer(CType(oInsurance, cInsurance), drCustomer)
    End Sub

    Private Shared Sub FillFromCustomer(ByVal oInsurance As cInsurance, ByVal drCustomer As DataRow)
        With oInsurance
            If String.IsNullOrEmpty(.Title) Then .Title = Field(drCustomer, "Title")
            If String.IsNullOrEmpty(.FirstName) Then .FirstName = Field(drCustomer, "FirstName")
            If String.IsNullOrEmpty(.Surname) Then .Surname = Field(drCustomer, "LastName")
            If String.IsNullOrEmpty(.Postcode) Then .Postcode = Field(drCustomer, "PostCode")
        End With
    End Sub

    Private Shared Function Field(ByVal dr As DataRow, ByVal sColumn As String) As String
        If Not dr.Table.Columns.Contains(sColumn) OrElse IsDBNull(dr(sColumn)) Then Return ""
        Return dr(sColumn).ToString
    End Function

    Private Sub frmInsurance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pgInsurance.SelectedObject = moInsurance
        pgInsurance.Enabled = Not ForView
        btnCancel.Visible = Not ForView
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
