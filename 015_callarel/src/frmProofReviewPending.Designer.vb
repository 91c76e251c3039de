<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProofReviewPending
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
        Me.lblConnection = New System.Windows.Forms.Label
        Me.dgvProofs = New System.Windows.Forms.DataGridView
        Me.lblStatus = New System.Windows.Forms.Label
        Me.cmbStatus = New System.Windows.Forms.ComboBox
        Me.lblQuality = New System.Windows.Forms.Label
        Me.cmbQuality = New System.Windows.Forms.ComboBox
        Me.lblComment = New System.Windows.Forms.Label
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.dgvProofs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblConnection.AutoSize = True
        Me.lblConnection.Location = New System.Drawing.Point(12, 10)
        Me.lblConnection.Name = "lblConnection"
        Me.dgvProofs.AllowUserToAddRows = False
        Me.dgvProofs.AllowUserToDeleteRows = False
        Me.dgvProofs.ReadOnly = True
        Me.dgvProofs.RowHeadersVisible = False
        Me.dgvProofs.Location = New System.Drawing.Point(12, 32)
        Me.dgvProofs.Name = "dgvProofs"
        Me.dgvProofs.Size = New System.Drawing.Size(560, 200)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 246)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Text = "Review status:"
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Location = New System.Drawing.Point(110, 242)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(170, 21)
        Me.lblQuality.AutoSize = True
        Me.lblQuality.Location = New System.Drawing.Point(300, 246)
        Me.lblQuality.Name = "lblQuality"
        Me.lblQuality.Text = "Quality:"
        Me.cmbQuality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQuality.Location = New System.Drawing.Point(360, 242)
        Me.cmbQuality.Name = "cmbQuality"
        Me.cmbQuality.Size = New System.Drawing.Size(212, 21)
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(12, 274)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Text = "Comment:"
        Me.txtComment.Location = New System.Drawing.Point(110, 272)
        Me.txtComment.MaxLength = 500
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(462, 50)
        Me.btnPrevious.Location = New System.Drawing.Point(12, 334)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(90, 36)
        Me.btnPrevious.Text = "Previous"
        Me.btnNext.Location = New System.Drawing.Point(108, 334)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 36)
        Me.btnNext.Text = "Next"
        Me.btnSave.Location = New System.Drawing.Point(386, 334)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 36)
        Me.btnSave.Text = "Save"
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.Location = New System.Drawing.Point(482, 334)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 36)
        Me.btnClose.Text = "Close"
        Me.btnClose.Image = WinResourceFile.ss_sub_cancel
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(584, 380)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblConnection, Me.dgvProofs, Me.lblStatus, Me.cmbStatus, Me.lblQuality, Me.cmbQuality, Me.lblComment, Me.txtComment, Me.btnPrevious, Me.btnNext, Me.btnSave, Me.btnClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProofReviewPending"
        Me.Text = "Proof Review"
        CType(Me.dgvProofs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblConnection As System.Windows.Forms.Label
    Friend WithEvents dgvProofs As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblQuality As System.Windows.Forms.Label
    Friend WithEvents cmbQuality As System.Windows.Forms.ComboBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
