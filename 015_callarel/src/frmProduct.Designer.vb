<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProduct
    Inherits frmBase

    'Form updates the dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtGlobalID = New System.Windows.Forms.TextBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDealerPriceSpecialMargin = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDealerPriceMargin = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbDealerPriceSpecialRule = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbDealerPriceRule = New System.Windows.Forms.ComboBox()
        Me.cmbProductDepartment = New System.Windows.Forms.ComboBox()
        Me.cmbReplenishingFormula = New System.Windows.Forms.ComboBox()
        Me.txtAccountCode = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDealerPriceMargin1 = New CurrencyTextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-114, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1210, 1)
        Me.GroupBox1.TabIndex = 232
        Me.GroupBox1.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile.disk_blue24x24
        Me.btnSave.Location = New System.Drawing.Point(511, 18)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(118, 106)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(202, 21)
        Me.txtDescription.TabIndex = 6
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(118, 80)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(202, 21)
        Me.txtName.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label10.Location = New System.Drawing.Point(330, 109)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(131, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Dealer Price Special Rule :"
        '
        'txtGlobalID
        '
        Me.txtGlobalID.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtGlobalID.Location = New System.Drawing.Point(118, 28)
        Me.txtGlobalID.Name = "txtGlobalID"
        Me.txtGlobalID.ReadOnly = True
        Me.txtGlobalID.Size = New System.Drawing.Size(156, 21)
        Me.txtGlobalID.TabIndex = 0
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkActive.Location = New System.Drawing.Point(7, 11)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 12
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label8.Location = New System.Drawing.Point(330, 135)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(142, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Dealer Special Price Margin :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label7.Location = New System.Drawing.Point(330, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Dealer Price Rule :"
        '
        'Panel3
        '
        Me.Panel3.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.txtDealerPriceSpecialMargin)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.txtDealerPriceMargin)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.cmbDealerPriceSpecialRule)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.cmbDealerPriceRule)
        Me.Panel3.Controls.Add(Me.cmbProductDepartment)
        Me.Panel3.Controls.Add(Me.cmbReplenishingFormula)
        Me.Panel3.Controls.Add(Me.txtAccountCode)
        Me.Panel3.Controls.Add(Me.txtDescription)
        Me.Panel3.Controls.Add(Me.txtName)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.txtGlobalID)
        Me.Panel3.Controls.Add(Me.chkActive)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 56)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(981, 430)
        Me.Panel3.TabIndex = 88
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label2.Location = New System.Drawing.Point(4, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Name :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label1.Location = New System.Drawing.Point(4, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Product Department : "
        '
        'txtDealerPriceSpecialMargin
        '
        Me.txtDealerPriceSpecialMargin.Location = New System.Drawing.Point(478, 132)
        Me.txtDealerPriceSpecialMargin.Name = "txtDealerPriceSpecialMargin"
        Me.txtDealerPriceSpecialMargin.Size = New System.Drawing.Size(49, 21)
        Me.txtDealerPriceSpecialMargin.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label3.Location = New System.Drawing.Point(4, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Description :"
        '
        'txtDealerPriceMargin
        '
        Me.txtDealerPriceMargin.Location = New System.Drawing.Point(478, 80)
        Me.txtDealerPriceMargin.Name = "txtDealerPriceMargin"
        Me.txtDealerPriceMargin.Size = New System.Drawing.Size(49, 21)
        Me.txtDealerPriceMargin.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label4.Location = New System.Drawing.Point(4, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Account Code :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label5.Location = New System.Drawing.Point(4, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Global ID :"
        '
        'cmbDealerPriceSpecialRule
        '
        Me.cmbDealerPriceSpecialRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDealerPriceSpecialRule.FormattingEnabled = True
        Me.cmbDealerPriceSpecialRule.Location = New System.Drawing.Point(478, 106)
        Me.cmbDealerPriceSpecialRule.Name = "cmbDealerPriceSpecialRule"
        Me.cmbDealerPriceSpecialRule.Size = New System.Drawing.Size(220, 21)
        Me.cmbDealerPriceSpecialRule.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label6.Location = New System.Drawing.Point(330, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Replenishing Formula :"
        '
        'cmbDealerPriceRule
        '
        Me.cmbDealerPriceRule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDealerPriceRule.FormattingEnabled = True
        Me.cmbDealerPriceRule.Location = New System.Drawing.Point(478, 54)
        Me.cmbDealerPriceRule.Name = "cmbDealerPriceRule"
        Me.cmbDealerPriceRule.Size = New System.Drawing.Size(220, 21)
        Me.cmbDealerPriceRule.TabIndex = 3
        '
        'cmbProductDepartment
        '
        Me.cmbProductDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductDepartment.FormattingEnabled = True
        Me.cmbProductDepartment.Location = New System.Drawing.Point(118, 54)
        Me.cmbProductDepartment.Name = "cmbProductDepartment"
        Me.cmbProductDepartment.Size = New System.Drawing.Size(202, 21)
        Me.cmbProductDepartment.TabIndex = 2
        '
        'cmbReplenishingFormula
        '
        Me.cmbReplenishingFormula.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReplenishingFormula.FormattingEnabled = True
        Me.cmbReplenishingFormula.Location = New System.Drawing.Point(478, 28)
        Me.cmbReplenishingFormula.Name = "cmbReplenishingFormula"
        Me.cmbReplenishingFormula.Size = New System.Drawing.Size(220, 21)
        Me.cmbReplenishingFormula.TabIndex = 1
        '
        'txtAccountCode
        '
        Me.txtAccountCode.Location = New System.Drawing.Point(118, 132)
        Me.txtAccountCode.Name = "txtAccountCode"
        Me.txtAccountCode.Size = New System.Drawing.Size(202, 21)
        Me.txtAccountCode.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label9.Location = New System.Drawing.Point(330, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Dealer Price Margin :"
        '
        'txtDealerPriceMargin1
        '
        Me.txtDealerPriceMargin1.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDealerPriceMargin1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDealerPriceMargin1.Location = New System.Drawing.Point(-5, 342)
        Me.txtDealerPriceMargin1.Name = "txtDealerPriceMargin1"
        Me.txtDealerPriceMargin1.Size = New System.Drawing.Size(204, 21)
        Me.txtDealerPriceMargin1.TabIndex = 87
        Me.txtDealerPriceMargin1.Text = "0.0"
        Me.txtDealerPriceMargin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDealerPriceMargin1.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.exit_24x24
        Me.btnCancel.Location = New System.Drawing.Point(606, 18)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNew
        '
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Image = WinResourceFile.add1
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.Location = New System.Drawing.Point(0, 0)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.btnNew)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(981, 56)
        Me.Panel2.TabIndex = 85
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(-114, 46)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1210, 1)
        Me.GroupBox2.TabIndex = 248
        Me.GroupBox2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 486)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(981, 60)
        Me.Panel1.TabIndex = 86
        '
        'frmProduct
        '
        Me.ClientSize = New System.Drawing.Size(981, 546)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.txtDealerPriceMargin1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmProduct"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtGlobalID As System.Windows.Forms.TextBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDealerPriceSpecialMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDealerPriceMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbDealerPriceSpecialRule As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbDealerPriceRule As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProductDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReplenishingFormula As System.Windows.Forms.ComboBox
    Friend WithEvents txtAccountCode As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDealerPriceMargin1 As CurrencyTextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
