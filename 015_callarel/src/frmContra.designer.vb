<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContra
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContra))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grCurrency = New System.Windows.Forms.GroupBox
        Me.rdoCurrecyCustomer = New System.Windows.Forms.RadioButton
        Me.rdoCurrecyBase = New System.Windows.Forms.RadioButton
        Me.grpWithinResult = New System.Windows.Forms.GroupBox
        Me.btnClearFilter = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnSearchReference = New System.Windows.Forms.Button
        Me.txtTransReference = New System.Windows.Forms.TextBox
        Me.btnSearchCustomer = New System.Windows.Forms.Button
        Me.lnkAccount = New System.Windows.Forms.LinkLabel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSelectionSearch = New System.Windows.Forms.Button
        Me.dtpCutOffDate = New System.Windows.Forms.DateTimePicker
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lnkCustomer = New System.Windows.Forms.LinkLabel
        Me.btnDealer = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnDisCard = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnFineshSend = New System.Windows.Forms.Button
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dgvPL = New System.Windows.Forms.DataGridView
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.btnMatchPurchLedger = New System.Windows.Forms.Button
        Me.chkPlselectAll = New System.Windows.Forms.CheckBox
        Me.txtPLCRValue = New callarel.CurrencyTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPLDRValue = New callarel.CurrencyTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.dgvSL = New System.Windows.Forms.DataGridView
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.btnMatchSalesLedger = New System.Windows.Forms.Button
        Me.chkSLselectAll = New System.Windows.Forms.CheckBox
        Me.txtSLCRValue = New callarel.CurrencyTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSLDRValue = New callarel.CurrencyTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtContravalue = New callarel.CurrencyTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpContraDate = New System.Windows.Forms.DateTimePicker
        Me.Panel1.SuspendLayout()
        Me.grCurrency.SuspendLayout()
        Me.grpWithinResult.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvPL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgvSL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.grCurrency)
        Me.Panel1.Controls.Add(Me.grpWithinResult)
        Me.Panel1.Controls.Add(Me.btnSearchCustomer)
        Me.Panel1.Controls.Add(Me.lnkAccount)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.btnSelectionSearch)
        Me.Panel1.Controls.Add(Me.dtpCutOffDate)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.btnDealer)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 143)
        Me.Panel1.TabIndex = 0
        '
        'grCurrency
        '
        Me.grCurrency.Controls.Add(Me.rdoCurrecyCustomer)
        Me.grCurrency.Controls.Add(Me.rdoCurrecyBase)
        Me.grCurrency.Location = New System.Drawing.Point(860, 3)
        Me.grCurrency.Name = "grCurrency"
        Me.grCurrency.Size = New System.Drawing.Size(132, 57)
        Me.grCurrency.TabIndex = 319
        Me.grCurrency.TabStop = False
        Me.grCurrency.Text = "Currency"
        Me.grCurrency.Visible = False
        '
        'rdoCurrecyCustomer
        '
        Me.rdoCurrecyCustomer.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
        Me.rdoCurrecyCustomer.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyCustomer.Location = New System.Drawing.Point(69, 16)
        Me.rdoCurrecyCustomer.Name = "rdoCurrecyCustomer"
        Me.rdoCurrecyCustomer.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyCustomer.TabIndex = 9
        Me.rdoCurrecyCustomer.Text = "(£) GBP"
        Me.rdoCurrecyCustomer.UseVisualStyleBackColor = True
        '
        'rdoCurrecyBase
        '
        Me.rdoCurrecyBase.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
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
        'grpWithinResult
        '
        Me.grpWithinResult.Controls.Add(Me.btnClearFilter)
        Me.grpWithinResult.Controls.Add(Me.Label8)
        Me.grpWithinResult.Controls.Add(Me.btnSearchReference)
        Me.grpWithinResult.Controls.Add(Me.txtTransReference)
        Me.grpWithinResult.Location = New System.Drawing.Point(0, 74)
        Me.grpWithinResult.Name = "grpWithinResult"
        Me.grpWithinResult.Size = New System.Drawing.Size(424, 53)
        Me.grpWithinResult.TabIndex = 318
        Me.grpWithinResult.TabStop = False
        Me.grpWithinResult.Text = "Within Result"
        '
        'btnClearFilter
        '
        Me.btnClearFilter.BackgroundImage = CType(resources.GetObject("btnClearFilter.BackgroundImage"), System.Drawing.Image)
        Me.btnClearFilter.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClearFilter.Enabled = False
        Me.btnClearFilter.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClearFilter.Image = WinResourceFile.undo_24x24
        Me.btnClearFilter.Location = New System.Drawing.Point(381, 15)
        Me.btnClearFilter.Name = "btnClearFilter"
        Me.btnClearFilter.Size = New System.Drawing.Size(32, 28)
        Me.btnClearFilter.TabIndex = 320
        Me.btnClearFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClearFilter.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(119, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Transaction Reference "
        '
        'btnSearchReference
        '
        Me.btnSearchReference.BackgroundImage = CType(resources.GetObject("btnSearchReference.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchReference.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchReference.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchReference.Image = WinResourceFile.ss_sub_browse_16
        Me.btnSearchReference.Location = New System.Drawing.Point(339, 15)
        Me.btnSearchReference.Name = "btnSearchReference"
        Me.btnSearchReference.Size = New System.Drawing.Size(30, 28)
        Me.btnSearchReference.TabIndex = 5
        Me.btnSearchReference.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearchReference.UseVisualStyleBackColor = True
        '
        'txtTransReference
        '
        Me.txtTransReference.Location = New System.Drawing.Point(127, 20)
        Me.txtTransReference.Name = "txtTransReference"
        Me.txtTransReference.Size = New System.Drawing.Size(196, 21)
        Me.txtTransReference.TabIndex = 0
        '
        'btnSearchCustomer
        '
        Me.btnSearchCustomer.BackgroundImage = CType(resources.GetObject("btnSearchCustomer.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchCustomer.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchCustomer.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchCustomer.Image = WinResourceFile.ss_sub_customer_search
        Me.btnSearchCustomer.Location = New System.Drawing.Point(448, 3)
        Me.btnSearchCustomer.Name = "btnSearchCustomer"
        Me.btnSearchCustomer.Size = New System.Drawing.Size(90, 38)
        Me.btnSearchCustomer.TabIndex = 317
        Me.btnSearchCustomer.Text = "Select Customer"
        Me.btnSearchCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lnkAccount
        '
        Me.lnkAccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkAccount.AutoSize = True
        Me.lnkAccount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkAccount.Location = New System.Drawing.Point(872, 110)
        Me.lnkAccount.Name = "lnkAccount"
        Me.lnkAccount.Size = New System.Drawing.Size(120, 13)
        Me.lnkAccount.TabIndex = 1
        Me.lnkAccount.TabStop = True
        Me.lnkAccount.Text = "Account Settlement"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.GroupBox2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 133)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1000, 10)
        Me.Panel4.TabIndex = 316
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1000, 1)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'btnSelectionSearch
        '
        Me.btnSelectionSearch.BackgroundImage = CType(resources.GetObject("btnSelectionSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectionSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectionSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectionSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSelectionSearch.Location = New System.Drawing.Point(448, 47)
        Me.btnSelectionSearch.Name = "btnSelectionSearch"
        Me.btnSelectionSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSelectionSearch.TabIndex = 4
        Me.btnSelectionSearch.Text = "Search"
        Me.btnSelectionSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelectionSearch.UseVisualStyleBackColor = True
        '
        'dtpCutOffDate
        '
        Me.dtpCutOffDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpCutOffDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCutOffDate.Location = New System.Drawing.Point(127, 47)
        Me.dtpCutOffDate.Name = "dtpCutOffDate"
        Me.dtpCutOffDate.Size = New System.Drawing.Size(143, 21)
        Me.dtpCutOffDate.TabIndex = 3
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lnkCustomer)
        Me.GroupBox6.Location = New System.Drawing.Point(127, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(256, 28)
        Me.GroupBox6.TabIndex = 7
        Me.GroupBox6.TabStop = False
        '
        'lnkCustomer
        '
        Me.lnkCustomer.AutoSize = True
        Me.lnkCustomer.Location = New System.Drawing.Point(8, 11)
        Me.lnkCustomer.Name = "lnkCustomer"
        Me.lnkCustomer.Size = New System.Drawing.Size(0, 13)
        Me.lnkCustomer.TabIndex = 0
        '
        'btnDealer
        '
        Me.btnDealer.BackgroundImage = CType(resources.GetObject("btnDealer.BackgroundImage"), System.Drawing.Image)
        Me.btnDealer.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDealer.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDealer.Image = WinResourceFile.businessman_find24x24
        Me.btnDealer.Location = New System.Drawing.Point(545, 3)
        Me.btnDealer.Name = "btnDealer"
        Me.btnDealer.Size = New System.Drawing.Size(90, 38)
        Me.btnDealer.TabIndex = 0
        Me.btnDealer.Text = "Search Dealer"
        Me.btnDealer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-1, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Cut-off Date :"
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblName.Location = New System.Drawing.Point(-1, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(100, 18)
        Me.lblName.TabIndex = 6
        Me.lblName.Text = "Customer / Dealer:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnDisCard)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnFineshSend)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 602)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1000, 55)
        Me.Panel2.TabIndex = 1
        '
        'btnDisCard
        '
        Me.btnDisCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisCard.BackgroundImage = CType(resources.GetObject("btnDisCard.BackgroundImage"), System.Drawing.Image)
        Me.btnDisCard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisCard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisCard.Image = WinResourceFile.undo_24x24
        Me.btnDisCard.Location = New System.Drawing.Point(814, 16)
        Me.btnDisCard.Name = "btnDisCard"
        Me.btnDisCard.Size = New System.Drawing.Size(90, 38)
        Me.btnDisCard.TabIndex = 3
        Me.btnDisCard.Text = "Cancel"
        Me.btnDisCard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(910, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnFineshSend
        '
        Me.btnFineshSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFineshSend.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnFineshSend.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFineshSend.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFineshSend.Image = WinResourceFile.ss_sub_run_contra_batch
        Me.btnFineshSend.Location = New System.Drawing.Point(714, 17)
        Me.btnFineshSend.Name = "btnFineshSend"
        Me.btnFineshSend.Size = New System.Drawing.Size(94, 38)
        Me.btnFineshSend.TabIndex = 2
        Me.btnFineshSend.Text = "Run Contra "
        Me.btnFineshSend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFineshSend.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox3)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1000, 10)
        Me.Panel9.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1000, 1)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.SplitContainer1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(10, 153)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1000, 411)
        Me.Panel5.TabIndex = 3
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox4)
        Me.SplitContainer1.Size = New System.Drawing.Size(1000, 411)
        Me.SplitContainer1.SplitterDistance = 497
        Me.SplitContainer1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dgvPL)
        Me.GroupBox1.Controls.Add(Me.Panel7)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(497, 411)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Purchase Ledger"
        '
        'dgvPL
        '
        Me.dgvPL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPL.Location = New System.Drawing.Point(3, 17)
        Me.dgvPL.Name = "dgvPL"
        Me.dgvPL.Size = New System.Drawing.Size(491, 324)
        Me.dgvPL.TabIndex = 1
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.btnMatchPurchLedger)
        Me.Panel7.Controls.Add(Me.chkPlselectAll)
        Me.Panel7.Controls.Add(Me.txtPLCRValue)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Controls.Add(Me.txtPLDRValue)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(3, 341)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(491, 67)
        Me.Panel7.TabIndex = 0
        '
        'btnMatchPurchLedger
        '
        Me.btnMatchPurchLedger.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnMatchPurchLedger.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMatchPurchLedger.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMatchPurchLedger.Image = WinResourceFile.ss_sub_run_contra_batch
        Me.btnMatchPurchLedger.Location = New System.Drawing.Point(3, 26)
        Me.btnMatchPurchLedger.Name = "btnMatchPurchLedger"
        Me.btnMatchPurchLedger.Size = New System.Drawing.Size(94, 38)
        Me.btnMatchPurchLedger.TabIndex = 0
        Me.btnMatchPurchLedger.Text = "Match"
        Me.btnMatchPurchLedger.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMatchPurchLedger.UseVisualStyleBackColor = True
        '
        'chkPlselectAll
        '
        Me.chkPlselectAll.AutoSize = True
        Me.chkPlselectAll.Location = New System.Drawing.Point(3, 6)
        Me.chkPlselectAll.Name = "chkPlselectAll"
        Me.chkPlselectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkPlselectAll.TabIndex = 9
        Me.chkPlselectAll.Text = "Select All"
        Me.chkPlselectAll.UseVisualStyleBackColor = True
        '
        'txtPLCRValue
        '
        Me.txtPLCRValue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtPLCRValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPLCRValue.Location = New System.Drawing.Point(366, 34)
        Me.txtPLCRValue.Name = "txtPLCRValue"
        Me.txtPLCRValue.ReadOnly = True
        Me.txtPLCRValue.Size = New System.Drawing.Size(122, 21)
        Me.txtPLCRValue.TabIndex = 2
        Me.txtPLCRValue.Text = "0.0"
        Me.txtPLCRValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(252, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "PL Selected CR Total"
        '
        'txtPLDRValue
        '
        Me.txtPLDRValue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtPLDRValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPLDRValue.Location = New System.Drawing.Point(366, 7)
        Me.txtPLDRValue.Name = "txtPLDRValue"
        Me.txtPLDRValue.ReadOnly = True
        Me.txtPLDRValue.Size = New System.Drawing.Size(122, 21)
        Me.txtPLDRValue.TabIndex = 4
        Me.txtPLDRValue.Text = "0.0"
        Me.txtPLDRValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(252, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "PL Selected DR Total"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dgvSL)
        Me.GroupBox4.Controls.Add(Me.Panel8)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(499, 411)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Sales Ledger"
        '
        'dgvSL
        '
        Me.dgvSL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSL.Location = New System.Drawing.Point(3, 17)
        Me.dgvSL.Name = "dgvSL"
        Me.dgvSL.Size = New System.Drawing.Size(493, 324)
        Me.dgvSL.TabIndex = 1
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.btnMatchSalesLedger)
        Me.Panel8.Controls.Add(Me.chkSLselectAll)
        Me.Panel8.Controls.Add(Me.txtSLCRValue)
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Controls.Add(Me.txtSLDRValue)
        Me.Panel8.Controls.Add(Me.Label4)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel8.Location = New System.Drawing.Point(3, 341)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(493, 67)
        Me.Panel8.TabIndex = 0
        '
        'btnMatchSalesLedger
        '
        Me.btnMatchSalesLedger.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnMatchSalesLedger.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnMatchSalesLedger.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnMatchSalesLedger.Image = WinResourceFile.ss_sub_run_contra_batch
        Me.btnMatchSalesLedger.Location = New System.Drawing.Point(3, 26)
        Me.btnMatchSalesLedger.Name = "btnMatchSalesLedger"
        Me.btnMatchSalesLedger.Size = New System.Drawing.Size(94, 38)
        Me.btnMatchSalesLedger.TabIndex = 0
        Me.btnMatchSalesLedger.Text = "Match"
        Me.btnMatchSalesLedger.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMatchSalesLedger.UseVisualStyleBackColor = True
        '
        'chkSLselectAll
        '
        Me.chkSLselectAll.AutoSize = True
        Me.chkSLselectAll.Location = New System.Drawing.Point(3, 6)
        Me.chkSLselectAll.Name = "chkSLselectAll"
        Me.chkSLselectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSLselectAll.TabIndex = 8
        Me.chkSLselectAll.Text = "Select All"
        Me.chkSLselectAll.UseVisualStyleBackColor = True
        '
        'txtSLCRValue
        '
        Me.txtSLCRValue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtSLCRValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSLCRValue.Location = New System.Drawing.Point(368, 7)
        Me.txtSLCRValue.Name = "txtSLCRValue"
        Me.txtSLCRValue.ReadOnly = True
        Me.txtSLCRValue.Size = New System.Drawing.Size(122, 21)
        Me.txtSLCRValue.TabIndex = 7
        Me.txtSLCRValue.Text = "0.0"
        Me.txtSLCRValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(256, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "SL Selected CR Total"
        '
        'txtSLDRValue
        '
        Me.txtSLDRValue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtSLDRValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSLDRValue.Location = New System.Drawing.Point(368, 34)
        Me.txtSLDRValue.Name = "txtSLDRValue"
        Me.txtSLDRValue.ReadOnly = True
        Me.txtSLDRValue.Size = New System.Drawing.Size(122, 21)
        Me.txtSLDRValue.TabIndex = 2
        Me.txtSLDRValue.Text = "0.0"
        Me.txtSLDRValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(256, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "SL Selected DR Total"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.txtContravalue)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.dtpContraDate)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(10, 564)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1000, 38)
        Me.Panel3.TabIndex = 1
        '
        'txtContravalue
        '
        Me.txtContravalue.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtContravalue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtContravalue.Location = New System.Drawing.Point(872, 10)
        Me.txtContravalue.Name = "txtContravalue"
        Me.txtContravalue.ReadOnly = True
        Me.txtContravalue.Size = New System.Drawing.Size(122, 21)
        Me.txtContravalue.TabIndex = 5
        Me.txtContravalue.Text = "0.0"
        Me.txtContravalue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Contra Date :"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(797, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Contra Value"
        '
        'dtpContraDate
        '
        Me.dtpContraDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpContraDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpContraDate.Location = New System.Drawing.Point(85, 7)
        Me.dtpContraDate.Name = "dtpContraDate"
        Me.dtpContraDate.Size = New System.Drawing.Size(120, 21)
        Me.dtpContraDate.TabIndex = 1
        '
        'frmContra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 667)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(1022, 622)
        Me.Name = "frmContra"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "contra"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grCurrency.ResumeLayout(False)
        Me.grpWithinResult.ResumeLayout(False)
        Me.grpWithinResult.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvPL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgvSL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dtpCutOffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents btnDealer As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lnkCustomer As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSelectionSearch As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFineshSend As System.Windows.Forms.Button
    Friend WithEvents btnDisCard As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgvPL As System.Windows.Forms.DataGridView
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents dgvSL As System.Windows.Forms.DataGridView
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpContraDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lnkAccount As System.Windows.Forms.LinkLabel
    Friend WithEvents txtPLDRValue As callarel.CurrencyTextBox
    Friend WithEvents txtSLDRValue As callarel.CurrencyTextBox
    Friend WithEvents txtContravalue As callarel.CurrencyTextBox
    Friend WithEvents txtPLCRValue As callarel.CurrencyTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSLCRValue As callarel.CurrencyTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkPlselectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkSLselectAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearchCustomer As System.Windows.Forms.Button
    Friend WithEvents btnMatchSalesLedger As System.Windows.Forms.Button
    Friend WithEvents btnMatchPurchLedger As System.Windows.Forms.Button
    Friend WithEvents grpWithinResult As System.Windows.Forms.GroupBox
    Friend WithEvents btnSearchReference As System.Windows.Forms.Button
    Friend WithEvents txtTransReference As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnClearFilter As System.Windows.Forms.Button
    Friend WithEvents grCurrency As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCurrecyCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCurrecyBase As System.Windows.Forms.RadioButton
End Class
