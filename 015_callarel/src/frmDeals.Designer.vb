<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeals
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDeals))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chkFreeDeals = New System.Windows.Forms.CheckBox
        Me.fcpDeal = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chkUseDealerPriceasCost = New System.Windows.Forms.CheckBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.FcpChannels = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.lstNetwork = New System.Windows.Forms.ListBox
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.chkFreeDeals)
        Me.Panel1.Controls.Add(Me.fcpDeal)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(921, 565)
        Me.Panel1.TabIndex = 0
        '
        'chkFreeDeals
        '
        Me.chkFreeDeals.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkFreeDeals.AutoSize = True
        Me.chkFreeDeals.Location = New System.Drawing.Point(164, 517)
        Me.chkFreeDeals.Name = "chkFreeDeals"
        Me.chkFreeDeals.Size = New System.Drawing.Size(102, 17)
        Me.chkFreeDeals.TabIndex = 8
        Me.chkFreeDeals.Text = "Free Deals Only"
        Me.chkFreeDeals.UseVisualStyleBackColor = True
        '
        'fcpDeal
        '
        Me.fcpDeal.AutoScroll = True
        Me.fcpDeal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fcpDeal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fcpDeal.Location = New System.Drawing.Point(158, 10)
        Me.fcpDeal.Name = "fcpDeal"
        Me.fcpDeal.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.fcpDeal.Size = New System.Drawing.Size(753, 477)
        Me.fcpDeal.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkUseDealerPriceasCost)
        Me.Panel3.Controls.Add(Me.chkActive)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.btnOK)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(158, 487)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(753, 68)
        Me.Panel3.TabIndex = 6
        '
        'chkUseDealerPriceasCost
        '
        Me.chkUseDealerPriceasCost.AutoSize = True
        Me.chkUseDealerPriceasCost.Location = New System.Drawing.Point(6, 49)
        Me.chkUseDealerPriceasCost.Name = "chkUseDealerPriceasCost"
        Me.chkUseDealerPriceasCost.Size = New System.Drawing.Size(176, 17)
        Me.chkUseDealerPriceasCost.TabIndex = 7
        Me.chkUseDealerPriceasCost.Text = "Use Dealer Price as Cost for GP"
        Me.chkUseDealerPriceasCost.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(6, 12)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(110, 17)
        Me.chkActive.TabIndex = 6
        Me.chkActive.Text = "Active Deals Only"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GroupBox3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(753, 10)
        Me.Panel6.TabIndex = 5
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(753, 1)
        Me.GroupBox3.TabIndex = 232
        Me.GroupBox3.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_new
        Me.btnOK.Location = New System.Drawing.Point(567, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "New"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(663, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.FcpChannels)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(10, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(148, 545)
        Me.Panel2.TabIndex = 5
        '
        'FcpChannels
        '
        Me.FcpChannels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FcpChannels.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FcpChannels.Location = New System.Drawing.Point(0, 247)
        Me.FcpChannels.Name = "FcpChannels"
        Me.FcpChannels.Size = New System.Drawing.Size(148, 298)
        Me.FcpChannels.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ToolStripContainer1)
        Me.Panel5.Controls.Add(Me.Panel4)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(148, 247)
        Me.Panel5.TabIndex = 3
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(150, 150)
        Me.ToolStripContainer1.Location = New System.Drawing.Point(148, 3)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(150, 175)
        Me.ToolStripContainer1.TabIndex = 5
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel4.Controls.Add(Me.picLogo)
        Me.Panel4.Controls.Add(Me.lstNetwork)
        Me.Panel4.Location = New System.Drawing.Point(0, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(148, 235)
        Me.Panel4.TabIndex = 4
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(32, 152)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(80, 80)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLogo.TabIndex = 32
        Me.picLogo.TabStop = False
        '
        'lstNetwork
        '
        Me.lstNetwork.Location = New System.Drawing.Point(2, 3)
        Me.lstNetwork.Name = "lstNetwork"
        Me.lstNetwork.Size = New System.Drawing.Size(146, 147)
        Me.lstNetwork.TabIndex = 0
        '
        'frmDeals
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(921, 565)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(929, 559)
        Me.Name = "frmDeals"
        Me.Text = "deals"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents fcpDeal As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FcpChannels As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lstNetwork As System.Windows.Forms.ListBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseDealerPriceasCost As System.Windows.Forms.CheckBox
    Friend WithEvents chkFreeDeals As System.Windows.Forms.CheckBox
End Class
