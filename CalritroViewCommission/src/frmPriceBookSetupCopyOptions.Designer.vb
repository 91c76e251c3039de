<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceBookSetupCopyOptions
    Inherits Calritro.View.Common.frmBase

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.lblPriceBookName = New System.Windows.Forms.Label()
        Me.txtPriceBookName = New System.Windows.Forms.TextBox()
        Me.lblPriceBookCategory = New System.Windows.Forms.Label()
        Me.cboPriceBookCategory = New System.Windows.Forms.ComboBox()
        Me.lblEffectiveDate = New System.Windows.Forms.Label()
        Me.dtpEffectiveDate = New System.Windows.Forms.DateTimePicker()
        Me.lblCommissionRule = New System.Windows.Forms.Label()
        Me.cboCommissionRule = New System.Windows.Forms.ComboBox()
        Me.chkCopyExistingCommission = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.Location = New System.Drawing.Point(12, 12)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(100, 13)
        '
        'lblPriceBookName
        '
        Me.lblPriceBookName.AutoSize = True
        Me.lblPriceBookName.Location = New System.Drawing.Point(12, 42)
        Me.lblPriceBookName.Name = "lblPriceBookName"
        Me.lblPriceBookName.Text = "Price Book Name :"
        '
        'txtPriceBookName
        '
        Me.txtPriceBookName.Location = New System.Drawing.Point(140, 39)
        Me.txtPriceBookName.MaxLength = 100
        Me.txtPriceBookName.Name = "txtPriceBookName"
        Me.txtPriceBookName.Size = New System.Drawing.Size(240, 21)
        Me.txtPriceBookName.TabIndex = 0
        '
        'lblPriceBookCategory
        '
        Me.lblPriceBookCategory.AutoSize = True
        Me.lblPriceBookCategory.Location = New System.Drawing.Point(12, 70)
        Me.lblPriceBookCategory.Name = "lblPriceBookCategory"
        Me.lblPriceBookCategory.Text = "Price Book Category :"
        '
        'cboPriceBookCategory
        '
        Me.cboPriceBookCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceBookCategory.Location = New System.Drawing.Point(140, 67)
        Me.cboPriceBookCategory.Name = "cboPriceBookCategory"
        Me.cboPriceBookCategory.Size = New System.Drawing.Size(240, 21)
        Me.cboPriceBookCategory.TabIndex = 1
        '
        'lblEffectiveDate
        '
        Me.lblEffectiveDate.AutoSize = True
        Me.lblEffectiveDate.Location = New System.Drawing.Point(12, 98)
        Me.lblEffectiveDate.Name = "lblEffectiveDate"
        Me.lblEffectiveDate.Text = "Effective From :"
        '
        'dtpEffectiveDate
        '
        Me.dtpEffectiveDate.CustomFormat = "dd MMM yyyy"
        Me.dtpEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffectiveDate.Location = New System.Drawing.Point(140, 95)
        Me.dtpEffectiveDate.Name = "dtpEffectiveDate"
        Me.dtpEffectiveDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpEffectiveDate.TabIndex = 2
        '
        'lblCommissionRule
        '
        Me.lblCommissionRule.AutoSize = True
        Me.lblCommissionRule.Location = New System.Drawing.Point(12, 126)
        Me.lblCommissionRule.Name = "lblCommissionRule"
        Me.lblCommissionRule.Text = "Commission Rule :"
        '
        'cboCommissionRule
        '
        Me.cboCommissionRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommissionRule.Location = New System.Drawing.Point(140, 123)
        Me.cboCommissionRule.Name = "cboCommissionRule"
        Me.cboCommissionRule.Size = New System.Drawing.Size(240, 21)
        Me.cboCommissionRule.TabIndex = 3
        '
        'chkCopyExistingCommission
        '
        Me.chkCopyExistingCommission.AutoSize = True
        Me.chkCopyExistingCommission.Location = New System.Drawing.Point(140, 152)
        Me.chkCopyExistingCommission.Name = "chkCopyExistingCommission"
        Me.chkCopyExistingCommission.Text = "Copy existing commission values"
        Me.chkCopyExistingCommission.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(224, 184)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(305, 184)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'frmPriceBookSetupCopyOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 221)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.lblPriceBookName)
        Me.Controls.Add(Me.txtPriceBookName)
        Me.Controls.Add(Me.lblPriceBookCategory)
        Me.Controls.Add(Me.cboPriceBookCategory)
        Me.Controls.Add(Me.lblEffectiveDate)
        Me.Controls.Add(Me.dtpEffectiveDate)
        Me.Controls.Add(Me.lblCommissionRule)
        Me.Controls.Add(Me.cboCommissionRule)
        Me.Controls.Add(Me.chkCopyExistingCommission)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPriceBookSetupCopyOptions"
        Me.Text = "Copy Price Book"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lblPriceBookName As System.Windows.Forms.Label
    Friend WithEvents txtPriceBookName As System.Windows.Forms.TextBox
    Friend WithEvents lblPriceBookCategory As System.Windows.Forms.Label
    Friend WithEvents cboPriceBookCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblEffectiveDate As System.Windows.Forms.Label
    Friend WithEvents dtpEffectiveDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCommissionRule As System.Windows.Forms.Label
    Friend WithEvents cboCommissionRule As System.Windows.Forms.ComboBox
    Friend WithEvents chkCopyExistingCommission As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
