Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Asks for the payment term of each active connection component that carries cash back and has
''' no term yet (frmAddRemoveConnectionComponent, the retail sale): one row per component with a
''' list of the payment terms (PaymentTermList). OK writes the chosen PaymentTermID into the
''' component rows the caller handed over; every such row needs one.
''' </summary>
Public Class frmCashBackPaymentTerm
    Inherits frmBase

    Private ReadOnly mdtConnectionComponent As DataTable
    Private ReadOnly dgvTerms As New DataGridView
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button
    Private mdrComponents() As DataRow = New DataRow() {}

    Public Sub New(ByVal dtConnectionComponent As DataTable)
        mdtConnectionComponent = dtConnectionComponent
        Me.Name = "frmCashBackPaymentTerm"
        Me.Text = "Cash Back Payment Term"
        Me.ClientSize = New Size(560, 240)
        Me.StartPosition = FormStartPosition.CenterParent
        dgvTerms.Dock = DockStyle.Fill
        dgvTerms.AllowUserToAddRows = False
        dgvTerms.AllowUserToDeleteRows = False
        dgvTerms.AutoGenerateColumns = False
        dgvTerms.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Product", .HeaderText = "Product", .ReadOnly = True, .Width = 220})
        dgvTerms.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "CashBack", .HeaderText = "Cash Back", .ReadOnly = True, .Width = 80})
        dgvTerms.Columns.Add(New DataGridViewComboBoxColumn With {.Name = "PaymentTermID", .HeaderText = "Payment Term", .Width = 200, .DisplayMember = "Name", .ValueMember = "PaymentTermID"})
        Dim pnlButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 36}
        btnOK.Text = "OK"
        btnOK.Location = New Point(380, 6)
        btnCancel.Text = "Cancel"
        btnCancel.Location = New Point(465, 6)
        btnCancel.DialogResult = DialogResult.Cancel
        pnlButtons.Controls.AddRange(New Control() {btnOK, btnCancel})
        Me.Controls.Add(dgvTerms)
        Me.Controls.Add(pnlButtons)
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>Lists the components that need a term.</summary>
    Public Sub DisplayPaymentTerm()
        DisplayPaymentTerm(Nothing)
    End Sub

    ''' <summary>
    ''' Lists the components that need a term; with the sale's lines, only those of connectable
    ''' lines that have no term yet.
    ''' </summary>
    Public Sub DisplayPaymentTerm(ByVal dtSaleOrderDetail As DataTable)
        Dim dtPaymentTerm As DataTable = Common.oWS.PaymentTermList(cSession.LogedInCountryID, 1, cSession.DealerCode).Tables("tblPaymentTerms")
        CType(dgvTerms.Columns("PaymentTermID"), DataGridViewComboBoxColumn).DataSource = dtPaymentTerm
        Dim lstRows As New List(Of DataRow)
        For Each dr As DataRow In mdtConnectionComponent.Select("bActive=1 and CashBack > 0 and isnull(PaymentTermID,0) = 0", Nothing, DataViewRowState.CurrentRows)
            If dtSaleOrderDetail IsNot Nothing AndAlso dtSaleOrderDetail.Select("bIsConnectable=1 and bHasPaymentTerm=0 and ProductID=" & dr("ProductID")).Length = 0 Then Continue For
            lstRows.Add(dr)
        Next
        mdrComponents = lstRows.ToArray()
        dgvTerms.Rows.Clear()
        For Each dr As DataRow In mdrComponents
            Dim sName As String = If(mdtConnectionComponent.Columns.Contains("ProductName"), dr("ProductName") & "", dr("ProductID") & "")
            dgvTerms.Rows.Add(sName, Format(dr("CashBack"), cSession.CurrencySymbol & "#0.00"), Nothing)
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        dgvTerms.EndEdit()
        For i As Integer = 0 To mdrComponents.Length - 1
            Dim oTerm As Object = dgvTerms.Rows(i).Cells("PaymentTermID").Value
            If oTerm Is Nothing OrElse IsDBNull(oTerm) Then
                mCommon.MsgBox("Please select the payment term of each cash back.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
        Next
        For i As Integer = 0 To mdrComponents.Length - 1
            mdrComponents(i)("PaymentTermID") = dgvTerms.Rows(i).Cells("PaymentTermID").Value
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
