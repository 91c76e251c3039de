<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankDetailsEE
    Inherits Calritro.View.Common.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblbankSortCode = New System.Windows.Forms.Label()
        Me.txtbankSortCode = New System.Windows.Forms.TextBox()
        Me.lblBankAccountNumber = New System.Windows.Forms.Label()
        Me.txtBankAccountNumber = New System.Windows.Forms.TextBox()
        Me.lblBankName = New System.Windows.Forms.Label()
        Me.txtBankName = New System.Windows.Forms.TextBox()
        Me.lblBranchName = New System.Windows.Forms.Label()
        Me.txtBranchName = New System.Windows.Forms.TextBox()
        Me.lblAccountHolderName = New System.Windows.Forms.Label()
        Me.txtAccountHolderName = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblbankSortCode
        '
        Me.lblbankSortCode.AutoSize = True
        Me.lblbankSortCode.Location = New System.Drawing.Point(12, 15)
        Me.lblbankSortCode.Name = "lblbankSortCode"
        Me.lblbankSortCode.Text = "Sort Code"
        '
        'txtbankSortCode
        '
        Me.txtbankSortCode.Location = New System.Drawing.Point(120, 12)
        Me.txtbankSortCode.Name = "txtbankSortCode"
        Me.txtbankSortCode.Size = New System.Drawing.Size(200, 20)
        Me.txtbankSortCode.TabIndex = 0
        '
        'lblBankAccountNumber
        '
        Me.lblBankAccountNumber.AutoSize = True
        Me.lblBankAccountNumber.Location = New System.Drawing.Point(12, 41)
        Me.lblBankAccountNumber.Name = "lblBankAccountNumber"
        Me.lblBankAccountNumber.Text = "Account Number"
        '
        'txtBankAccountNumber
        '
        Me.txtBankAccountNumber.Location = New System.Drawing.Point(120, 38)
        Me.txtBankAccountNumber.Name = "txtBankAccountNumber"
        Me.txtBankAccountNumber.Size = New System.Drawing.Size(200, 20)
        Me.txtBankAccountNumber.TabIndex = 1
        '
        'lblBankName
        '
        Me.lblBankName.AutoSize = True
        Me.lblBankName.Location = New System.Drawing.Point(12, 67)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Text = "Bank Name"
        '
        'txtBankName
        '
        Me.txtBankName.Location = New System.Drawing.Point(120, 64)
        Me.txtBankName.Name = "txtBankName"
        Me.txtBankName.Size = New System.Drawing.Size(200, 20)
        Me.txtBankName.TabIndex = 2
        '
        'lblBranchName
        '
        Me.lblBranchName.AutoSize = True
        Me.lblBranchName.Location = New System.Drawing.Point(12, 93)
        Me.lblBranchName.Name = "lblBranchName"
        Me.lblBranchName.Text = "Branch Name"
        '
        'txtBranchName
        '
        Me.txtBranchName.Location = New System.Drawing.Point(120, 90)
        Me.txtBranchName.Name = "txtBranchName"
        Me.txtBranchName.Size = New System.Drawing.Size(200, 20)
        Me.txtBranchName.TabIndex = 3
        '
        'lblAccountHolderName
        '
        Me.lblAccountHolderName.AutoSize = True
        Me.lblAccountHolderName.Location = New System.Drawing.Point(12, 119)
        Me.lblAccountHolderName.Name = "lblAccountHolderName"
        Me.lblAccountHolderName.Text = "Account Holder"
        '
        'txtAccountHolderName
        '
        Me.txtAccountHolderName.Location = New System.Drawing.Point(120, 116)
        Me.txtAccountHolderName.Name = "txtAccountHolderName"
        Me.txtAccountHolderName.Size = New System.Drawing.Size(200, 20)
        Me.txtAccountHolderName.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(164, 148)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(245, 148)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'frmBankDetailsEE
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(334, 184)
        Me.Controls.Add(Me.lblbankSortCode)
        Me.Controls.Add(Me.txtbankSortCode)
        Me.Controls.Add(Me.lblBankAccountNumber)
        Me.Controls.Add(Me.txtBankAccountNumber)
        Me.Controls.Add(Me.lblBankName)
        Me.Controls.Add(Me.txtBankName)
        Me.Controls.Add(Me.lblBranchName)
        Me.Controls.Add(Me.txtBranchName)
        Me.Controls.Add(Me.lblAccountHolderName)
        Me.Controls.Add(Me.txtAccountHolderName)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBankDetailsEE"
        Me.Text = "Bank Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblbankSortCode As System.Windows.Forms.Label
    Public WithEvents txtbankSortCode As System.Windows.Forms.TextBox
    Friend WithEvents lblBankAccountNumber As System.Windows.Forms.Label
    Public WithEvents txtBankAccountNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblBankName As System.Windows.Forms.Label
    Public WithEvents txtBankName As System.Windows.Forms.TextBox
    Friend WithEvents lblBranchName As System.Windows.Forms.Label
    Public WithEvents txtBranchName As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountHolderName As System.Windows.Forms.Label
    Public WithEvents txtAccountHolderName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
