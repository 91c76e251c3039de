<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerCashBackCreditNoteMoreDetails
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvCreditNoteDetails = New System.Windows.Forms.DataGridView
        Me.txtUtilizedAmt = New CurrencyTextBox
        Me.txtCreditNoteVal = New CurrencyTextBox
        Me.txtCreditNoteRef = New System.Windows.Forms.TextBox
        Me.lblCreditNoteVal = New System.Windows.Forms.Label
        Me.lblUtiliezedAmt = New System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label = New System.Windows.Forms.Label
        CType(Me.dgvCreditNoteDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.BackColor = System.Drawing.Color.Transparent
        Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.Location = New System.Drawing.Point(16, 20)
        Label1.Name = "lblCreditNote"
        Label1.Size = New System.Drawing.Size(125, 13)
        Label1.TabIndex = 38
        Label1.Text = "Kit Fund Credit Note Ref:"
        '
        'dgvCreditNoteDetails
        '
        Me.dgvCreditNoteDetails.AllowUserToAddRows = False
        Me.dgvCreditNoteDetails.AllowUserToDeleteRows = False
        Me.dgvCreditNoteDetails.ColumnHeadersHeight = 30
        Me.dgvCreditNoteDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvCreditNoteDetails.Location = New System.Drawing.Point(18, 102)
        Me.dgvCreditNoteDetails.Name = "dgvCreditNoteDetails"
        Me.dgvCreditNoteDetails.ReadOnly = True
        Me.dgvCreditNoteDetails.RowHeadersWidth = 22
        Me.dgvCreditNoteDetails.Size = New System.Drawing.Size(404, 171)
        Me.dgvCreditNoteDetails.TabIndex = 33
        '
        'txtUtilizedAmt
        '
        Me.txtUtilizedAmt.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtUtilizedAmt.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtUtilizedAmt.Location = New System.Drawing.Point(313, 71)
        Me.txtUtilizedAmt.Name = "txtUtilizedAmt"
        Me.txtUtilizedAmt.ReadOnly = True
        Me.txtUtilizedAmt.Size = New System.Drawing.Size(110, 21)
        Me.txtUtilizedAmt.TabIndex = 37
        Me.txtUtilizedAmt.Text = "0.0"
        Me.txtUtilizedAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCreditNoteVal
        '
        Me.txtCreditNoteVal.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCreditNoteVal.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtCreditNoteVal.Location = New System.Drawing.Point(313, 44)
        Me.txtCreditNoteVal.Name = "txtCreditNoteVal"
        Me.txtCreditNoteVal.ReadOnly = True
        Me.txtCreditNoteVal.Size = New System.Drawing.Size(110, 21)
        Me.txtCreditNoteVal.TabIndex = 35
        Me.txtCreditNoteVal.Text = "0.0"
        Me.txtCreditNoteVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCreditNoteRef
        '
        Me.txtCreditNoteRef.Location = New System.Drawing.Point(313, 17)
        Me.txtCreditNoteRef.Name = "txtCreditNoteRef"
        Me.txtCreditNoteRef.ReadOnly = True
        Me.txtCreditNoteRef.Size = New System.Drawing.Size(110, 21)
        Me.txtCreditNoteRef.TabIndex = 39
        '
        'lblCreditNoteVal
        '
        Me.lblCreditNoteVal.AutoSize = True
        Me.lblCreditNoteVal.BackColor = System.Drawing.Color.Transparent
        Me.lblCreditNoteVal.Location = New System.Drawing.Point(16, 47)
        Me.lblCreditNoteVal.Name = "lblCreditNoteVal"
        Me.lblCreditNoteVal.Size = New System.Drawing.Size(95, 13)
        Me.lblCreditNoteVal.TabIndex = 40
        Me.lblCreditNoteVal.Text = "Credit Note Value:"
        '
        'lblUtiliezedAmt
        '
        Me.lblUtiliezedAmt.AutoSize = True
        Me.lblUtiliezedAmt.BackColor = System.Drawing.Color.Transparent
        Me.lblUtiliezedAmt.Location = New System.Drawing.Point(16, 74)
        Me.lblUtiliezedAmt.Name = "lblUtiliezedAmt"
        Me.lblUtiliezedAmt.Size = New System.Drawing.Size(85, 13)
        Me.lblUtiliezedAmt.TabIndex = 41
        Me.lblUtiliezedAmt.Text = "Utilized Amount:"
        '
        'frmCustomerCashBackCreditNoteMoreDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 292)
        Me.Controls.Add(Me.lblUtiliezedAmt)
        Me.Controls.Add(Me.lblCreditNoteVal)
        Me.Controls.Add(Me.txtCreditNoteRef)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.txtUtilizedAmt)
        Me.Controls.Add(Me.txtCreditNoteVal)
        Me.Controls.Add(Me.dgvCreditNoteDetails)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmCustomerCashBackCreditNoteMoreDetails"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "kit fund utilization"
        CType(Me.dgvCreditNoteDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvCreditNoteDetails As System.Windows.Forms.DataGridView
    Friend WithEvents txtUtilizedAmt As callarel.CurrencyTextBox
    Friend WithEvents txtCreditNoteVal As callarel.CurrencyTextBox
    Friend WithEvents txtCreditNoteRef As System.Windows.Forms.TextBox
    Friend WithEvents lblCreditNoteVal As System.Windows.Forms.Label
    Friend WithEvents lblUtiliezedAmt As System.Windows.Forms.Label
End Class
