<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDespatchNAdvance
    Inherits callarel.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatchNAdvance))
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlNonTrackable = New System.Windows.Forms.Panel()
        Me.lblDespatched = New System.Windows.Forms.Label()
        Me.lblPicked = New System.Windows.Forms.Label()
        Me.btnUndoDespatchNonTrackable = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNTUndoDespatch = New System.Windows.Forms.TextBox()
        Me.pnlTrackable = New System.Windows.Forms.Panel()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.pnlBinbulk = New System.Windows.Forms.Panel()
        Me.txtBatchSearch = New System.Windows.Forms.TextBox()
        Me.rdoBatch = New System.Windows.Forms.RadioButton()
        Me.rdoAll = New System.Windows.Forms.RadioButton()
        Me.rdoScan = New System.Windows.Forms.RadioButton()
        Me.txtScan = New System.Windows.Forms.TextBox()
        Me.dgvDespatchedItemsBatch = New System.Windows.Forms.DataGridView()
        Me.btnUndoDespatchTrackable = New System.Windows.Forms.Button()
        Me.dgvDespatchedItems = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDespatch = New System.Windows.Forms.Button()
        Me.btnDespatchSelect = New System.Windows.Forms.Button()
        Me.chkShowDespatchedOnly = New System.Windows.Forms.CheckBox()
        Me.btnUndoDisregard = New System.Windows.Forms.Button()
        Me.btnDisregard = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.pnlNonTrackable.SuspendLayout()
        Me.pnlTrackable.SuspendLayout()
        Me.pnlBinbulk.SuspendLayout()
        CType(Me.dgvDespatchedItemsBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDespatchedItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.chkSelectAll)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 511)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(842, 62)
        Me.Panel2.TabIndex = 3
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(10, 6)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 205
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(10, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(822, 1)
        Me.GroupBox1.TabIndex = 204
        Me.GroupBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button1.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button1.Location = New System.Drawing.Point(182, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 37)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Requirements"
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = WinResourceFile.ss_sub_close
        Me.btnOK.Location = New System.Drawing.Point(742, 14)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Close"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'pnlNonTrackable
        '
        Me.pnlNonTrackable.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlNonTrackable.Controls.Add(Me.lblDespatched)
        Me.pnlNonTrackable.Controls.Add(Me.lblPicked)
        Me.pnlNonTrackable.Controls.Add(Me.btnUndoDespatchNonTrackable)
        Me.pnlNonTrackable.Controls.Add(Me.Label10)
        Me.pnlNonTrackable.Controls.Add(Me.Label6)
        Me.pnlNonTrackable.Controls.Add(Me.Label7)
        Me.pnlNonTrackable.Controls.Add(Me.txtNTUndoDespatch)
        Me.pnlNonTrackable.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlNonTrackable.Location = New System.Drawing.Point(0, 450)
        Me.pnlNonTrackable.Name = "pnlNonTrackable"
        Me.pnlNonTrackable.Size = New System.Drawing.Size(842, 61)
        Me.pnlNonTrackable.TabIndex = 2
        '
        'lblDespatched
        '
        Me.lblDespatched.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatched.Location = New System.Drawing.Point(133, 35)
        Me.lblDespatched.Name = "lblDespatched"
        Me.lblDespatched.Size = New System.Drawing.Size(63, 21)
        Me.lblDespatched.TabIndex = 205
        '
        'lblPicked
        '
        Me.lblPicked.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicked.Location = New System.Drawing.Point(133, 9)
        Me.lblPicked.Name = "lblPicked"
        Me.lblPicked.Size = New System.Drawing.Size(63, 21)
        Me.lblPicked.TabIndex = 204
        '
        'btnUndoDespatchNonTrackable
        '
        Me.btnUndoDespatchNonTrackable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndoDespatchNonTrackable.BackgroundImage = CType(resources.GetObject("btnUndoDespatchNonTrackable.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoDespatchNonTrackable.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoDespatchNonTrackable.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoDespatchNonTrackable.Image = CType(resources.GetObject("btnUndoDespatchNonTrackable.Image"), System.Drawing.Image)
        Me.btnUndoDespatchNonTrackable.Location = New System.Drawing.Point(742, 3)
        Me.btnUndoDespatchNonTrackable.Name = "btnUndoDespatchNonTrackable"
        Me.btnUndoDespatchNonTrackable.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoDespatchNonTrackable.TabIndex = 1
        Me.btnUndoDespatchNonTrackable.Text = "Undo Despatch"
        Me.btnUndoDespatchNonTrackable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoDespatchNonTrackable.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(285, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(144, 13)
        Me.Label10.TabIndex = 203
        Me.Label10.Text = "Quantity To Undo Despatch:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(10, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 13)
        Me.Label6.TabIndex = 202
        Me.Label6.Text = "Despatched Quantity:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(10, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 13)
        Me.Label7.TabIndex = 201
        Me.Label7.Text = "Allocated Quantity:"
        '
        'txtNTUndoDespatch
        '
        Me.txtNTUndoDespatch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNTUndoDespatch.Location = New System.Drawing.Point(450, 9)
        Me.txtNTUndoDespatch.Name = "txtNTUndoDespatch"
        Me.txtNTUndoDespatch.Size = New System.Drawing.Size(74, 21)
        Me.txtNTUndoDespatch.TabIndex = 0
        Me.txtNTUndoDespatch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlTrackable
        '
        Me.pnlTrackable.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlTrackable.Controls.Add(Me.btnSearch)
        Me.pnlTrackable.Controls.Add(Me.pnlBinbulk)
        Me.pnlTrackable.Controls.Add(Me.dgvDespatchedItemsBatch)
        Me.pnlTrackable.Controls.Add(Me.btnUndoDespatchTrackable)
        Me.pnlTrackable.Controls.Add(Me.dgvDespatchedItems)
        Me.pnlTrackable.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTrackable.Location = New System.Drawing.Point(0, 257)
        Me.pnlTrackable.Name = "pnlTrackable"
        Me.pnlTrackable.Size = New System.Drawing.Size(842, 193)
        Me.pnlTrackable.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.Enabled = False
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(740, 30)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlBinbulk
        '
        Me.pnlBinbulk.BackColor = System.Drawing.Color.Transparent
        Me.pnlBinbulk.Controls.Add(Me.txtBatchSearch)
        Me.pnlBinbulk.Controls.Add(Me.rdoBatch)
        Me.pnlBinbulk.Controls.Add(Me.rdoAll)
        Me.pnlBinbulk.Controls.Add(Me.rdoScan)
        Me.pnlBinbulk.Controls.Add(Me.txtScan)
        Me.pnlBinbulk.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBinbulk.Location = New System.Drawing.Point(0, 0)
        Me.pnlBinbulk.Name = "pnlBinbulk"
        Me.pnlBinbulk.Size = New System.Drawing.Size(842, 27)
        Me.pnlBinbulk.TabIndex = 6
        Me.pnlBinbulk.Visible = False
        '
        'txtBatchSearch
        '
        Me.txtBatchSearch.Enabled = False
        Me.txtBatchSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtBatchSearch.Location = New System.Drawing.Point(520, 3)
        Me.txtBatchSearch.MaxLength = 50
        Me.txtBatchSearch.Name = "txtBatchSearch"
        Me.txtBatchSearch.Size = New System.Drawing.Size(216, 21)
        Me.txtBatchSearch.TabIndex = 6
        '
        'rdoBatch
        '
        Me.rdoBatch.AutoSize = True
        Me.rdoBatch.Location = New System.Drawing.Point(458, 4)
        Me.rdoBatch.Name = "rdoBatch"
        Me.rdoBatch.Size = New System.Drawing.Size(52, 17)
        Me.rdoBatch.TabIndex = 5
        Me.rdoBatch.Text = "Batch"
        Me.rdoBatch.UseVisualStyleBackColor = True
        '
        'rdoAll
        '
        Me.rdoAll.AutoSize = True
        Me.rdoAll.Checked = True
        Me.rdoAll.Location = New System.Drawing.Point(351, 4)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Size = New System.Drawing.Size(69, 17)
        Me.rdoAll.TabIndex = 4
        Me.rdoAll.TabStop = True
        Me.rdoAll.Text = "Item (All)"
        Me.rdoAll.UseVisualStyleBackColor = True
        '
        'rdoScan
        '
        Me.rdoScan.AutoSize = True
        Me.rdoScan.Location = New System.Drawing.Point(13, 4)
        Me.rdoScan.Name = "rdoScan"
        Me.rdoScan.Size = New System.Drawing.Size(141, 17)
        Me.rdoScan.TabIndex = 2
        Me.rdoScan.Text = "Scan(Trackable Details):"
        Me.rdoScan.UseVisualStyleBackColor = True
        '
        'txtScan
        '
        Me.txtScan.Location = New System.Drawing.Point(157, 3)
        Me.txtScan.Name = "txtScan"
        Me.txtScan.Size = New System.Drawing.Size(145, 21)
        Me.txtScan.TabIndex = 3
        '
        'dgvDespatchedItemsBatch
        '
        Me.dgvDespatchedItemsBatch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDespatchedItemsBatch.Location = New System.Drawing.Point(10, 30)
        Me.dgvDespatchedItemsBatch.Name = "dgvDespatchedItemsBatch"
        Me.dgvDespatchedItemsBatch.Size = New System.Drawing.Size(726, 156)
        Me.dgvDespatchedItemsBatch.TabIndex = 2
        '
        'btnUndoDespatchTrackable
        '
        Me.btnUndoDespatchTrackable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndoDespatchTrackable.BackgroundImage = CType(resources.GetObject("btnUndoDespatchTrackable.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoDespatchTrackable.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoDespatchTrackable.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoDespatchTrackable.Image = CType(resources.GetObject("btnUndoDespatchTrackable.Image"), System.Drawing.Image)
        Me.btnUndoDespatchTrackable.Location = New System.Drawing.Point(740, 82)
        Me.btnUndoDespatchTrackable.Name = "btnUndoDespatchTrackable"
        Me.btnUndoDespatchTrackable.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoDespatchTrackable.TabIndex = 2
        Me.btnUndoDespatchTrackable.Text = "Undo Despatch"
        Me.btnUndoDespatchTrackable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoDespatchTrackable.UseVisualStyleBackColor = True
        '
        'dgvDespatchedItems
        '
        Me.dgvDespatchedItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDespatchedItems.Location = New System.Drawing.Point(9, 30)
        Me.dgvDespatchedItems.Name = "dgvDespatchedItems"
        Me.dgvDespatchedItems.Size = New System.Drawing.Size(726, 156)
        Me.dgvDespatchedItems.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.dgvDetails)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnDespatch)
        Me.Panel1.Controls.Add(Me.btnDespatchSelect)
        Me.Panel1.Controls.Add(Me.chkShowDespatchedOnly)
        Me.Panel1.Controls.Add(Me.btnUndoDisregard)
        Me.Panel1.Controls.Add(Me.btnDisregard)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(842, 257)
        Me.Panel1.TabIndex = 6
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDetails.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(10, 28)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(726, 222)
        Me.dgvDetails.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 200
        Me.Label1.Text = "Products:"
        '
        'btnDespatch
        '
        Me.btnDespatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDespatch.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnDespatch.BackgroundImage = CType(resources.GetObject("btnDespatch.BackgroundImage"), System.Drawing.Image)
        Me.btnDespatch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDespatch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDespatch.Image = WinResourceFile.ss_sub_despatch
        Me.btnDespatch.Location = New System.Drawing.Point(742, 28)
        Me.btnDespatch.Name = "btnDespatch"
        Me.btnDespatch.Size = New System.Drawing.Size(90, 38)
        Me.btnDespatch.TabIndex = 2
        Me.btnDespatch.Text = "Despatch"
        Me.btnDespatch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDespatch.UseVisualStyleBackColor = False
        '
        'btnDespatchSelect
        '
        Me.btnDespatchSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDespatchSelect.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnDespatchSelect.BackgroundImage = CType(resources.GetObject("btnDespatchSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnDespatchSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDespatchSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDespatchSelect.Image = WinResourceFile.ss_sub_despatch_select
        Me.btnDespatchSelect.Location = New System.Drawing.Point(742, 70)
        Me.btnDespatchSelect.Name = "btnDespatchSelect"
        Me.btnDespatchSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnDespatchSelect.TabIndex = 3
        Me.btnDespatchSelect.Text = "Despatch (Select)"
        Me.btnDespatchSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDespatchSelect.UseVisualStyleBackColor = False
        '
        'chkShowDespatchedOnly
        '
        Me.chkShowDespatchedOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowDespatchedOnly.AutoSize = True
        Me.chkShowDespatchedOnly.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkShowDespatchedOnly.Location = New System.Drawing.Point(554, 10)
        Me.chkShowDespatchedOnly.Name = "chkShowDespatchedOnly"
        Me.chkShowDespatchedOnly.Size = New System.Drawing.Size(182, 17)
        Me.chkShowDespatchedOnly.TabIndex = 0
        Me.chkShowDespatchedOnly.Text = "Show Despatched Products Only"
        Me.chkShowDespatchedOnly.UseVisualStyleBackColor = False
        '
        'btnUndoDisregard
        '
        Me.btnUndoDisregard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndoDisregard.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnUndoDisregard.BackgroundImage = CType(resources.GetObject("btnUndoDisregard.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoDisregard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoDisregard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoDisregard.Image = WinResourceFile.ss_sub_undo_disregard
        Me.btnUndoDisregard.Location = New System.Drawing.Point(742, 158)
        Me.btnUndoDisregard.Name = "btnUndoDisregard"
        Me.btnUndoDisregard.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoDisregard.TabIndex = 5
        Me.btnUndoDisregard.Text = "Undo Disregard"
        Me.btnUndoDisregard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoDisregard.UseVisualStyleBackColor = False
        '
        'btnDisregard
        '
        Me.btnDisregard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisregard.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnDisregard.BackgroundImage = CType(resources.GetObject("btnDisregard.BackgroundImage"), System.Drawing.Image)
        Me.btnDisregard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisregard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisregard.Image = WinResourceFile.ss_sub_disregard
        Me.btnDisregard.Location = New System.Drawing.Point(742, 114)
        Me.btnDisregard.Name = "btnDisregard"
        Me.btnDisregard.Size = New System.Drawing.Size(90, 38)
        Me.btnDisregard.TabIndex = 4
        Me.btnDisregard.Text = "Disregard"
        Me.btnDisregard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDisregard.UseVisualStyleBackColor = False
        '
        'frmDespatchNAdvance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(842, 573)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlTrackable)
        Me.Controls.Add(Me.pnlNonTrackable)
        Me.Controls.Add(Me.Panel2)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(850, 600)
        Me.Name = "frmDespatchNAdvance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "despatch products"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlNonTrackable.ResumeLayout(False)
        Me.pnlNonTrackable.PerformLayout()
        Me.pnlTrackable.ResumeLayout(False)
        Me.pnlBinbulk.ResumeLayout(False)
        Me.pnlBinbulk.PerformLayout()
        CType(Me.dgvDespatchedItemsBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDespatchedItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlNonTrackable As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNTUndoDespatch As System.Windows.Forms.TextBox
    Friend WithEvents pnlTrackable As System.Windows.Forms.Panel
    Friend WithEvents dgvDespatchedItems As System.Windows.Forms.DataGridView
    Friend WithEvents btnUndoDespatchNonTrackable As System.Windows.Forms.Button
    Friend WithEvents btnUndoDespatchTrackable As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblPicked As System.Windows.Forms.Label
    Friend WithEvents lblDespatched As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvDespatchedItemsBatch As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDespatch As System.Windows.Forms.Button
    Friend WithEvents btnDespatchSelect As System.Windows.Forms.Button
    Friend WithEvents chkShowDespatchedOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnUndoDisregard As System.Windows.Forms.Button
    Friend WithEvents btnDisregard As System.Windows.Forms.Button
    Friend WithEvents pnlBinbulk As System.Windows.Forms.Panel
    Friend WithEvents rdoBatch As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoScan As System.Windows.Forms.RadioButton
    Friend WithEvents txtScan As System.Windows.Forms.TextBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents txtBatchSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
End Class
