Partial Class frmB2BFinancialDetailEdit
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmB2BFinancialDetailEdit))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.gbxCommission = New System.Windows.Forms.GroupBox
        Me.dgvCommission = New System.Windows.Forms.DataGridView
        Me.chkCommission = New System.Windows.Forms.CheckBox
        Me.grCashBackDiscount = New System.Windows.Forms.GroupBox
        Me.txtCashBackDiscountAvalicableAmount = New CurrencyTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCashBackDiscount = New CurrencyTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.gbxCashBack = New System.Windows.Forms.GroupBox
        Me.btnPaymentTerms = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCashBack = New CurrencyTextBox
        Me.chkCashBack = New System.Windows.Forms.CheckBox
        Me.gbxCost = New System.Windows.Forms.GroupBox
        Me.txtCost = New CurrencyTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkCost = New System.Windows.Forms.CheckBox
        Me.gbxPrice = New System.Windows.Forms.GroupBox
        Me.chkVat = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDiscount = New CurrencyTextBox
        Me.txtPrice = New CurrencyTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkPrice = New System.Windows.Forms.CheckBox
        Me.pnlProduct = New System.Windows.Forms.Panel
        Me.lblProductName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.gbxCommission.SuspendLayout()
        CType(Me.dgvCommission, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grCashBackDiscount.SuspendLayout()
        Me.gbxCashBack.SuspendLayout()
        Me.gbxCost.SuspendLayout()
        Me.gbxPrice.SuspendLayout()
        Me.pnlProduct.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 532)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(384, 49)
        Me.Panel1.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(2, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(382, 1)
        Me.GroupBox3.TabIndex = 235
        Me.GroupBox3.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancel.Location = New System.Drawing.Point(294, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(199, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "&OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.grCashBackDiscount)
        Me.Panel2.Controls.Add(Me.gbxCashBack)
        Me.Panel2.Controls.Add(Me.gbxCost)
        Me.Panel2.Controls.Add(Me.gbxPrice)
        Me.Panel2.Controls.Add(Me.pnlProduct)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(10, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(384, 522)
        Me.Panel2.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.gbxCommission)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 259)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(384, 197)
        Me.Panel3.TabIndex = 9
        '
        'gbxCommission
        '
        Me.gbxCommission.Controls.Add(Me.dgvCommission)
        Me.gbxCommission.Controls.Add(Me.chkCommission)
        Me.gbxCommission.Location = New System.Drawing.Point(0, 1)
        Me.gbxCommission.Name = "gbxCommission"
        Me.gbxCommission.Size = New System.Drawing.Size(384, 194)
        Me.gbxCommission.TabIndex = 8
        Me.gbxCommission.TabStop = False
        Me.gbxCommission.Text = "Commission"
        '
        'dgvCommission
        '
        Me.dgvCommission.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                            Or System.Windows.Forms.AnchorStyles.Left) _
                            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCommission.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCommission.Location = New System.Drawing.Point(3, 32)
        Me.dgvCommission.Name = "dgvCommission"
        Me.dgvCommission.Size = New System.Drawing.Size(378, 159)
        Me.dgvCommission.TabIndex = 1
        '
        'chkCommission
        '
        Me.chkCommission.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCommission.AutoSize = True
        Me.chkCommission.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCommission.Location = New System.Drawing.Point(257, 13)
        Me.chkCommission.Name = "chkCommission"
        Me.chkCommission.Size = New System.Drawing.Size(122, 17)
        Me.chkCommission.TabIndex = 0
        Me.chkCommission.Text = "Update Permanently"
        Me.chkCommission.UseVisualStyleBackColor = True
        '
        'grCashBackDiscount
        '
        Me.grCashBackDiscount.Controls.Add(Me.txtCashBackDiscountAvalicableAmount)
        Me.grCashBackDiscount.Controls.Add(Me.Label8)
        Me.grCashBackDiscount.Controls.Add(Me.txtCashBackDiscount)
        Me.grCashBackDiscount.Controls.Add(Me.Label7)
        Me.grCashBackDiscount.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grCashBackDiscount.Location = New System.Drawing.Point(0, 456)
        Me.grCashBackDiscount.Name = "grCashBackDiscount"
        Me.grCashBackDiscount.Size = New System.Drawing.Size(384, 66)
        Me.grCashBackDiscount.TabIndex = 8
        Me.grCashBackDiscount.TabStop = False
        Me.grCashBackDiscount.Text = "Kit Fund"
        '
        'txtCashBackDiscountAvalicableAmount
        '
        Me.txtCashBackDiscountAvalicableAmount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCashBackDiscountAvalicableAmount.BackColor = System.Drawing.SystemColors.Control
        Me.txtCashBackDiscountAvalicableAmount.Location = New System.Drawing.Point(239, 14)
        Me.txtCashBackDiscountAvalicableAmount.MaxLength = 10
        Me.txtCashBackDiscountAvalicableAmount.Name = "txtCashBackDiscountAvalicableAmount"
        Me.txtCashBackDiscountAvalicableAmount.ReadOnly = True
        Me.txtCashBackDiscountAvalicableAmount.Size = New System.Drawing.Size(136, 21)
        Me.txtCashBackDiscountAvalicableAmount.TabIndex = 6
        Me.txtCashBackDiscountAvalicableAmount.Text = "0.0"
        Me.txtCashBackDiscountAvalicableAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Available amount:    "
        '
        'txtCashBackDiscount
        '
        Me.txtCashBackDiscount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCashBackDiscount.Location = New System.Drawing.Point(239, 41)
        Me.txtCashBackDiscount.MaxLength = 10
        Me.txtCashBackDiscount.Name = "txtCashBackDiscount"
        Me.txtCashBackDiscount.Size = New System.Drawing.Size(136, 21)
        Me.txtCashBackDiscount.TabIndex = 4
        Me.txtCashBackDiscount.Text = "0.0"
        Me.txtCashBackDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(5, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Cash back Discount:(Total for product line)    "
        '
        'gbxCashBack
        '
        Me.gbxCashBack.Controls.Add(Me.btnPaymentTerms)
        Me.gbxCashBack.Controls.Add(Me.Label5)
        Me.gbxCashBack.Controls.Add(Me.txtCashBack)
        Me.gbxCashBack.Controls.Add(Me.chkCashBack)
        Me.gbxCashBack.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbxCashBack.Location = New System.Drawing.Point(0, 193)
        Me.gbxCashBack.Name = "gbxCashBack"
        Me.gbxCashBack.Size = New System.Drawing.Size(384, 66)
        Me.gbxCashBack.TabIndex = 6
        Me.gbxCashBack.TabStop = False
        Me.gbxCashBack.Text = "Cash Back"
        '
        'btnPaymentTerms
        '
        Me.btnPaymentTerms.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPaymentTerms.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnPaymentTerms.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPaymentTerms.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPaymentTerms.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaymentTerms.Location = New System.Drawing.Point(8, 20)
        Me.btnPaymentTerms.Name = "btnPaymentTerms"
        Me.btnPaymentTerms.Size = New System.Drawing.Size(90, 38)
        Me.btnPaymentTerms.TabIndex = 92
        Me.btnPaymentTerms.Text = "Payment Terms"
        Me.btnPaymentTerms.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(169, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "Cash Back :"
        '
        'txtCashBack
        '
        Me.txtCashBack.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCashBack.Location = New System.Drawing.Point(244, 38)
        Me.txtCashBack.MaxLength = 10
        Me.txtCashBack.Name = "txtCashBack"
        Me.txtCashBack.Size = New System.Drawing.Size(131, 21)
        Me.txtCashBack.TabIndex = 1
        Me.txtCashBack.Text = "0.0"
        Me.txtCashBack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkCashBack
        '
        Me.chkCashBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCashBack.AutoSize = True
        Me.chkCashBack.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCashBack.Location = New System.Drawing.Point(257, 16)
        Me.chkCashBack.Name = "chkCashBack"
        Me.chkCashBack.Size = New System.Drawing.Size(122, 17)
        Me.chkCashBack.TabIndex = 0
        Me.chkCashBack.Text = "Update Permanently"
        Me.chkCashBack.UseVisualStyleBackColor = True
        '
        'gbxCost
        '
        Me.gbxCost.Controls.Add(Me.txtCost)
        Me.gbxCost.Controls.Add(Me.Label4)
        Me.gbxCost.Controls.Add(Me.chkCost)
        Me.gbxCost.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbxCost.Location = New System.Drawing.Point(0, 125)
        Me.gbxCost.Name = "gbxCost"
        Me.gbxCost.Size = New System.Drawing.Size(384, 68)
        Me.gbxCost.TabIndex = 5
        Me.gbxCost.TabStop = False
        Me.gbxCost.Text = "Cost"
        '
        'txtCost
        '
        Me.txtCost.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCost.Location = New System.Drawing.Point(244, 36)
        Me.txtCost.MaxLength = 10
        Me.txtCost.Name = "txtCost"
        Me.txtCost.Size = New System.Drawing.Size(131, 21)
        Me.txtCost.TabIndex = 1
        Me.txtCost.Text = "0.0"
        Me.txtCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(150, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 90
        Me.Label4.Text = "Average Cost :"
        '
        'chkCost
        '
        Me.chkCost.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCost.AutoSize = True
        Me.chkCost.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCost.Location = New System.Drawing.Point(257, 14)
        Me.chkCost.Name = "chkCost"
        Me.chkCost.Size = New System.Drawing.Size(122, 17)
        Me.chkCost.TabIndex = 0
        Me.chkCost.Text = "Update Permanently"
        Me.chkCost.UseVisualStyleBackColor = True
        '
        'gbxPrice
        '
        Me.gbxPrice.Controls.Add(Me.chkVat)
        Me.gbxPrice.Controls.Add(Me.Label2)
        Me.gbxPrice.Controls.Add(Me.txtDiscount)
        Me.gbxPrice.Controls.Add(Me.txtPrice)
        Me.gbxPrice.Controls.Add(Me.Label3)
        Me.gbxPrice.Controls.Add(Me.chkPrice)
        Me.gbxPrice.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbxPrice.Location = New System.Drawing.Point(0, 33)
        Me.gbxPrice.Name = "gbxPrice"
        Me.gbxPrice.Size = New System.Drawing.Size(384, 92)
        Me.gbxPrice.TabIndex = 4
        Me.gbxPrice.TabStop = False
        Me.gbxPrice.Text = "Price"
        '
        'chkVat
        '
        Me.chkVat.AutoSize = True
        Me.chkVat.Checked = True
        Me.chkVat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVat.Location = New System.Drawing.Point(8, 13)
        Me.chkVat.Name = "chkVat"
        Me.chkVat.Size = New System.Drawing.Size(95, 17)
        Me.chkVat.TabIndex = 0
        Me.chkVat.Text = "Inclusive VAT "
        Me.chkVat.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(169, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Price:"
        '
        'txtDiscount
        '
        Me.txtDiscount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDiscount.Location = New System.Drawing.Point(244, 61)
        Me.txtDiscount.MaxLength = 10
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(131, 21)
        Me.txtDiscount.TabIndex = 3
        Me.txtDiscount.Text = "0.0"
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrice
        '
        Me.txtPrice.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtPrice.Location = New System.Drawing.Point(244, 35)
        Me.txtPrice.MaxLength = 10
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(131, 21)
        Me.txtPrice.TabIndex = 2
        Me.txtPrice.Text = "0.0"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(169, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Discount:"
        '
        'chkPrice
        '
        Me.chkPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPrice.AutoSize = True
        Me.chkPrice.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrice.Location = New System.Drawing.Point(257, 13)
        Me.chkPrice.Name = "chkPrice"
        Me.chkPrice.Size = New System.Drawing.Size(122, 17)
        Me.chkPrice.TabIndex = 1
        Me.chkPrice.Text = "Update Permanently"
        Me.chkPrice.UseVisualStyleBackColor = True
        '
        'pnlProduct
        '
        Me.pnlProduct.Controls.Add(Me.lblProductName)
        Me.pnlProduct.Controls.Add(Me.Label1)
        Me.pnlProduct.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlProduct.Location = New System.Drawing.Point(0, 0)
        Me.pnlProduct.Name = "pnlProduct"
        Me.pnlProduct.Size = New System.Drawing.Size(384, 33)
        Me.pnlProduct.TabIndex = 0
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(94, 10)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(78, 13)
        Me.lblProductName.TabIndex = 1
        Me.lblProductName.Text = "Product Name:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Product Name:"
        '
        'frmB2BFinancialDetailEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 591)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmB2BFinancialDetailEdit"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = " "
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.gbxCommission.ResumeLayout(False)
        Me.gbxCommission.PerformLayout()
        CType(Me.dgvCommission, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grCashBackDiscount.ResumeLayout(False)
        Me.grCashBackDiscount.PerformLayout()
        Me.gbxCashBack.ResumeLayout(False)
        Me.gbxCashBack.PerformLayout()
        Me.gbxCost.ResumeLayout(False)
        Me.gbxCost.PerformLayout()
        Me.gbxPrice.ResumeLayout(False)
        Me.gbxPrice.PerformLayout()
        Me.pnlProduct.ResumeLayout(False)
        Me.pnlProduct.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents gbxCashBack As System.Windows.Forms.GroupBox
    Friend WithEvents chkCashBack As System.Windows.Forms.CheckBox
    Friend WithEvents gbxCost As System.Windows.Forms.GroupBox

End Class
