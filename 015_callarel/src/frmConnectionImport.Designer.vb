Partial Class frmConnectionImport
    Inherits frmBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectionImport))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkChangeTariff = New System.Windows.Forms.CheckBox()
        Me.txtDealer = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.btnProductMap = New System.Windows.Forms.Button()
        Me.lblDiscon = New System.Windows.Forms.Label()
        Me.LblConnections = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnImpot = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.dgvMapData = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnChangeDealer = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.radDirectConnection = New System.Windows.Forms.RadioButton()
        Me.radReadyToImport = New System.Windows.Forms.RadioButton()
        Me.radDiscrepancies = New System.Windows.Forms.RadioButton()
        Me.radAll = New System.Windows.Forms.RadioButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgvMapData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.chkChangeTariff)
        Me.Panel2.Controls.Add(Me.txtDealer)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.btnProductMap)
        Me.Panel2.Controls.Add(Me.lblDiscon)
        Me.Panel2.Controls.Add(Me.LblConnections)
        Me.Panel2.Controls.Add(Me.lblDesc)
        Me.Panel2.Controls.Add(Me.lblTotal)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.btnConnect)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.btnImpot)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 365)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(789, 98)
        Me.Panel2.TabIndex = 1
        '
        'chkChangeTariff
        '
        Me.chkChangeTariff.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkChangeTariff.AutoSize = True
        Me.chkChangeTariff.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkChangeTariff.Location = New System.Drawing.Point(581, 27)
        Me.chkChangeTariff.Name = "chkChangeTariff"
        Me.chkChangeTariff.Size = New System.Drawing.Size(159, 17)
        Me.chkChangeTariff.TabIndex = 141
        Me.chkChangeTariff.Text = "Import unidentified Tariff(s)"
        Me.chkChangeTariff.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.chkChangeTariff.UseVisualStyleBackColor = True
        '
        'txtDealer
        '
        Me.txtDealer.Location = New System.Drawing.Point(452, 67)
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.ReadOnly = True
        Me.txtDealer.Size = New System.Drawing.Size(129, 21)
        Me.txtDealer.TabIndex = 140
        Me.txtDealer.Visible = False
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Location = New System.Drawing.Point(527, 6)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(213, 17)
        Me.CheckBox1.TabIndex = 139
        Me.CheckBox1.Text = "Import unidentified dealer connections "
        Me.CheckBox1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'btnProductMap
        '
        Me.btnProductMap.BackgroundImage = CType(resources.GetObject("btnProductMap.BackgroundImage"), System.Drawing.Image)
        Me.btnProductMap.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnProductMap.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProductMap.Image = WinResourceFile.ss_main_refresh
        Me.btnProductMap.Location = New System.Drawing.Point(1, 57)
        Me.btnProductMap.Name = "btnProductMap"
        Me.btnProductMap.Size = New System.Drawing.Size(90, 38)
        Me.btnProductMap.TabIndex = 138
        Me.btnProductMap.Text = "Product Map"
        Me.btnProductMap.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProductMap.UseVisualStyleBackColor = True
        '
        'lblDiscon
        '
        Me.lblDiscon.AutoSize = True
        Me.lblDiscon.Location = New System.Drawing.Point(318, 32)
        Me.lblDiscon.Name = "lblDiscon"
        Me.lblDiscon.Size = New System.Drawing.Size(0, 13)
        Me.lblDiscon.TabIndex = 137
        '
        'LblConnections
        '
        Me.LblConnections.AutoSize = True
        Me.LblConnections.Location = New System.Drawing.Point(318, 12)
        Me.LblConnections.Name = "LblConnections"
        Me.LblConnections.Size = New System.Drawing.Size(0, 13)
        Me.LblConnections.TabIndex = 136
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(105, 32)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(0, 13)
        Me.lblDesc.TabIndex = 135
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(105, 12)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(0, 13)
        Me.lblTotal.TabIndex = 134
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(230, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 133
        Me.Label4.Text = "Disconnections:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(230, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 132
        Me.Label3.Text = "Connections:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 131
        Me.Label2.Text = "Discrepancies:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 130
        Me.Label1.Text = "Total Connections:"
        '
        'btnConnect
        '
        Me.btnConnect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConnect.BackgroundImage = CType(resources.GetObject("btnConnect.BackgroundImage"), System.Drawing.Image)
        Me.btnConnect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnect.Image = WinResourceFile.ss_sub_connection_wizard
        Me.btnConnect.Location = New System.Drawing.Point(602, 57)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(90, 38)
        Me.btnConnect.TabIndex = 129
        Me.btnConnect.Text = "Import"
        Me.btnConnect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(698, 57)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 128
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(-26, 50)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(841, 1)
        Me.GroupBox2.TabIndex = 127
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'btnImpot
        '
        Me.btnImpot.BackgroundImage = CType(resources.GetObject("btnImpot.BackgroundImage"), System.Drawing.Image)
        Me.btnImpot.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnImpot.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnImpot.Image = WinResourceFile.ss_main_refresh
        Me.btnImpot.Location = New System.Drawing.Point(0, 57)
        Me.btnImpot.Name = "btnImpot"
        Me.btnImpot.Size = New System.Drawing.Size(90, 38)
        Me.btnImpot.TabIndex = 126
        Me.btnImpot.Text = "Refresh"
        Me.btnImpot.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImpot.UseVisualStyleBackColor = True
        Me.btnImpot.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.dgvMapData)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(10, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(789, 355)
        Me.Panel3.TabIndex = 2
        '
        'dgvMapData
        '
        Me.dgvMapData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMapData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMapData.Location = New System.Drawing.Point(0, 32)
        Me.dgvMapData.Name = "dgvMapData"
        Me.dgvMapData.Size = New System.Drawing.Size(740, 323)
        Me.dgvMapData.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnChangeDealer)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(740, 32)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(49, 323)
        Me.Panel4.TabIndex = 3
        '
        'btnChangeDealer
        '
        Me.btnChangeDealer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangeDealer.BackgroundImage = CType(resources.GetObject("btnChangeDealer.BackgroundImage"), System.Drawing.Image)
        Me.btnChangeDealer.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnChangeDealer.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnChangeDealer.Image = WinResourceFile.ss_sub_select_customer
        Me.btnChangeDealer.Location = New System.Drawing.Point(6, 0)
        Me.btnChangeDealer.Name = "btnChangeDealer"
        Me.btnChangeDealer.Size = New System.Drawing.Size(42, 34)
        Me.btnChangeDealer.TabIndex = 127
        Me.btnChangeDealer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnChangeDealer, "Change Dealer")
        Me.btnChangeDealer.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.radDirectConnection)
        Me.Panel5.Controls.Add(Me.radReadyToImport)
        Me.Panel5.Controls.Add(Me.radDiscrepancies)
        Me.Panel5.Controls.Add(Me.radAll)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(789, 32)
        Me.Panel5.TabIndex = 2
        '
        'radDirectConnection
        '
        Me.radDirectConnection.Appearance = System.Windows.Forms.Appearance.Button
        Me.radDirectConnection.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.radDirectConnection.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.radDirectConnection.Location = New System.Drawing.Point(349, 4)
        Me.radDirectConnection.Name = "radDirectConnection"
        Me.radDirectConnection.Size = New System.Drawing.Size(115, 26)
        Me.radDirectConnection.TabIndex = 128
        Me.radDirectConnection.Text = "Direct Connection"
        Me.radDirectConnection.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radDirectConnection.UseVisualStyleBackColor = True
        '
        'radReadyToImport
        '
        Me.radReadyToImport.Appearance = System.Windows.Forms.Appearance.Button
        Me.radReadyToImport.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.radReadyToImport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.radReadyToImport.Location = New System.Drawing.Point(233, 4)
        Me.radReadyToImport.Name = "radReadyToImport"
        Me.radReadyToImport.Size = New System.Drawing.Size(115, 26)
        Me.radReadyToImport.TabIndex = 2
        Me.radReadyToImport.Text = "Ready To Import"
        Me.radReadyToImport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radReadyToImport.UseVisualStyleBackColor = True
        '
        'radDiscrepancies
        '
        Me.radDiscrepancies.Appearance = System.Windows.Forms.Appearance.Button
        Me.radDiscrepancies.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.radDiscrepancies.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.radDiscrepancies.Location = New System.Drawing.Point(117, 4)
        Me.radDiscrepancies.Name = "radDiscrepancies"
        Me.radDiscrepancies.Size = New System.Drawing.Size(115, 26)
        Me.radDiscrepancies.TabIndex = 1
        Me.radDiscrepancies.Text = "Discrepancies"
        Me.radDiscrepancies.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radDiscrepancies.UseVisualStyleBackColor = True
        '
        'radAll
        '
        Me.radAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.radAll.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.radAll.Checked = True
        Me.radAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.radAll.Location = New System.Drawing.Point(1, 4)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(115, 26)
        Me.radAll.TabIndex = 0
        Me.radAll.TabStop = True
        Me.radAll.Text = "All"
        Me.radAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radAll.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ss_sub_connected_16.gif")
        Me.ImageList1.Images.SetKeyName(1, "ss_sub_disconnected_clawback_16.gif")
        Me.ImageList1.Images.SetKeyName(2, "ss_sub_disconnect_not_clawback_16.gif")
        '
        'frmConnectionImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(809, 473)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.MinimumSize = New System.Drawing.Size(817, 507)
        Me.Name = "frmConnectionImport"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "connection import"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.dgvMapData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents dgvMapData As System.Windows.Forms.DataGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnImpot As System.Windows.Forms.Button
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents radReadyToImport As System.Windows.Forms.RadioButton
    Friend WithEvents radDiscrepancies As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnChangeDealer As System.Windows.Forms.Button
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
