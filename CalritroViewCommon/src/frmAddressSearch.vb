Option Compare Text

Imports System.Text.RegularExpressions

''' <summary>
''' The post code look-up dialog of the address panels (ucAddressPanel, callarel's frmAddressNew,
''' frmLeads, frmSupplierSetup). It asks the integration service (wsIntegration, beside wsMain)
''' for the addresses of a post code, or of a street when PostCodeVisible is False, through the
''' post code service the caller names, and lists them. AddressDataSet holds the service's answer
''' with the chosen address alone in its first table; it stays Nothing when the user cancels.
''' </summary>
Public Class frmAddressSearch

    Private mdsResult As DataSet

    Public Property Postcode As String
    Public Property Countrycode As String
    Public Property PostCodeAccountCode As String
    Public Property PostCodeLicenceNumber As String
    Public Property PostCodeServiceAddress As String
    Public Property PostCodeSystemIdentifier As String
    Public Property PostCodeInternationalAccountCode As String
    Public Property PostCodeInternationalLicenceNumber As String
    Public Property PostCodeInternationalServiceAddress As String
    Public Property PostCodeInternationalSystemIdentifier As String
    Public Property AddressDataSet As DataSet

    ''' <summary>
    ''' False searches by the street in Postcode, and hides the post code box.
    ''' </summary>
    Public Property PostCodeVisible As Boolean = True

    Private Sub frmAddressSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblPostCode.Visible = PostCodeVisible
        txtPostCode.Visible = PostCodeVisible
        btnFind.Visible = PostCodeVisible
        txtPostCode.Text = Postcode
        If Not String.IsNullOrEmpty(Postcode) Then FindAddresses()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindAddresses()
    End Sub

    ''' <summary>
    ''' An international look-up is made when the caller gave a country code, a UK one otherwise.
    ''' When the service finds nothing, its answer goes back to the caller, which shows the message
    ''' of its second table.
    ''' </summary>
    Private Sub FindAddresses()
        Try
            Cursor = Cursors.WaitCursor
            Dim oIntegration As New wsi.wsIntegration
            oIntegration.Url = Regex.Replace(cSession.ServerPath, "wsMain", "wsIntegration", RegexOptions.IgnoreCase)
            Dim sSearch As String = txtPostCode.Text.Trim
            Dim bInternational As Boolean = Not String.IsNullOrEmpty(Countrycode)
            If PostCodeVisible AndAlso bInternational Then
                mdsResult = oIntegration.FindAddressDetailInternational(sSearch, PostCodeInternationalServiceAddress, PostCodeInternationalAccountCode, PostCodeInternationalLicenceNumber, Countrycode)
            ElseIf PostCodeVisible Then
                mdsResult = oIntegration.FindAddressDetail(sSearch, PostCodeServiceAddress, PostCodeAccountCode, PostCodeLicenceNumber)
            ElseIf bInternational Then
                mdsResult = oIntegration.FindInternationalDetailByAddress(sSearch, PostCodeInternationalServiceAddress, PostCodeInternationalAccountCode, PostCodeInternationalLicenceNumber, Countrycode)
            Else
                mdsResult = oIntegration.FindDetailByAddress(sSearch, PostCodeServiceAddress, PostCodeAccountCode, PostCodeLicenceNumber)
            End If
            If mdsResult Is Nothing OrElse mdsResult.Tables.Count = 0 OrElse mdsResult.Tables(0).Rows.Count = 0 Then
                AddressDataSet = mdsResult
                Close()
                Exit Sub
            End If
            dgvAddress.DataSource = mdsResult.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, cSession.AppName)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        SelectAddress()
    End Sub

    Private Sub dgvAddress_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAddress.CellDoubleClick
        If e.RowIndex >= 0 Then SelectAddress()
    End Sub

    Private Sub SelectAddress()
        If dgvAddress.CurrentRow Is Nothing Then Exit Sub
        Dim dsChosen As DataSet = mdsResult.Clone
        dsChosen.Tables(0).ImportRow(CType(dgvAddress.CurrentRow.DataBoundItem, DataRowView).Row)
        For i As Integer = 1 To mdsResult.Tables.Count - 1
            dsChosen.Tables(i).Merge(mdsResult.Tables(i))
        Next
        AddressDataSet = dsChosen
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        AddressDataSet = Nothing
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
