<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDespatchNDetailsConnectionMap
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
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months", 3, 3)
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Nokia 5678 - IMEI:100000000003", 6, 6)
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Nokia Cover", 7, 7)
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Sim Card - SIM:001140004", 1, 1)
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months / 79000111003", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode10, TreeNode11, TreeNode12, TreeNode13})
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months", 3, 3)
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode15})
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months", 3, 3)
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Sony X40 - IMEI:200000000003, SIM:111180003, PhNo:79222111003", 2, 2)
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months / 79000111004", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode17, TreeNode18})
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months", 3, 3)
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode20})
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months", 3, 3)
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode22})
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months", 3, 3)
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Contract Tariff 12 Months", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode24})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatchNDetailsConnectionMap))
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Nokia 5678 - IMEI:100000000001", 6, 6)
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Nokia 5678 - IMEI:100000000002", 6, 6)
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Nokia 5678 (2)", 6, 6, New System.Windows.Forms.TreeNode() {TreeNode26, TreeNode27})
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Nokia Cover", 7, 7)
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Nokia Cover", 7, 7)
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Nokia Cover (2)", 7, 7, New System.Windows.Forms.TreeNode() {TreeNode29, TreeNode30})
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Sim Card - SIM:001140001", 1, 1)
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Sim Card - SIM:001140002", 1, 1)
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Sim Card - SIM:001140003", 1, 1)
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Sim Card (3)", 1, 1, New System.Windows.Forms.TreeNode() {TreeNode32, TreeNode33, TreeNode34})
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Sony X40 - IMEI:200000000001, SIM:111180001, PhNo:79222111001", 2, 2)
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Sony X40 - IMEI:200000000002, SIM:111180002, PhNo:79222111002", 2, 2)
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Sony X40 (2)", 2, 2, New System.Windows.Forms.TreeNode() {TreeNode36, TreeNode37})
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Text 1000", 9, 9)
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("3 Text 1000 (1)", 9, 9, New System.Windows.Forms.TreeNode() {TreeNode39})
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("79000111001", 8, 8)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("79000111002", 8, 8)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tvMap = New System.Windows.Forms.TreeView()
        Me.cmsNodeActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAddSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRemoveOrAddPhoneNo = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRemoveItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAutoMap = New System.Windows.Forms.Button()
        Me.tvUnattachedItems = New System.Windows.Forms.TreeView()
        Me.tvUnattachedPhoneNos = New System.Windows.Forms.TreeView()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.cmsNodeActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 249
        Me.Label1.Text = "Unattached Items"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 283)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 250
        Me.Label2.Text = "Map To"
        '
        'tvMap
        '
        Me.tvMap.ContextMenuStrip = Me.cmsNodeActions
        Me.tvMap.HideSelection = False
        Me.tvMap.ImageIndex = 0
        Me.tvMap.ImageList = Me.ImageList1
        Me.tvMap.Location = New System.Drawing.Point(9, 299)
        Me.tvMap.Name = "tvMap"
        TreeNode10.ImageIndex = 3
        TreeNode10.Name = "rn1cn1"
        TreeNode10.SelectedImageIndex = 3
        TreeNode10.Tag = "TariffID1"
        TreeNode10.Text = "3 Contract Tariff 12 Months"
        TreeNode11.ImageIndex = 6
        TreeNode11.Name = "rn1cn2"
        TreeNode11.SelectedImageIndex = 6
        TreeNode11.Tag = "TrackableID:ActualID"
        TreeNode11.Text = "3 Nokia 5678 - IMEI:100000000003"
        TreeNode12.ImageIndex = 7
        TreeNode12.Name = "rn1cn3"
        TreeNode12.SelectedImageIndex = 7
        TreeNode12.Tag = "ProductID:ActualID"
        TreeNode12.Text = "Nokia Cover"
        TreeNode13.ImageIndex = 1
        TreeNode13.Name = "rn1cn4"
        TreeNode13.SelectedImageIndex = 1
        TreeNode13.Tag = "TrackableID:ActualID"
        TreeNode13.Text = "3 Sim Card - SIM:001140004"
        TreeNode14.ImageIndex = 4
        TreeNode14.Name = "rn1"
        TreeNode14.SelectedImageIndex = 4
        TreeNode14.Tag = "ConnectionID1"
        TreeNode14.Text = "3 Contract Tariff 12 Months / 79000111003"
        TreeNode15.ImageIndex = 3
        TreeNode15.Name = "rn2cn1"
        TreeNode15.SelectedImageIndex = 3
        TreeNode15.Tag = "TariffID2"
        TreeNode15.Text = "3 Contract Tariff 12 Months"
        TreeNode16.ImageIndex = 4
        TreeNode16.Name = "rn2"
        TreeNode16.SelectedImageIndex = 4
        TreeNode16.Tag = "ConnectionID2"
        TreeNode16.Text = "3 Contract Tariff 12 Months"
        TreeNode17.ImageIndex = 3
        TreeNode17.Name = "rn3cn1"
        TreeNode17.SelectedImageIndex = 3
        TreeNode17.Tag = "TariffID3"
        TreeNode17.Text = "3 Contract Tariff 12 Months"
        TreeNode18.ImageIndex = 2
        TreeNode18.Name = "rn3cn2"
        TreeNode18.SelectedImageIndex = 2
        TreeNode18.Tag = "TrackableID:ActualID"
        TreeNode18.Text = "3 Sony X40 - IMEI:200000000003, SIM:111180003, PhNo:79222111003"
        TreeNode19.ImageIndex = 4
        TreeNode19.Name = "rn3"
        TreeNode19.SelectedImageIndex = 4
        TreeNode19.Tag = "ConnectionID3"
        TreeNode19.Text = "3 Contract Tariff 12 Months / 79000111004"
        TreeNode20.ImageIndex = 3
        TreeNode20.Name = "rn4cn1"
        TreeNode20.SelectedImageIndex = 3
        TreeNode20.Tag = "TariffID4"
        TreeNode20.Text = "3 Contract Tariff 12 Months"
        TreeNode21.ImageIndex = 4
        TreeNode21.Name = "rn4"
        TreeNode21.SelectedImageIndex = 4
        TreeNode21.Tag = "ConnectionID4"
        TreeNode21.Text = "3 Contract Tariff 12 Months"
        TreeNode22.ImageIndex = 3
        TreeNode22.Name = "rn5cn1"
        TreeNode22.SelectedImageIndex = 3
        TreeNode22.Tag = "TariffID5"
        TreeNode22.Text = "3 Contract Tariff 12 Months"
        TreeNode23.ImageIndex = 4
        TreeNode23.Name = "rn5"
        TreeNode23.SelectedImageIndex = 4
        TreeNode23.Tag = "ConnectionID5"
        TreeNode23.Text = "3 Contract Tariff 12 Months"
        TreeNode24.ImageIndex = 3
        TreeNode24.Name = "rn6cn1"
        TreeNode24.SelectedImageIndex = 3
        TreeNode24.Tag = "TariffID6"
        TreeNode24.Text = "3 Contract Tariff 12 Months"
        TreeNode25.ImageIndex = 4
        TreeNode25.Name = "rn6"
        TreeNode25.SelectedImageIndex = 4
        TreeNode25.Tag = "ConnectionID6"
        TreeNode25.Text = "3 Contract Tariff 12 Months"
        Me.tvMap.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode14, TreeNode16, TreeNode19, TreeNode21, TreeNode23, TreeNode25})
        Me.tvMap.SelectedImageIndex = 0
        Me.tvMap.Size = New System.Drawing.Size(599, 297)
        Me.tvMap.TabIndex = 251
        '
        'cmsNodeActions
        '
        Me.cmsNodeActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddSelected, Me.tsmiRemoveOrAddPhoneNo, Me.tsmiRemoveItem})
        Me.cmsNodeActions.Name = "ContextMenuStrip1"
        Me.cmsNodeActions.Size = New System.Drawing.Size(325, 70)
        '
        'tsmiAddSelected
        '
        Me.tsmiAddSelected.Name = "tsmiAddSelected"
        Me.tsmiAddSelected.Size = New System.Drawing.Size(324, 22)
        Me.tsmiAddSelected.Tag = "Add Selected 'Unattached Item' to this connection"
        Me.tsmiAddSelected.Text = "Add Selected 'Unattached Item' to this connection"
        '
        'tsmiRemoveOrAddPhoneNo
        '
        Me.tsmiRemoveOrAddPhoneNo.Name = "tsmiRemoveOrAddPhoneNo"
        Me.tsmiRemoveOrAddPhoneNo.Size = New System.Drawing.Size(324, 22)
        Me.tsmiRemoveOrAddPhoneNo.Text = "Remove Or Add 'Unattached Phone No.'"
        '
        'tsmiRemoveItem
        '
        Me.tsmiRemoveItem.Name = "tsmiRemoveItem"
        Me.tsmiRemoveItem.Size = New System.Drawing.Size(324, 22)
        Me.tsmiRemoveItem.Tag = "Remove Item"
        Me.tsmiRemoveItem.Text = "Remove Item"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "PCI-card.ico")
        Me.ImageList1.Images.SetKeyName(2, "mda.ico")
        Me.ImageList1.Images.SetKeyName(3, "scroll2.ico")
        Me.ImageList1.Images.SetKeyName(4, "text_tree.ico")
        Me.ImageList1.Images.SetKeyName(5, "mobilephone1.ico")
        Me.ImageList1.Images.SetKeyName(6, "mobilephone3.ico")
        Me.ImageList1.Images.SetKeyName(7, "shoppingbasket_full.ico")
        Me.ImageList1.Images.SetKeyName(8, "flash.ico")
        Me.ImageList1.Images.SetKeyName(9, "message.ico")
        '
        'Button1
        '
        Me.Button1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Button1.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button1.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button1.Image = WinResourceFile._exit
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(532, 602)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 38)
        Me.Button1.TabIndex = 254
        Me.Button1.Text = "Close"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(460, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 13)
        Me.Label3.TabIndex = 256
        Me.Label3.Text = "Unattached Phone Nos."
        '
        'btnAutoMap
        '
        Me.btnAutoMap.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnAutoMap.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAutoMap.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAutoMap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAutoMap.Location = New System.Drawing.Point(9, 602)
        Me.btnAutoMap.Name = "btnAutoMap"
        Me.btnAutoMap.Size = New System.Drawing.Size(139, 38)
        Me.btnAutoMap.TabIndex = 258
        Me.btnAutoMap.Text = "Map Automatically"
        Me.btnAutoMap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAutoMap.UseVisualStyleBackColor = False
        '
        'tvUnattachedItems
        '
        Me.tvUnattachedItems.HideSelection = False
        Me.tvUnattachedItems.ImageIndex = 0
        Me.tvUnattachedItems.ImageList = Me.ImageList1
        Me.tvUnattachedItems.Location = New System.Drawing.Point(8, 21)
        Me.tvUnattachedItems.Name = "tvUnattachedItems"
        TreeNode26.ImageIndex = 6
        TreeNode26.Name = "Node1"
        TreeNode26.SelectedImageIndex = 6
        TreeNode26.Tag = "TrackableID:ActualID"
        TreeNode26.Text = "3 Nokia 5678 - IMEI:100000000001"
        TreeNode27.ImageIndex = 6
        TreeNode27.Name = "Node6"
        TreeNode27.SelectedImageIndex = 6
        TreeNode27.Tag = "TrackableID:ActualID"
        TreeNode27.Text = "3 Nokia 5678 - IMEI:100000000002"
        TreeNode28.ImageIndex = 6
        TreeNode28.Name = "Node0"
        TreeNode28.SelectedImageIndex = 6
        TreeNode28.Tag = "ProductID:ActualID"
        TreeNode28.Text = "3 Nokia 5678 (2)"
        TreeNode29.ImageIndex = 7
        TreeNode29.Name = "Node3"
        TreeNode29.SelectedImageIndex = 7
        TreeNode29.Tag = "ProductID:ActualID"
        TreeNode29.Text = "Nokia Cover"
        TreeNode30.ImageIndex = 7
        TreeNode30.Name = "Node4"
        TreeNode30.SelectedImageIndex = 7
        TreeNode30.Tag = "ProductID:ActualID"
        TreeNode30.Text = "Nokia Cover"
        TreeNode31.ImageIndex = 7
        TreeNode31.Name = "Node2"
        TreeNode31.SelectedImageIndex = 7
        TreeNode31.Tag = "ProductID:ActualID"
        TreeNode31.Text = "Nokia Cover (2)"
        TreeNode32.ImageIndex = 1
        TreeNode32.Name = "Node8"
        TreeNode32.SelectedImageIndex = 1
        TreeNode32.Tag = "TrackableID:ActualID"
        TreeNode32.Text = "3 Sim Card - SIM:001140001"
        TreeNode33.ImageIndex = 1
        TreeNode33.Name = "Node9"
        TreeNode33.SelectedImageIndex = 1
        TreeNode33.Tag = "TrackableID:ActualID"
        TreeNode33.Text = "3 Sim Card - SIM:001140002"
        TreeNode34.ImageIndex = 1
        TreeNode34.Name = "Node10"
        TreeNode34.SelectedImageIndex = 1
        TreeNode34.Tag = "TrackableID:ActualID"
        TreeNode34.Text = "3 Sim Card - SIM:001140003"
        TreeNode35.ImageIndex = 1
        TreeNode35.Name = "Node7"
        TreeNode35.SelectedImageIndex = 1
        TreeNode35.Text = "3 Sim Card (3)"
        TreeNode36.ImageIndex = 2
        TreeNode36.Name = "Node12"
        TreeNode36.SelectedImageIndex = 2
        TreeNode36.Tag = "TrackableID:ActualID"
        TreeNode36.Text = "3 Sony X40 - IMEI:200000000001, SIM:111180001, PhNo:79222111001"
        TreeNode37.ImageIndex = 2
        TreeNode37.Name = "Node13"
        TreeNode37.SelectedImageIndex = 2
        TreeNode37.Tag = "TrackableID:ActualID"
        TreeNode37.Text = "3 Sony X40 - IMEI:200000000002, SIM:111180002, PhNo:79222111002"
        TreeNode38.ImageIndex = 2
        TreeNode38.Name = "Node11"
        TreeNode38.SelectedImageIndex = 2
        TreeNode38.Text = "3 Sony X40 (2)"
        TreeNode39.ImageIndex = 9
        TreeNode39.Name = "Node1"
        TreeNode39.SelectedImageIndex = 9
        TreeNode39.Tag = "ProductID:ActualID"
        TreeNode39.Text = "3 Text 1000"
        TreeNode40.ImageIndex = 9
        TreeNode40.Name = "Node0"
        TreeNode40.SelectedImageIndex = 9
        TreeNode40.Tag = "ProductID:ActualID"
        TreeNode40.Text = "3 Text 1000 (1)"
        Me.tvUnattachedItems.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode28, TreeNode31, TreeNode35, TreeNode38, TreeNode40})
        Me.tvUnattachedItems.SelectedImageIndex = 0
        Me.tvUnattachedItems.Size = New System.Drawing.Size(448, 259)
        Me.tvUnattachedItems.TabIndex = 259
        '
        'tvUnattachedPhoneNos
        '
        Me.tvUnattachedPhoneNos.HideSelection = False
        Me.tvUnattachedPhoneNos.ImageIndex = 0
        Me.tvUnattachedPhoneNos.ImageList = Me.ImageList1
        Me.tvUnattachedPhoneNos.Location = New System.Drawing.Point(463, 21)
        Me.tvUnattachedPhoneNos.Name = "tvUnattachedPhoneNos"
        TreeNode1.ImageIndex = 8
        TreeNode1.Name = "Node0"
        TreeNode1.SelectedImageIndex = 8
        TreeNode1.Tag = "79000111001"
        TreeNode1.Text = "79000111001"
        TreeNode2.ImageIndex = 8
        TreeNode2.Name = "Node1"
        TreeNode2.SelectedImageIndex = 8
        TreeNode2.Tag = "79000111002"
        TreeNode2.Text = "79000111002"
        Me.tvUnattachedPhoneNos.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.tvUnattachedPhoneNos.SelectedImageIndex = 0
        Me.tvUnattachedPhoneNos.Size = New System.Drawing.Size(145, 259)
        Me.tvUnattachedPhoneNos.TabIndex = 260
        '
        'Button4
        '
        Me.Button4.BackColor = My.MySettings.Default.PanelBackColor
        Me.Button4.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button4.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(152, 602)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(116, 38)
        Me.Button4.TabIndex = 261
        Me.Button4.Text = "View Connection Note"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.UseVisualStyleBackColor = False
        '
        'frmDespatchNDetailsConnectionMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(616, 646)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.tvUnattachedPhoneNos)
        Me.Controls.Add(Me.tvUnattachedItems)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tvMap)
        Me.Controls.Add(Me.btnAutoMap)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDespatchNDetailsConnectionMap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "map items to connections"
        Me.cmsNodeActions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tvMap As System.Windows.Forms.TreeView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmsNodeActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiAddSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemoveItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemoveOrAddPhoneNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnAutoMap As System.Windows.Forms.Button
    Friend WithEvents tvUnattachedItems As System.Windows.Forms.TreeView
    Friend WithEvents tvUnattachedPhoneNos As System.Windows.Forms.TreeView
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
