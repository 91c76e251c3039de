<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleQtyAdjustment
#Region "Windows Form Designer generated code"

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleQtyAdjustment))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnSubmit = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dgvSaleOrderDetail = New System.Windows.Forms.DataGridView
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.grCurrency = New System.Windows.Forms.GroupBox
        Me.rdoCurrecyCustomer = New System.Windows.Forms.RadioButton
        Me.rdoCurrecyBase = New System.Windows.Forms.RadioButton
        Me.btnCurrencyEdit = New System.Windows.Forms.Button
        Me.lblCurrencyMsg = New System.Windows.Forms.Label
        Me.lblAvailableToSpend = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblVAT = New System.Windows.Forms.Label
        Me.lblDiscount = New System.Windows.Forms.Label
        Me.lblSubTotal = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDelivery = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvSaleOrderDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.grCurrency.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.btnSubmit)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(5, 478)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(939, 54)
        Me.Panel1.TabIndex = 5
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(930, 1)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        '
        'btnSubmit
        '
        Me.btnSubmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSubmit.BackgroundImage = CType(resources.GetObject("btnSubmit.BackgroundImage"), System.Drawing.Image)
        Me.btnSubmit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubmit.Image = My.Resources.Resources.gear_ok
        Me.btnSubmit.Location = New System.Drawing.Point(743, 13)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(90, 38)
        Me.btnSubmit.TabIndex = 13
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSubmit.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = My.Resources.Resources.ss_sub_cancel_main
        Me.btnCancel.Location = New System.Drawing.Point(839, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.dgvSaleOrderDetail)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(5, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel2.Size = New System.Drawing.Size(939, 348)
        Me.Panel2.TabIndex = 8
        '
        'dgvSaleOrderDetail
        '
        Me.dgvSaleOrderDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSaleOrderDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSaleOrderDetail.Location = New System.Drawing.Point(10, 10)
        Me.dgvSaleOrderDetail.Name = "dgvSaleOrderDetail"
        Me.dgvSaleOrderDetail.Size = New System.Drawing.Size(919, 328)
        Me.dgvSaleOrderDetail.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.grCurrency)
        Me.Panel3.Controls.Add(Me.lblAvailableToSpend)
        Me.Panel3.Controls.Add(Me.lblTotal)
        Me.Panel3.Controls.Add(Me.lblVAT)
        Me.Panel3.Controls.Add(Me.lblDiscount)
        Me.Panel3.Controls.Add(Me.lblSubTotal)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.lblDelivery)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(5, 353)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(939, 125)
        Me.Panel3.TabIndex = 9
        '
        'grCurrency
        '
        Me.grCurrency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grCurrency.Controls.Add(Me.rdoCurrecyCustomer)
        Me.grCurrency.Controls.Add(Me.rdoCurrecyBase)
        Me.grCurrency.Controls.Add(Me.btnCurrencyEdit)
        Me.grCurrency.Controls.Add(Me.lblCurrencyMsg)
        Me.grCurrency.Location = New System.Drawing.Point(10, 3)
        Me.grCurrency.Name = "grCurrency"
        Me.grCurrency.Size = New System.Drawing.Size(373, 57)
        Me.grCurrency.TabIndex = 30
        Me.grCurrency.TabStop = False
        Me.grCurrency.Text = "Currency"
        Me.grCurrency.Visible = False
        '
        'rdoCurrecyCustomer
        '
        Me.rdoCurrecyCustomer.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyCustomer.BackgroundImage = My.Resources.Resources.ss_inner_button_click
        Me.rdoCurrecyCustomer.Checked = True
        Me.rdoCurrecyCustomer.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyCustomer.Location = New System.Drawing.Point(69, 16)
        Me.rdoCurrecyCustomer.Name = "rdoCurrecyCustomer"
        Me.rdoCurrecyCustomer.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyCustomer.TabIndex = 9
        Me.rdoCurrecyCustomer.TabStop = True
        Me.rdoCurrecyCustomer.Text = "(£) GBP"
        Me.rdoCurrecyCustomer.UseVisualStyleBackColor = True
        '
        'rdoCurrecyBase
        '
        Me.rdoCurrecyBase.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyBase.BackgroundImage = My.Resources.Resources.ss_inner_button_click
        Me.rdoCurrecyBase.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyBase.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyBase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyBase.Location = New System.Drawing.Point(8, 16)
        Me.rdoCurrecyBase.Name = "rdoCurrecyBase"
        Me.rdoCurrecyBase.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyBase.TabIndex = 8
        Me.rdoCurrecyBase.Text = "(£) GBP"
        Me.rdoCurrecyBase.UseVisualStyleBackColor = True
        '
        'btnCurrencyEdit
        '
        Me.btnCurrencyEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCurrencyEdit.BackgroundImage = CType(resources.GetObject("btnCurrencyEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnCurrencyEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCurrencyEdit.Image = My.Resources.Resources.ss_sub_edit
        Me.btnCurrencyEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCurrencyEdit.Location = New System.Drawing.Point(329, 14)
        Me.btnCurrencyEdit.Name = "btnCurrencyEdit"
        Me.btnCurrencyEdit.Size = New System.Drawing.Size(42, 37)
        Me.btnCurrencyEdit.TabIndex = 7
        Me.btnCurrencyEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'lblCurrencyMsg
        '
        Me.lblCurrencyMsg.Location = New System.Drawing.Point(142, 18)
        Me.lblCurrencyMsg.Name = "lblCurrencyMsg"
        Me.lblCurrencyMsg.Size = New System.Drawing.Size(183, 29)
        Me.lblCurrencyMsg.TabIndex = 6
        Me.lblCurrencyMsg.Text = "Excange rate: 1 EUR = 0.7537 GBP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Effective Date: 22/jul/2009)"
        Me.lblCurrencyMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAvailableToSpend
        '
        Me.lblAvailableToSpend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAvailableToSpend.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailableToSpend.ForeColor = System.Drawing.Color.Blue
        Me.lblAvailableToSpend.Location = New System.Drawing.Point(112, 98)
        Me.lblAvailableToSpend.Name = "lblAvailableToSpend"
        Me.lblAvailableToSpend.Size = New System.Drawing.Size(149, 18)
        Me.lblAvailableToSpend.TabIndex = 17
        Me.lblAvailableToSpend.Text = "0.00"
        Me.lblAvailableToSpend.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.Blue
        Me.lblTotal.Location = New System.Drawing.Point(743, 98)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(186, 20)
        Me.lblTotal.TabIndex = 16
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVAT
        '
        Me.lblVAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVAT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVAT.Location = New System.Drawing.Point(743, 73)
        Me.lblVAT.Name = "lblVAT"
        Me.lblVAT.Size = New System.Drawing.Size(186, 13)
        Me.lblVAT.TabIndex = 15
        Me.lblVAT.Text = "0.00"
        Me.lblVAT.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDiscount
        '
        Me.lblDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDiscount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscount.Location = New System.Drawing.Point(747, 51)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(182, 13)
        Me.lblDiscount.TabIndex = 14
        Me.lblDiscount.Text = "0.00"
        Me.lblDiscount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTotal.Location = New System.Drawing.Point(750, 29)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(179, 13)
        Me.lblSubTotal.TabIndex = 13
        Me.lblSubTotal.Text = "0.00"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(690, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(143, 20)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Total:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(690, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(143, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "VAT:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(690, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(143, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Discount:"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(690, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(143, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Sub Total:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(690, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Delivery:"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Available To Spend:"
        '
        'lblDelivery
        '
        Me.lblDelivery.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDelivery.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelivery.Location = New System.Drawing.Point(750, 7)
        Me.lblDelivery.Name = "lblDelivery"
        Me.lblDelivery.Size = New System.Drawing.Size(179, 13)
        Me.lblDelivery.TabIndex = 6
        Me.lblDelivery.Text = "0.00"
        Me.lblDelivery.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmSaleQtyAdjustment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(949, 537)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaleQtyAdjustment"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Text = "select products"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvSaleOrderDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.grCurrency.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDelivery As System.Windows.Forms.Label
    Friend WithEvents dgvSaleOrderDetail As System.Windows.Forms.DataGridView
    Friend WithEvents lblAvailableToSpend As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblVAT As System.Windows.Forms.Label
    Friend WithEvents lblDiscount As System.Windows.Forms.Label
    Friend WithEvents lblSubTotal As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grCurrency As System.Windows.Forms.GroupBox
    Protected Friend WithEvents btnCurrencyEdit As System.Windows.Forms.Button
    Friend WithEvents lblCurrencyMsg As System.Windows.Forms.Label
    Protected WithEvents rdoCurrecyCustomer As System.Windows.Forms.RadioButton
    Protected WithEvents rdoCurrecyBase As System.Windows.Forms.RadioButton
#End Region
End Class
