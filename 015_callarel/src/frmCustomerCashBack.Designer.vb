<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerCashBack
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerCashBack))
        Me.grpbDetails = New System.Windows.Forms.GroupBox()
        Me.tcDetail = New System.Windows.Forms.TabControl()
        Me.tpVouchers = New System.Windows.Forms.TabPage()
        Me.dgvVouchers = New System.Windows.Forms.DataGridView()
        Me.tpKitFund = New System.Windows.Forms.TabPage()
        Me.dgvKitFund = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.grpbHeader = New System.Windows.Forms.GroupBox()
        Me.lblKitFundBalance = New System.Windows.Forms.Label()
        Me.txtKitFundBalance = New callarel.CurrencyTextBox()
        Me.lblVoucherBalance = New System.Windows.Forms.Label()
        Me.txtVoucherBalance = New callarel.CurrencyTextBox()
        Me.grpbSearch = New System.Windows.Forms.GroupBox()
        Me.btnSelectionSearch = New System.Windows.Forms.Button()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.grpbCustomer = New System.Windows.Forms.GroupBox()
        Me.grpbCustometNameLink = New System.Windows.Forms.GroupBox()
        Me.lnkCustomer = New System.Windows.Forms.LinkLabel()
        Me.btnSearchCustomer = New System.Windows.Forms.Button()
        Me.lblName = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tsStatement = New System.Windows.Forms.ToolStrip()
        Me.tssbStatement = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiSumStatement = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiKitFundStatement = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpbDetails.SuspendLayout()
        Me.tcDetail.SuspendLayout()
        Me.tpVouchers.SuspendLayout()
        CType(Me.dgvVouchers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpKitFund.SuspendLayout()
        CType(Me.dgvKitFund, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.grpbHeader.SuspendLayout()
        Me.grpbSearch.SuspendLayout()
        Me.grpbCustomer.SuspendLayout()
        Me.grpbCustometNameLink.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tsStatement.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpbDetails
        '
        Me.grpbDetails.BackColor = System.Drawing.Color.Transparent
        Me.grpbDetails.Controls.Add(Me.tcDetail)
        Me.grpbDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpbDetails.Location = New System.Drawing.Point(10, 167)
        Me.grpbDetails.Margin = New System.Windows.Forms.Padding(10)
        Me.grpbDetails.Name = "grpbDetails"
        Me.grpbDetails.Padding = New System.Windows.Forms.Padding(10)
        Me.grpbDetails.Size = New System.Drawing.Size(825, 349)
        Me.grpbDetails.TabIndex = 319
        Me.grpbDetails.TabStop = False
        Me.grpbDetails.Text = "Details"
        '
        'tcDetail
        '
        Me.tcDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcDetail.Controls.Add(Me.tpVouchers)
        Me.tcDetail.Controls.Add(Me.tpKitFund)
        Me.tcDetail.Location = New System.Drawing.Point(0, 16)
        Me.tcDetail.Name = "tcDetail"
        Me.tcDetail.SelectedIndex = 0
        Me.tcDetail.Size = New System.Drawing.Size(825, 320)
        Me.tcDetail.TabIndex = 0
        '
        'tpVouchers
        '
        Me.tpVouchers.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpVouchers.Controls.Add(Me.dgvVouchers)
        Me.tpVouchers.Location = New System.Drawing.Point(4, 22)
        Me.tpVouchers.Name = "tpVouchers"
        Me.tpVouchers.Padding = New System.Windows.Forms.Padding(3)
        Me.tpVouchers.Size = New System.Drawing.Size(817, 294)
        Me.tpVouchers.TabIndex = 0
        Me.tpVouchers.Text = "Vouchers"
        Me.tpVouchers.UseVisualStyleBackColor = True
        '
        'dgvVouchers
        '
        Me.dgvVouchers.AllowUserToAddRows = False
        Me.dgvVouchers.AllowUserToDeleteRows = False
        Me.dgvVouchers.ColumnHeadersHeight = 30
        Me.dgvVouchers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvVouchers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvVouchers.Location = New System.Drawing.Point(3, 3)
        Me.dgvVouchers.Name = "dgvVouchers"
        Me.dgvVouchers.ReadOnly = True
        Me.dgvVouchers.RowHeadersWidth = 22
        Me.dgvVouchers.Size = New System.Drawing.Size(811, 288)
        Me.dgvVouchers.TabIndex = 30
        '
        'tpKitFund
        '
        Me.tpKitFund.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.tpKitFund.Controls.Add(Me.dgvKitFund)
        Me.tpKitFund.Location = New System.Drawing.Point(4, 22)
        Me.tpKitFund.Name = "tpKitFund"
        Me.tpKitFund.Padding = New System.Windows.Forms.Padding(3)
        Me.tpKitFund.Size = New System.Drawing.Size(817, 294)
        Me.tpKitFund.TabIndex = 1
        Me.tpKitFund.Text = "Kit Fund"
        Me.tpKitFund.UseVisualStyleBackColor = True
        '
        'dgvKitFund
        '
        Me.dgvKitFund.AllowUserToAddRows = False
        Me.dgvKitFund.AllowUserToDeleteRows = False
        Me.dgvKitFund.ColumnHeadersHeight = 30
        Me.dgvKitFund.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvKitFund.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvKitFund.Location = New System.Drawing.Point(3, 3)
        Me.dgvKitFund.Name = "dgvKitFund"
        Me.dgvKitFund.ReadOnly = True
        Me.dgvKitFund.RowHeadersWidth = 22
        Me.dgvKitFund.Size = New System.Drawing.Size(811, 288)
        Me.dgvKitFund.TabIndex = 31
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.GroupBox7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(10, 160)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(825, 7)
        Me.Panel6.TabIndex = 318
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.BackColor = System.Drawing.Color.Black
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox7.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(825, 1)
        Me.GroupBox7.TabIndex = 233
        Me.GroupBox7.TabStop = False
        '
        'grpbHeader
        '
        Me.grpbHeader.BackColor = System.Drawing.Color.Transparent
        Me.grpbHeader.Controls.Add(Me.lblKitFundBalance)
        Me.grpbHeader.Controls.Add(Me.txtKitFundBalance)
        Me.grpbHeader.Controls.Add(Me.lblVoucherBalance)
        Me.grpbHeader.Controls.Add(Me.txtVoucherBalance)
        Me.grpbHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpbHeader.Location = New System.Drawing.Point(10, 115)
        Me.grpbHeader.Name = "grpbHeader"
        Me.grpbHeader.Size = New System.Drawing.Size(825, 45)
        Me.grpbHeader.TabIndex = 317
        Me.grpbHeader.TabStop = False
        Me.grpbHeader.Text = "Summary"
        '
        'lblKitFundBalance
        '
        Me.lblKitFundBalance.AutoSize = True
        Me.lblKitFundBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblKitFundBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKitFundBalance.Location = New System.Drawing.Point(222, 19)
        Me.lblKitFundBalance.Name = "lblKitFundBalance"
        Me.lblKitFundBalance.Size = New System.Drawing.Size(91, 13)
        Me.lblKitFundBalance.TabIndex = 10
        Me.lblKitFundBalance.Text = "Kit Fund Balance:"
        '
        'txtKitFundBalance
        '
        Me.txtKitFundBalance.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtKitFundBalance.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtKitFundBalance.Location = New System.Drawing.Point(331, 16)
        Me.txtKitFundBalance.Name = "txtKitFundBalance"
        Me.txtKitFundBalance.ReadOnly = True
        Me.txtKitFundBalance.Size = New System.Drawing.Size(100, 21)
        Me.txtKitFundBalance.TabIndex = 11
        Me.txtKitFundBalance.Text = "0.0"
        Me.txtKitFundBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVoucherBalance
        '
        Me.lblVoucherBalance.AutoSize = True
        Me.lblVoucherBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblVoucherBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoucherBalance.Location = New System.Drawing.Point(9, 19)
        Me.lblVoucherBalance.Name = "lblVoucherBalance"
        Me.lblVoucherBalance.Size = New System.Drawing.Size(92, 13)
        Me.lblVoucherBalance.TabIndex = 8
        Me.lblVoucherBalance.Text = "Voucher Balance:"
        '
        'txtVoucherBalance
        '
        Me.txtVoucherBalance.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtVoucherBalance.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtVoucherBalance.Location = New System.Drawing.Point(111, 16)
        Me.txtVoucherBalance.Name = "txtVoucherBalance"
        Me.txtVoucherBalance.ReadOnly = True
        Me.txtVoucherBalance.Size = New System.Drawing.Size(100, 21)
        Me.txtVoucherBalance.TabIndex = 9
        Me.txtVoucherBalance.Text = "0.0"
        Me.txtVoucherBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpbSearch
        '
        Me.grpbSearch.BackColor = System.Drawing.Color.Transparent
        Me.grpbSearch.Controls.Add(Me.btnSelectionSearch)
        Me.grpbSearch.Controls.Add(Me.lblFromDate)
        Me.grpbSearch.Controls.Add(Me.lblToDate)
        Me.grpbSearch.Controls.Add(Me.dtpTo)
        Me.grpbSearch.Controls.Add(Me.dtpFrom)
        Me.grpbSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpbSearch.Location = New System.Drawing.Point(10, 62)
        Me.grpbSearch.Name = "grpbSearch"
        Me.grpbSearch.Size = New System.Drawing.Size(825, 53)
        Me.grpbSearch.TabIndex = 316
        Me.grpbSearch.TabStop = False
        Me.grpbSearch.Text = "Search"
        '
        'btnSelectionSearch
        '
        Me.btnSelectionSearch.BackgroundImage = CType(resources.GetObject("btnSelectionSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectionSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectionSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectionSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSelectionSearch.Location = New System.Drawing.Point(397, 11)
        Me.btnSelectionSearch.Name = "btnSelectionSearch"
        Me.btnSelectionSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSelectionSearch.TabIndex = 52
        Me.btnSelectionSearch.Text = "Search"
        Me.btnSelectionSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelectionSearch.UseVisualStyleBackColor = True
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Location = New System.Drawing.Point(9, 22)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(61, 13)
        Me.lblFromDate.TabIndex = 50
        Me.lblFromDate.Text = "From Date:"
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Location = New System.Drawing.Point(210, 22)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(49, 13)
        Me.lblToDate.TabIndex = 51
        Me.lblToDate.Text = "To Date:"
        '
        'dtpTo
        '
        Me.dtpTo.Checked = False
        Me.dtpTo.CustomFormat = "dd MMM yyyy"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(279, 18)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowCheckBox = True
        Me.dtpTo.Size = New System.Drawing.Size(101, 21)
        Me.dtpTo.TabIndex = 54
        '
        'dtpFrom
        '
        Me.dtpFrom.Checked = False
        Me.dtpFrom.CustomFormat = "dd MMM yyyy"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(82, 18)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.ShowCheckBox = True
        Me.dtpFrom.Size = New System.Drawing.Size(101, 21)
        Me.dtpFrom.TabIndex = 53
        '
        'grpbCustomer
        '
        Me.grpbCustomer.BackColor = System.Drawing.Color.Transparent
        Me.grpbCustomer.Controls.Add(Me.grpbCustometNameLink)
        Me.grpbCustomer.Controls.Add(Me.btnSearchCustomer)
        Me.grpbCustomer.Controls.Add(Me.lblName)
        Me.grpbCustomer.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpbCustomer.Location = New System.Drawing.Point(10, 10)
        Me.grpbCustomer.Name = "grpbCustomer"
        Me.grpbCustomer.Size = New System.Drawing.Size(825, 52)
        Me.grpbCustomer.TabIndex = 315
        Me.grpbCustomer.TabStop = False
        Me.grpbCustomer.Text = "Customer"
        '
        'grpbCustometNameLink
        '
        Me.grpbCustometNameLink.Controls.Add(Me.lnkCustomer)
        Me.grpbCustometNameLink.Location = New System.Drawing.Point(53, 14)
        Me.grpbCustometNameLink.Name = "grpbCustometNameLink"
        Me.grpbCustometNameLink.Size = New System.Drawing.Size(327, 28)
        Me.grpbCustometNameLink.TabIndex = 308
        Me.grpbCustometNameLink.TabStop = False
        '
        'lnkCustomer
        '
        Me.lnkCustomer.AutoSize = True
        Me.lnkCustomer.Location = New System.Drawing.Point(8, 11)
        Me.lnkCustomer.Name = "lnkCustomer"
        Me.lnkCustomer.Size = New System.Drawing.Size(0, 13)
        Me.lnkCustomer.TabIndex = 305
        '
        'btnSearchCustomer
        '
        Me.btnSearchCustomer.BackgroundImage = CType(resources.GetObject("btnSearchCustomer.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchCustomer.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchCustomer.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchCustomer.Image = WinResourceFile.ss_sub_customer_search
        Me.btnSearchCustomer.Location = New System.Drawing.Point(397, 10)
        Me.btnSearchCustomer.Name = "btnSearchCustomer"
        Me.btnSearchCustomer.Size = New System.Drawing.Size(90, 38)
        Me.btnSearchCustomer.TabIndex = 307
        Me.btnSearchCustomer.Text = "Select Customer"
        Me.btnSearchCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Location = New System.Drawing.Point(9, 24)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 306
        Me.lblName.Text = "Name:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.tsStatement)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 516)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(825, 52)
        Me.Panel1.TabIndex = 314
        '
        'tsStatement
        '
        Me.tsStatement.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tsStatement.Dock = System.Windows.Forms.DockStyle.None
        Me.tsStatement.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsStatement.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbStatement})
        Me.tsStatement.Location = New System.Drawing.Point(4, 11)
        Me.tsStatement.Name = "tsStatement"
        Me.tsStatement.Size = New System.Drawing.Size(154, 38)
        Me.tsStatement.TabIndex = 2
        Me.tsStatement.Text = "ToolStrip2"
        '
        'tssbStatement
        '
        Me.tssbStatement.AutoSize = False
        Me.tssbStatement.AutoToolTip = False
        Me.tssbStatement.BackgroundImage = CType(resources.GetObject("tssbStatement.BackgroundImage"), System.Drawing.Image)
        Me.tssbStatement.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tssbStatement.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSumStatement, Me.tsmiKitFundStatement})
        Me.tssbStatement.Image = WinResourceFile.ss_sub_new
        Me.tssbStatement.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tssbStatement.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tssbStatement.Name = "tssbStatement"
        Me.tssbStatement.Size = New System.Drawing.Size(120, 35)
        Me.tssbStatement.Text = "Statement"
        '
        'tsmiSumStatement
        '
        Me.tsmiSumStatement.Image = WinResourceFile.ss_sub_new
        Me.tsmiSumStatement.Name = "tsmiSumStatement"
        Me.tsmiSumStatement.Size = New System.Drawing.Size(197, 22)
        Me.tsmiSumStatement.Text = "Summarized Statement"
        '
        'tsmiKitFundStatement
        '
        Me.tsmiKitFundStatement.Image = WinResourceFile.ss_sub_new
        Me.tsmiKitFundStatement.Name = "tsmiKitFundStatement"
        Me.tsmiKitFundStatement.Size = New System.Drawing.Size(197, 22)
        Me.tsmiKitFundStatement.Text = "Kit Fund Statement"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(825, 1)
        Me.GroupBox1.TabIndex = 235
        Me.GroupBox1.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancel.Location = New System.Drawing.Point(732, 11)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmCustomerCashBack
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(845, 578)
        Me.Controls.Add(Me.grpbDetails)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.grpbHeader)
        Me.Controls.Add(Me.grpbSearch)
        Me.Controls.Add(Me.grpbCustomer)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmCustomerCashBack"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "customer cash back & kit fund"
        Me.grpbDetails.ResumeLayout(False)
        Me.tcDetail.ResumeLayout(False)
        Me.tpVouchers.ResumeLayout(False)
        CType(Me.dgvVouchers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpKitFund.ResumeLayout(False)
        CType(Me.dgvKitFund, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.grpbHeader.ResumeLayout(False)
        Me.grpbHeader.PerformLayout()
        Me.grpbSearch.ResumeLayout(False)
        Me.grpbSearch.PerformLayout()
        Me.grpbCustomer.ResumeLayout(False)
        Me.grpbCustomer.PerformLayout()
        Me.grpbCustometNameLink.ResumeLayout(False)
        Me.grpbCustometNameLink.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tsStatement.ResumeLayout(False)
        Me.tsStatement.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents grpbHeader As System.Windows.Forms.GroupBox
    Friend WithEvents lblKitFundBalance As System.Windows.Forms.Label
    Friend WithEvents txtKitFundBalance As callarel.CurrencyTextBox
    Friend WithEvents lblVoucherBalance As System.Windows.Forms.Label
    Friend WithEvents txtVoucherBalance As callarel.CurrencyTextBox
    Friend WithEvents grpbSearch As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelectionSearch As System.Windows.Forms.Button
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpbCustomer As System.Windows.Forms.GroupBox
    Friend WithEvents grpbCustometNameLink As System.Windows.Forms.GroupBox
    Friend WithEvents lnkCustomer As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSearchCustomer As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents grpbDetails As System.Windows.Forms.GroupBox
    Friend WithEvents tcDetail As System.Windows.Forms.TabControl
    Friend WithEvents tpVouchers As System.Windows.Forms.TabPage
    Friend WithEvents dgvVouchers As System.Windows.Forms.DataGridView
    Friend WithEvents tpKitFund As System.Windows.Forms.TabPage
    Friend WithEvents dgvKitFund As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tsStatement As System.Windows.Forms.ToolStrip
    Friend WithEvents tssbStatement As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiSumStatement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiKitFundStatement As System.Windows.Forms.ToolStripMenuItem
End Class
