Partial Class frmInternalTransfer
    Inherits callarel.frmBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInternalTransfer))
        Me.cmbLocation = New System.Windows.Forms.ComboBox
        Me.dgvResults = New System.Windows.Forms.DataGridView
        Me.btnSelect = New System.Windows.Forms.Button
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pnlSearchGRN = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnGRNSerch = New System.Windows.Forms.Button
        Me.cmbBatchNo = New System.Windows.Forms.ComboBox
        Me.txtGRNRef = New System.Windows.Forms.TextBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.lblBatchNo = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlAction = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlSearchAdvance = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbFilterStatus = New System.Windows.Forms.ComboBox
        Me.txtTrackableDetails = New System.Windows.Forms.TextBox
        Me.txtProduct = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSite = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlDispaly = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.pnlSearchScannedItem = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtSerialNumber = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchGRN.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.pnlSearchAdvance.SuspendLayout()
        Me.pnlDispaly.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlSearchScannedItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbLocation
        '
        Me.cmbLocation.DisplayMember = "1,2,3"
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Items.AddRange(New Object() {"Starts with", "Contains", "Match whole word"})
        Me.cmbLocation.Location = New System.Drawing.Point(130, 33)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(180, 21)
        Me.cmbLocation.TabIndex = 1
        '
        'dgvResults
        '
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 0)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.Size = New System.Drawing.Size(862, 186)
        Me.dgvResults.TabIndex = 0
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(12, 1)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 0
        Me.btnSelect.Text = "Select Items"
        Me.btnSelect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(647, 7)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 5
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlSearchGRN
        '
        Me.pnlSearchGRN.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchGRN.Controls.Add(Me.GroupBox3)
        Me.pnlSearchGRN.Controls.Add(Me.btnGRNSerch)
        Me.pnlSearchGRN.Controls.Add(Me.cmbBatchNo)
        Me.pnlSearchGRN.Controls.Add(Me.txtGRNRef)
        Me.pnlSearchGRN.Controls.Add(Me.lblCountry)
        Me.pnlSearchGRN.Controls.Add(Me.lblBatchNo)
        Me.pnlSearchGRN.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchGRN.Location = New System.Drawing.Point(10, 67)
        Me.pnlSearchGRN.Name = "pnlSearchGRN"
        Me.pnlSearchGRN.Size = New System.Drawing.Size(964, 57)
        Me.pnlSearchGRN.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.Location = New System.Drawing.Point(0, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(964, 1)
        Me.GroupBox3.TabIndex = 336
        Me.GroupBox3.TabStop = False
        '
        'btnGRNSerch
        '
        Me.btnGRNSerch.BackgroundImage = CType(resources.GetObject("btnGRNSerch.BackgroundImage"), System.Drawing.Image)
        Me.btnGRNSerch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnGRNSerch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnGRNSerch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnGRNSerch.Image = CType(resources.GetObject("btnGRNSerch.Image"), System.Drawing.Image)
        Me.btnGRNSerch.Location = New System.Drawing.Point(316, 16)
        Me.btnGRNSerch.Name = "btnGRNSerch"
        Me.btnGRNSerch.Size = New System.Drawing.Size(25, 22)
        Me.btnGRNSerch.TabIndex = 1
        Me.btnGRNSerch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cmbBatchNo
        '
        Me.cmbBatchNo.DisplayMember = "1,2,3"
        Me.cmbBatchNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBatchNo.Location = New System.Drawing.Point(449, 17)
        Me.cmbBatchNo.Name = "cmbBatchNo"
        Me.cmbBatchNo.Size = New System.Drawing.Size(180, 21)
        Me.cmbBatchNo.TabIndex = 2
        '
        'txtGRNRef
        '
        Me.txtGRNRef.Location = New System.Drawing.Point(130, 17)
        Me.txtGRNRef.Name = "txtGRNRef"
        Me.txtGRNRef.Size = New System.Drawing.Size(180, 21)
        Me.txtGRNRef.TabIndex = 0
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(5, 21)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(52, 13)
        Me.lblCountry.TabIndex = 238
        Me.lblCountry.Text = "GRN Ref:"
        '
        'lblBatchNo
        '
        Me.lblBatchNo.AutoSize = True
        Me.lblBatchNo.Location = New System.Drawing.Point(347, 21)
        Me.lblBatchNo.Name = "lblBatchNo"
        Me.lblBatchNo.Size = New System.Drawing.Size(54, 13)
        Me.lblBatchNo.TabIndex = 237
        Me.lblBatchNo.Text = "Batch No:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(0, 87)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(964, 1)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = System.Drawing.Color.Transparent
        Me.pnlAction.Controls.Add(Me.Panel9)
        Me.pnlAction.Controls.Add(Me.btnApply)
        Me.pnlAction.Controls.Add(Me.btnClose)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(10, 404)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(964, 67)
        Me.pnlAction.TabIndex = 237
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Controls.Add(Me.chkSelectAll)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(964, 22)
        Me.Panel9.TabIndex = 39
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(964, 1)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkSelectAll.Location = New System.Drawing.Point(0, 0)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Padding = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.chkSelectAll.Size = New System.Drawing.Size(964, 20)
        Me.chkSelectAll.TabIndex = 1
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.BackgroundImage = CType(resources.GetObject("btnApply.BackgroundImage"), System.Drawing.Image)
        Me.btnApply.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnApply.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnApply.Image = CType(resources.GetObject("btnApply.Image"), System.Drawing.Image)
        Me.btnApply.Location = New System.Drawing.Point(773, 27)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(90, 38)
        Me.btnApply.TabIndex = 0
        Me.btnApply.Text = "Apply"
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(874, 27)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlSearchAdvance
        '
        Me.pnlSearchAdvance.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchAdvance.Controls.Add(Me.Label5)
        Me.pnlSearchAdvance.Controls.Add(Me.cmbFilterStatus)
        Me.pnlSearchAdvance.Controls.Add(Me.txtTrackableDetails)
        Me.pnlSearchAdvance.Controls.Add(Me.txtProduct)
        Me.pnlSearchAdvance.Controls.Add(Me.Label4)
        Me.pnlSearchAdvance.Controls.Add(Me.Label3)
        Me.pnlSearchAdvance.Controls.Add(Me.txtSite)
        Me.pnlSearchAdvance.Controls.Add(Me.Label2)
        Me.pnlSearchAdvance.Controls.Add(Me.cmbLocation)
        Me.pnlSearchAdvance.Controls.Add(Me.Label1)
        Me.pnlSearchAdvance.Controls.Add(Me.btnSearch)
        Me.pnlSearchAdvance.Controls.Add(Me.GroupBox2)
        Me.pnlSearchAdvance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchAdvance.Location = New System.Drawing.Point(10, 124)
        Me.pnlSearchAdvance.Name = "pnlSearchAdvance"
        Me.pnlSearchAdvance.Size = New System.Drawing.Size(964, 94)
        Me.pnlSearchAdvance.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 247
        Me.Label5.Text = "Item Status:"
        '
        'cmbFilterStatus
        '
        Me.cmbFilterStatus.DisplayMember = "1,2,3"
        Me.cmbFilterStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterStatus.Items.AddRange(New Object() {"Contains", "Match whole word", "Starts with"})
        Me.cmbFilterStatus.Location = New System.Drawing.Point(130, 60)
        Me.cmbFilterStatus.Name = "cmbFilterStatus"
        Me.cmbFilterStatus.Size = New System.Drawing.Size(180, 21)
        Me.cmbFilterStatus.TabIndex = 2
        '
        'txtTrackableDetails
        '
        Me.txtTrackableDetails.Location = New System.Drawing.Point(449, 33)
        Me.txtTrackableDetails.Name = "txtTrackableDetails"
        Me.txtTrackableDetails.Size = New System.Drawing.Size(180, 21)
        Me.txtTrackableDetails.TabIndex = 4
        '
        'txtProduct
        '
        Me.txtProduct.Location = New System.Drawing.Point(449, 7)
        Me.txtProduct.Name = "txtProduct"
        Me.txtProduct.Size = New System.Drawing.Size(180, 21)
        Me.txtProduct.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(347, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 17)
        Me.Label4.TabIndex = 243
        Me.Label4.Text = "Trackable Details:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(347, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 17)
        Me.Label3.TabIndex = 242
        Me.Label3.Text = "Product:"
        '
        'txtSite
        '
        Me.txtSite.Location = New System.Drawing.Point(130, 7)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.ReadOnly = True
        Me.txtSite.Size = New System.Drawing.Size(180, 21)
        Me.txtSite.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 240
        Me.Label2.Text = "Location:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 239
        Me.Label1.Text = "Site:"
        '
        'pnlDispaly
        '
        Me.pnlDispaly.BackColor = System.Drawing.Color.Transparent
        Me.pnlDispaly.Controls.Add(Me.dgvResults)
        Me.pnlDispaly.Controls.Add(Me.Panel6)
        Me.pnlDispaly.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDispaly.Location = New System.Drawing.Point(10, 218)
        Me.pnlDispaly.Name = "pnlDispaly"
        Me.pnlDispaly.Size = New System.Drawing.Size(964, 186)
        Me.pnlDispaly.TabIndex = 236
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btnSelect)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(862, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(102, 186)
        Me.Panel6.TabIndex = 1
        '
        'pnlSearchScannedItem
        '
        Me.pnlSearchScannedItem.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchScannedItem.Controls.Add(Me.GroupBox4)
        Me.pnlSearchScannedItem.Controls.Add(Me.txtSerialNumber)
        Me.pnlSearchScannedItem.Controls.Add(Me.Label6)
        Me.pnlSearchScannedItem.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchScannedItem.Location = New System.Drawing.Point(10, 10)
        Me.pnlSearchScannedItem.Name = "pnlSearchScannedItem"
        Me.pnlSearchScannedItem.Size = New System.Drawing.Size(964, 57)
        Me.pnlSearchScannedItem.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox4.Location = New System.Drawing.Point(0, 56)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(964, 1)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Location = New System.Drawing.Point(130, 17)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(180, 21)
        Me.txtSerialNumber.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 238
        Me.Label6.Text = "Trackable Number:"
        '
        'frmInternalTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 481)
        Me.Controls.Add(Me.pnlDispaly)
        Me.Controls.Add(Me.pnlSearchAdvance)
        Me.Controls.Add(Me.pnlSearchGRN)
        Me.Controls.Add(Me.pnlSearchScannedItem)
        Me.Controls.Add(Me.pnlAction)
        Me.MinimumSize = New System.Drawing.Size(775, 485)
        Me.Name = "frmInternalTransfer"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmInternalTransfer"
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchGRN.ResumeLayout(False)
        Me.pnlSearchGRN.PerformLayout()
        Me.pnlAction.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.pnlSearchAdvance.ResumeLayout(False)
        Me.pnlSearchAdvance.PerformLayout()
        Me.pnlDispaly.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.pnlSearchScannedItem.ResumeLayout(False)
        Me.pnlSearchScannedItem.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlSearchGRN As System.Windows.Forms.Panel
End Class
