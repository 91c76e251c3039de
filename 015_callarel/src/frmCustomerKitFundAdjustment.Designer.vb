<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerKitFundAdjustment
    Inherits frmBase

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerKitFundAdjustment))
        Me.DsCommon1 = New Calritro.View.StaffCommission.dsCommon
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtKitFundAfterAdjustmentVat = New callarel.CurrencyTextBox
        Me.txtCurrentKitFundVat = New callarel.CurrencyTextBox
        Me.lblCurrentKitFundVat = New System.Windows.Forms.Label
        Me.lblReference = New System.Windows.Forms.Label
        Me.btnCustomerSearch = New System.Windows.Forms.Button
        Me.lnkCustomer = New System.Windows.Forms.LinkLabel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtKitFundAfterAdjustment = New callarel.CurrencyTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtKitFundAdjustment = New callarel.CurrencyTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCurrentKitFund = New callarel.CurrencyTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtpAdjustmentDate = New System.Windows.Forms.DateTimePicker
        Me.lblDateFrom = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.lblKitFundAfterAdjustmentVat = New System.Windows.Forms.Label
        Me.txtCardName = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.DsCommon1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DsCommon1
        '
        Me.DsCommon1.DataSetName = "dsCommon"
        Me.DsCommon1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.txtKitFundAfterAdjustmentVat)
        Me.Panel1.Controls.Add(Me.txtCurrentKitFundVat)
        Me.Panel1.Controls.Add(Me.lblCurrentKitFundVat)
        Me.Panel1.Controls.Add(Me.lblReference)
        Me.Panel1.Controls.Add(Me.btnCustomerSearch)
        Me.Panel1.Controls.Add(Me.lnkCustomer)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtKitFundAfterAdjustment)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtKitFundAdjustment)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtCurrentKitFund)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.dtpAdjustmentDate)
        Me.Panel1.Controls.Add(Me.lblDateFrom)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.lblKitFundAfterAdjustmentVat)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(459, 248)
        Me.Panel1.TabIndex = 0
        '
        'txtKitFundAfterAdjustmentVat
        '
        Me.txtKitFundAfterAdjustmentVat.AcceptsReturn = True
        Me.txtKitFundAfterAdjustmentVat.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtKitFundAfterAdjustmentVat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKitFundAfterAdjustmentVat.Location = New System.Drawing.Point(337, 160)
        Me.txtKitFundAfterAdjustmentVat.MaxLength = 10
        Me.txtKitFundAfterAdjustmentVat.Name = "txtKitFundAfterAdjustmentVat"
        Me.txtKitFundAfterAdjustmentVat.ReadOnly = True
        Me.txtKitFundAfterAdjustmentVat.Size = New System.Drawing.Size(117, 21)
        Me.txtKitFundAfterAdjustmentVat.TabIndex = 135
        Me.txtKitFundAfterAdjustmentVat.Text = "0.00"
        Me.txtKitFundAfterAdjustmentVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCurrentKitFundVat
        '
        Me.txtCurrentKitFundVat.AcceptsReturn = True
        Me.txtCurrentKitFundVat.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtCurrentKitFundVat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentKitFundVat.Location = New System.Drawing.Point(336, 109)
        Me.txtCurrentKitFundVat.MaxLength = 10
        Me.txtCurrentKitFundVat.Name = "txtCurrentKitFundVat"
        Me.txtCurrentKitFundVat.ReadOnly = True
        Me.txtCurrentKitFundVat.Size = New System.Drawing.Size(117, 21)
        Me.txtCurrentKitFundVat.TabIndex = 134
        Me.txtCurrentKitFundVat.Text = "0.00"
        Me.txtCurrentKitFundVat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCurrentKitFundVat
        '
        Me.lblCurrentKitFundVat.AutoSize = True
        Me.lblCurrentKitFundVat.Location = New System.Drawing.Point(277, 112)
        Me.lblCurrentKitFundVat.Name = "lblCurrentKitFundVat"
        Me.lblCurrentKitFundVat.Size = New System.Drawing.Size(61, 13)
        Me.lblCurrentKitFundVat.TabIndex = 133
        Me.lblCurrentKitFundVat.Text = "(with VAT):"
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Location = New System.Drawing.Point(157, 14)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(0, 13)
        Me.lblReference.TabIndex = 132
        '
        'btnCustomerSearch
        '
        Me.btnCustomerSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCustomerSearch.BackgroundImage = CType(resources.GetObject("btnCustomerSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnCustomerSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCustomerSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCustomerSearch.Image = WinResourceFile.ss_sub_customer_search
        Me.btnCustomerSearch.Location = New System.Drawing.Point(362, 46)
        Me.btnCustomerSearch.Name = "btnCustomerSearch"
        Me.btnCustomerSearch.Size = New System.Drawing.Size(89, 38)
        Me.btnCustomerSearch.TabIndex = 131
        Me.btnCustomerSearch.Text = "Select Customer"
        Me.btnCustomerSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lnkCustomer
        '
        Me.lnkCustomer.AutoEllipsis = True
        Me.lnkCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCustomer.Location = New System.Drawing.Point(157, 57)
        Me.lnkCustomer.Name = "lnkCustomer"
        Me.lnkCustomer.Size = New System.Drawing.Size(147, 18)
        Me.lnkCustomer.TabIndex = 130
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 129
        Me.Label6.Text = "Reference:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 13)
        Me.Label5.TabIndex = 128
        Me.Label5.Text = "Kit Fund After Adjustment:"
        '
        'txtKitFundAfterAdjustment
        '
        Me.txtKitFundAfterAdjustment.AcceptsReturn = True
        Me.txtKitFundAfterAdjustment.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtKitFundAfterAdjustment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKitFundAfterAdjustment.Location = New System.Drawing.Point(157, 160)
        Me.txtKitFundAfterAdjustment.MaxLength = 10
        Me.txtKitFundAfterAdjustment.Name = "txtKitFundAfterAdjustment"
        Me.txtKitFundAfterAdjustment.ReadOnly = True
        Me.txtKitFundAfterAdjustment.Size = New System.Drawing.Size(117, 21)
        Me.txtKitFundAfterAdjustment.TabIndex = 127
        Me.txtKitFundAfterAdjustment.Text = "0.00"
        Me.txtKitFundAfterAdjustment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 137)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 126
        Me.Label3.Text = "Kit Fund Adjustment:"
        '
        'txtKitFundAdjustment
        '
        Me.txtKitFundAdjustment.AcceptsReturn = True
        Me.txtKitFundAdjustment.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtKitFundAdjustment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKitFundAdjustment.Location = New System.Drawing.Point(157, 134)
        Me.txtKitFundAdjustment.MaxLength = 10
        Me.txtKitFundAdjustment.Name = "txtKitFundAdjustment"
        Me.txtKitFundAdjustment.Size = New System.Drawing.Size(117, 21)
        Me.txtKitFundAdjustment.TabIndex = 125
        Me.txtKitFundAdjustment.Text = "0.00"
        Me.txtKitFundAdjustment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 124
        Me.Label4.Text = "Current Kit Fund:"
        '
        'txtCurrentKitFund
        '
        Me.txtCurrentKitFund.AcceptsReturn = True
        Me.txtCurrentKitFund.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.txtCurrentKitFund.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentKitFund.Location = New System.Drawing.Point(157, 109)
        Me.txtCurrentKitFund.MaxLength = 10
        Me.txtCurrentKitFund.Name = "txtCurrentKitFund"
        Me.txtCurrentKitFund.ReadOnly = True
        Me.txtCurrentKitFund.Size = New System.Drawing.Size(117, 21)
        Me.txtCurrentKitFund.TabIndex = 123
        Me.txtCurrentKitFund.Text = "0.00"
        Me.txtCurrentKitFund.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(10, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(441, 1)
        Me.GroupBox1.TabIndex = 122
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'dtpAdjustmentDate
        '
        Me.dtpAdjustmentDate.Checked = False
        Me.dtpAdjustmentDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpAdjustmentDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAdjustmentDate.Location = New System.Drawing.Point(157, 82)
        Me.dtpAdjustmentDate.Name = "dtpAdjustmentDate"
        Me.dtpAdjustmentDate.Size = New System.Drawing.Size(117, 21)
        Me.dtpAdjustmentDate.TabIndex = 4
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateFrom.Location = New System.Drawing.Point(9, 86)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(92, 13)
        Me.lblDateFrom.TabIndex = 63
        Me.lblDateFrom.Text = "Adjustment Date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "Customer:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 187)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(459, 61)
        Me.Panel2.TabIndex = 78
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(362, 21)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 122
        Me.btnClose.Text = " Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(11, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(443, 1)
        Me.GroupBox2.TabIndex = 121
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(266, 21)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblKitFundAfterAdjustmentVat
        '
        Me.lblKitFundAfterAdjustmentVat.AutoSize = True
        Me.lblKitFundAfterAdjustmentVat.Location = New System.Drawing.Point(277, 163)
        Me.lblKitFundAfterAdjustmentVat.Name = "lblKitFundAfterAdjustmentVat"
        Me.lblKitFundAfterAdjustmentVat.Size = New System.Drawing.Size(61, 13)
        Me.lblKitFundAfterAdjustmentVat.TabIndex = 136
        Me.lblKitFundAfterAdjustmentVat.Text = "(with VAT):"
        '
        'txtCardName
        '
        Me.txtCardName.Location = New System.Drawing.Point(179, 299)
        Me.txtCardName.MaxLength = 30
        Me.txtCardName.Name = "txtCardName"
        Me.txtCardName.Size = New System.Drawing.Size(248, 21)
        Me.txtCardName.TabIndex = 2
        Me.txtCardName.Visible = False
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(426, 302)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(10, 10)
        Me.Label14.TabIndex = 76
        Me.Label14.Text = "*"
        Me.Label14.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 302)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "Name of Card:"
        Me.Label1.Visible = False
        '
        'frmCustomerKitFundAdjustment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(479, 268)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtCardName)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomerKitFundAdjustment"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "add kit fund"
        CType(Me.DsCommon1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtCardName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpAdjustmentDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtKitFundAfterAdjustment As callarel.CurrencyTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtKitFundAdjustment As callarel.CurrencyTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCurrentKitFund As callarel.CurrencyTextBox
    Protected Friend WithEvents lnkCustomer As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents btnCustomerSearch As System.Windows.Forms.Button
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents DsCommon1 As Calritro.View.StaffCommission.dsCommon
    Friend WithEvents txtKitFundAfterAdjustmentVat As callarel.CurrencyTextBox
    Friend WithEvents txtCurrentKitFundVat As callarel.CurrencyTextBox
    Friend WithEvents lblCurrentKitFundVat As System.Windows.Forms.Label
    Friend WithEvents lblKitFundAfterAdjustmentVat As System.Windows.Forms.Label
End Class
