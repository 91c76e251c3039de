<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrepayConnectionImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrepayConnectionImport))
        Me.dgvMapData = New System.Windows.Forms.DataGridView()
        Me.radDirectConnection = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnImportLate = New System.Windows.Forms.Button()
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
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.radReadyToImport = New System.Windows.Forms.RadioButton()
        Me.radDiscrepancies = New System.Windows.Forms.RadioButton()
        Me.radAll = New System.Windows.Forms.RadioButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        CType(Me.dgvMapData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvMapData
        '
        Me.dgvMapData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMapData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMapData.Location = New System.Drawing.Point(0, 0)
        Me.dgvMapData.Name = "dgvMapData"
        Me.dgvMapData.Size = New System.Drawing.Size(778, 325)
        Me.dgvMapData.TabIndex = 1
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
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(10, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(778, 455)
        Me.Panel3.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvMapData)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(778, 325)
        Me.Panel1.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnImportLate)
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
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 357)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(778, 98)
        Me.Panel2.TabIndex = 6
        '
        'btnImportLate
        '
        Me.btnImportLate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportLate.BackgroundImage = CType(resources.GetObject("btnImportLate.BackgroundImage"), System.Drawing.Image)
        Me.btnImportLate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnImportLate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnImportLate.Image = WinResourceFile.ss_sub_connection_wizard
        Me.btnImportLate.Location = New System.Drawing.Point(495, 57)
        Me.btnImportLate.Name = "btnImportLate"
        Me.btnImportLate.Size = New System.Drawing.Size(90, 38)
        Me.btnImportLate.TabIndex = 138
        Me.btnImportLate.Text = "Import Later"
        Me.btnImportLate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImportLate.UseVisualStyleBackColor = True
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
        Me.btnConnect.Location = New System.Drawing.Point(591, 57)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(90, 38)
        Me.btnConnect.TabIndex = 129
        Me.btnConnect.Text = "Import Now"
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
        Me.btnClose.Location = New System.Drawing.Point(687, 57)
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
        Me.GroupBox2.Size = New System.Drawing.Size(830, 1)
        Me.GroupBox2.TabIndex = 127
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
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
        Me.Panel5.Size = New System.Drawing.Size(778, 32)
        Me.Panel5.TabIndex = 2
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
        'frmPrepayConnectionImport
        '
        Me.ClientSize = New System.Drawing.Size(798, 475)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "frmPrepayConnectionImport"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "connection import"
        CType(Me.dgvMapData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvMapData As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents radDirectConnection As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents radReadyToImport As System.Windows.Forms.RadioButton
    Friend WithEvents radDiscrepancies As System.Windows.Forms.RadioButton
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnImportLate As System.Windows.Forms.Button
    Friend WithEvents lblDiscon As System.Windows.Forms.Label
    Friend WithEvents LblConnections As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
