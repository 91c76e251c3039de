' Loads the first tblSaleOrder row of the order into the four note boxes, then applies read-only
' and visibility rules from the public flags. The caller must set those flags before the form
' loads. Save sends all four boxes to UpdateSaleNote or, in reject mode, hands only txtNote to the
' owner. Read-only boxes are sent back with the text they loaded.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The notes of a sale order, opened from the manager window's lists: the order's note, internal
''' note, delivery instruction and, where its channel asks for order validation, the validation
''' note, which a user with the channel's validation right may write (UpdateSaleNote). Opened
''' without an order (bRejectNotes), it asks for the note of a rejection and hands it to the
''' owner's InternalNote.
''' </summary>
Public Class frmSaleNote

    ''' <summary>
    ''' This stays 0 with the parameterless constructor, which reject mode uses; reject mode never
    ''' reads it.
    ''' </summary>
    Private miSaleOrderID As Integer
    Public bRejectNotes As Boolean
    Public Property OrderValidationRequire As Boolean
    Public Property UserHasValidationRight As Boolean
    ''' <summary>
    ''' The notes are editable unless the caller clears this flag.
    ''' </summary>
    Public Property IsUpdateAllow As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal iSaleOrderID As Integer)
        Me.New()
        miSaleOrderID = iSaleOrderID
    End Sub

    ''' <summary>
    ''' A missing column or a DBNull value gives "", so an order table lacking any note column still
    ''' loads.
    ''' </summary>
    Private Shared Function Field(ByVal dr As DataRow, ByVal sColumn As String) As String
        If Not dr.Table.Columns.Contains(sColumn) OrElse IsDBNull(dr(sColumn)) Then Return ""
        Return dr(sColumn).ToString()
    End Function

    Private Sub frmSaleNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reject mode skips the fetch and all the rules below, so txtNote stays editable and
        ' btnSave keeps its designer state.
        If bRejectNotes Then
            Me.Text = "Reject Note"
            lblNote.Text = "Reason for rejection:"
            For Each oControl As Control In New Control() {lblInternalNote, txtInternalNote, lblDeliveryInstruction, txtDeliveryInstruction, lblOrderValidationNote, txtOrderValidationNote}
                oControl.Visible = False
            Next
            Exit Sub
        End If
        Try
            Dim ds As DataSet = Common.oWS.SaleOrderList(miSaleOrderID, cSession.DealerCode)
            ' Only the first row is used; with no row the boxes keep their designer text.
            If ds IsNot Nothing AndAlso ds.Tables("tblSaleOrder") IsNot Nothing AndAlso ds.Tables("tblSaleOrder").Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables("tblSaleOrder").Rows(0)
                txtNote.Text = Field(dr, "Note")
                txtInternalNote.Text = Field(dr, "InternalNote")
                txtDeliveryInstruction.Text = Field(dr, "DeliveryInstruction")
                txtOrderValidationNote.Text = Field(dr, "OrderValidationNote")
            End If
        Catch ex As Exception
            ' After an error the rules below still run, so the boxes may be empty yet writable.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        txtNote.ReadOnly = Not IsUpdateAllow
        txtInternalNote.ReadOnly = Not IsUpdateAllow
        txtDeliveryInstruction.ReadOnly = Not IsUpdateAllow
        lblOrderValidationNote.Visible = OrderValidationRequire
        txtOrderValidationNote.Visible = OrderValidationRequire
        txtOrderValidationNote.ReadOnly = Not (OrderValidationRequire AndAlso UserHasValidationRight)
        ' Example: with IsUpdateAllow False, a validation-requiring channel and the right, Save
        ' stays enabled and only the validation note can be changed.
        btnSave.Enabled = IsUpdateAllow OrElse Not txtOrderValidationNote.ReadOnly
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If bRejectNotes Then
                ' The owner is used late-bound, so it must expose a writable InternalNote;
                ' otherwise the catch shows the error and the form stays open.
                Dim oOwner As Object = CalritroOwner
                oOwner.InternalNote = txtNote.Text.Trim
            Else
                Common.oWS.UpdateSaleNote(miSaleOrderID, txtNote.Text, txtInternalNote.Text, txtDeliveryInstruction.Text, txtOrderValidationNote.Text, cSession.DealerCode)
                MessageBox.Show("Information saved successfully.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' OK is reached only after the save succeeded; a failure leaves the form open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Cancel tells the caller that nothing was saved.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
