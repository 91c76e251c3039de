<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleNote
    Inherits callarel.frmBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNote = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.lblInternalNote = New System.Windows.Forms.Label
        Me.txtInternalNote = New System.Windows.Forms.TextBox
        Me.lblDeliveryInstruction = New System.Windows.Forms.Label
        Me.txtDeliveryInstruction = New System.Windows.Forms.TextBox
        Me.lblOrderValidationNote = New System.Windows.Forms.Label
        Me.txtOrderValidationNote = New System.Windows.Forms.TextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(12, 10)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Text = "Note:"
        Me.txtNote.Location = New System.Drawing.Point(12, 28)
        Me.txtNote.Size = New System.Drawing.Size(420, 52)
        Me.txtNote.Multiline = True
        Me.txtNote.MaxLength = 500
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Name = "txtNote"
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.txtNote)
        Me.lblInternalNote.AutoSize = True
        Me.lblInternalNote.Location = New System.Drawing.Point(12, 88)
        Me.lblInternalNote.Name = "lblInternalNote"
        Me.lblInternalNote.Text = "Internal note:"
        Me.txtInternalNote.Location = New System.Drawing.Point(12, 106)
        Me.txtInternalNote.Size = New System.Drawing.Size(420, 52)
        Me.txtInternalNote.Multiline = True
        Me.txtInternalNote.MaxLength = 500
        Me.txtInternalNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInternalNote.Name = "txtInternalNote"
        Me.Controls.Add(Me.lblInternalNote)
        Me.Controls.Add(Me.txtInternalNote)
        Me.lblDeliveryInstruction.AutoSize = True
        Me.lblDeliveryInstruction.Location = New System.Drawing.Point(12, 166)
        Me.lblDeliveryInstruction.Name = "lblDeliveryInstruction"
        Me.lblDeliveryInstruction.Text = "Delivery instruction:"
        Me.txtDeliveryInstruction.Location = New System.Drawing.Point(12, 184)
        Me.txtDeliveryInstruction.Size = New System.Drawing.Size(420, 52)
        Me.txtDeliveryInstruction.Multiline = True
        Me.txtDeliveryInstruction.MaxLength = 500
        Me.txtDeliveryInstruction.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDeliveryInstruction.Name = "txtDeliveryInstruction"
        Me.Controls.Add(Me.lblDeliveryInstruction)
        Me.Controls.Add(Me.txtDeliveryInstruction)
        Me.lblOrderValidationNote.AutoSize = True
        Me.lblOrderValidationNote.Location = New System.Drawing.Point(12, 244)
        Me.lblOrderValidationNote.Name = "lblOrderValidationNote"
        Me.lblOrderValidationNote.Text = "Order validation note:"
        Me.txtOrderValidationNote.Location = New System.Drawing.Point(12, 262)
        Me.txtOrderValidationNote.Size = New System.Drawing.Size(420, 52)
        Me.txtOrderValidationNote.Multiline = True
        Me.txtOrderValidationNote.MaxLength = 500
        Me.txtOrderValidationNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOrderValidationNote.Name = "txtOrderValidationNote"
        Me.Controls.Add(Me.lblOrderValidationNote)
        Me.Controls.Add(Me.txtOrderValidationNote)
        Me.btnSave.Location = New System.Drawing.Point(246, 322)
        Me.btnSave.Size = New System.Drawing.Size(90, 36)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Controls.Add(Me.btnSave)
        Me.btnClose.Location = New System.Drawing.Point(342, 322)
        Me.btnClose.Size = New System.Drawing.Size(90, 36)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        Me.btnClose.Image = WinResourceFile.ss_sub_cancel
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Controls.Add(Me.btnClose)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(444, 368)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaleNote"
        Me.Text = "Sale Order Notes"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents lblInternalNote As System.Windows.Forms.Label
    Friend WithEvents txtInternalNote As System.Windows.Forms.TextBox
    Friend WithEvents lblDeliveryInstruction As System.Windows.Forms.Label
    Friend WithEvents txtDeliveryInstruction As System.Windows.Forms.TextBox
    Friend WithEvents lblOrderValidationNote As System.Windows.Forms.Label
    Friend WithEvents txtOrderValidationNote As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
