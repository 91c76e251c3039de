<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFulfilmentSaleRule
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
        Dim lvgInternet As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Internet", System.Windows.Forms.HorizontalAlignment.Left)
        Dim lvgCallCentre As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Call Centre", System.Windows.Forms.HorizontalAlignment.Left)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFulfilmentSaleRule))
        Me.panelWiz = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lstRules = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.labelStep2 = New System.Windows.Forms.Label
        Me.labelDescription = New System.Windows.Forms.Label
        Me.pnlRule2 = New System.Windows.Forms.Panel
        Me.panelRule = New System.Windows.Forms.Panel
        Me.dgvRule2 = New System.Windows.Forms.DataGridView
        Me.pnlRule4 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.dgvRule4 = New System.Windows.Forms.DataGridView
        Me.pnlSupplierLink = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lnkSupplier3 = New System.Windows.Forms.LinkLabel
        Me.lnkSupplier2 = New System.Windows.Forms.LinkLabel
        Me.lnkSupplier1 = New System.Windows.Forms.LinkLabel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.panelWiz.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlRule2.SuspendLayout()
        Me.panelRule.SuspendLayout()
        CType(Me.dgvRule2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRule4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgvRule4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSupplierLink.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelWiz
        '
        Me.panelWiz.BackColor = System.Drawing.Color.Transparent
        Me.panelWiz.Controls.Add(Me.Label1)
        Me.panelWiz.Controls.Add(Me.Panel1)
        Me.panelWiz.Controls.Add(Me.labelStep2)
        Me.panelWiz.Controls.Add(Me.labelDescription)
        Me.panelWiz.Location = New System.Drawing.Point(3, 1)
        Me.panelWiz.Name = "panelWiz"
        Me.panelWiz.Size = New System.Drawing.Size(417, 243)
        Me.panelWiz.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Step 1: Select a rule"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lstRules)
        Me.Panel1.Location = New System.Drawing.Point(10, 36)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(397, 189)
        Me.Panel1.TabIndex = 11
        '
        'lstRules
        '
        Me.lstRules.AutoArrange = False
        Me.lstRules.CheckBoxes = True
        Me.lstRules.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstRules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstRules.FullRowSelect = True
        lvgInternet.Header = "Internet"
        lvgInternet.Name = "lvgInternet"
        lvgCallCentre.Header = "Call Centre"
        lvgCallCentre.Name = "lvgCallCentre"
        Me.lstRules.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {lvgInternet, lvgCallCentre})
        Me.lstRules.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstRules.HideSelection = False
        Me.lstRules.Location = New System.Drawing.Point(0, 0)
        Me.lstRules.MultiSelect = False
        Me.lstRules.Name = "lstRules"
        Me.lstRules.Scrollable = False
        Me.lstRules.Size = New System.Drawing.Size(397, 189)
        Me.lstRules.TabIndex = 9
        Me.lstRules.UseCompatibleStateImageBehavior = False
        Me.lstRules.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 396
        '
        'labelStep2
        '
        Me.labelStep2.AutoSize = True
        Me.labelStep2.Location = New System.Drawing.Point(7, 228)
        Me.labelStep2.Name = "labelStep2"
        Me.labelStep2.Size = New System.Drawing.Size(111, 13)
        Me.labelStep2.TabIndex = 10
        Me.labelStep2.Text = "Step 2: Set rule detail"
        '
        'labelDescription
        '
        Me.labelDescription.AutoSize = True
        Me.labelDescription.Location = New System.Drawing.Point(5, 5)
        Me.labelDescription.Name = "labelDescription"
        Me.labelDescription.Size = New System.Drawing.Size(168, 13)
        Me.labelDescription.TabIndex = 6
        Me.labelDescription.Text = "Which rule do you want to check?"
        '
        'pnlRule2
        '
        Me.pnlRule2.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.pnlRule2.Controls.Add(Me.panelRule)
        Me.pnlRule2.Location = New System.Drawing.Point(12, 297)
        Me.pnlRule2.Name = "pnlRule2"
        Me.pnlRule2.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlRule2.Size = New System.Drawing.Size(400, 122)
        Me.pnlRule2.TabIndex = 11
        '
        'panelRule
        '
        Me.panelRule.AutoScroll = True
        Me.panelRule.BackColor = System.Drawing.SystemColors.Window
        Me.panelRule.Controls.Add(Me.dgvRule2)
        Me.panelRule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelRule.Location = New System.Drawing.Point(1, 1)
        Me.panelRule.Name = "panelRule"
        Me.panelRule.Size = New System.Drawing.Size(398, 120)
        Me.panelRule.TabIndex = 0
        '
        'dgvRule2
        '
        Me.dgvRule2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRule2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRule2.Location = New System.Drawing.Point(0, 0)
        Me.dgvRule2.Name = "dgvRule2"
        Me.dgvRule2.Size = New System.Drawing.Size(398, 120)
        Me.dgvRule2.TabIndex = 1
        '
        'pnlRule4
        '
        Me.pnlRule4.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.pnlRule4.Controls.Add(Me.Panel4)
        Me.pnlRule4.Location = New System.Drawing.Point(12, 297)
        Me.pnlRule4.Name = "pnlRule4"
        Me.pnlRule4.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlRule4.Size = New System.Drawing.Size(400, 123)
        Me.pnlRule4.TabIndex = 158
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.BackColor = System.Drawing.SystemColors.Window
        Me.Panel4.Controls.Add(Me.dgvRule4)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(398, 121)
        Me.Panel4.TabIndex = 0
        '
        'dgvRule4
        '
        Me.dgvRule4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRule4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRule4.Location = New System.Drawing.Point(0, 0)
        Me.dgvRule4.Name = "dgvRule4"
        Me.dgvRule4.Size = New System.Drawing.Size(398, 121)
        Me.dgvRule4.TabIndex = 1
        '
        'pnlSupplierLink
        '
        Me.pnlSupplierLink.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.pnlSupplierLink.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSupplierLink.Controls.Add(Me.Panel3)
        Me.pnlSupplierLink.Location = New System.Drawing.Point(12, 245)
        Me.pnlSupplierLink.Name = "pnlSupplierLink"
        Me.pnlSupplierLink.Size = New System.Drawing.Size(401, 46)
        Me.pnlSupplierLink.TabIndex = 13
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Window
        Me.Panel3.Controls.Add(Me.lnkSupplier3)
        Me.Panel3.Controls.Add(Me.lnkSupplier2)
        Me.Panel3.Controls.Add(Me.lnkSupplier1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(397, 42)
        Me.Panel3.TabIndex = 0
        '
        'lnkSupplier3
        '
        Me.lnkSupplier3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lnkSupplier3.LinkArea = New System.Windows.Forms.LinkArea(58, 150)
        Me.lnkSupplier3.Location = New System.Drawing.Point(0, 0)
        Me.lnkSupplier3.Name = "lnkSupplier3"
        Me.lnkSupplier3.Size = New System.Drawing.Size(397, 42)
        Me.lnkSupplier3.TabIndex = 3
        Me.lnkSupplier3.Text = "All Internet orders need to be sent to"
        Me.lnkSupplier3.UseCompatibleTextRendering = True
        '
        'lnkSupplier2
        '
        Me.lnkSupplier2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lnkSupplier2.LinkArea = New System.Windows.Forms.LinkArea(42, 100)
        Me.lnkSupplier2.Location = New System.Drawing.Point(0, 0)
        Me.lnkSupplier2.Name = "lnkSupplier2"
        Me.lnkSupplier2.Size = New System.Drawing.Size(397, 42)
        Me.lnkSupplier2.TabIndex = 2
        Me.lnkSupplier2.TabStop = True
        Me.lnkSupplier2.Text = "All Internet orders which do not adhere with rules bellow need to be sent to"
        Me.lnkSupplier2.UseCompatibleTextRendering = True
        '
        'lnkSupplier1
        '
        Me.lnkSupplier1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lnkSupplier1.LinkArea = New System.Windows.Forms.LinkArea(40, 100)
        Me.lnkSupplier1.Location = New System.Drawing.Point(0, 0)
        Me.lnkSupplier1.Name = "lnkSupplier1"
        Me.lnkSupplier1.Size = New System.Drawing.Size(397, 42)
        Me.lnkSupplier1.TabIndex = 0
        Me.lnkSupplier1.TabStop = True
        Me.lnkSupplier1.Text = "All Internet orders which do not adhere with rules below"
        Me.lnkSupplier1.UseCompatibleTextRendering = True
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(226, 433)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 156
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(322, 433)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 155
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(11, 426)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 1)
        Me.GroupBox1.TabIndex = 157
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'frmFulfilmentSaleRule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(423, 478)
        Me.Controls.Add(Me.pnlSupplierLink)
        Me.Controls.Add(Me.pnlRule4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlRule2)
        Me.Controls.Add(Me.panelWiz)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFulfilmentSaleRule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "fulfilment sale rule"
        Me.panelWiz.ResumeLayout(False)
        Me.panelWiz.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlRule2.ResumeLayout(False)
        Me.panelRule.ResumeLayout(False)
        CType(Me.dgvRule2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRule4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.dgvRule4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSupplierLink.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents panelWiz As System.Windows.Forms.Panel
    Private WithEvents labelStep2 As System.Windows.Forms.Label
    Private WithEvents labelDescription As System.Windows.Forms.Label
    Private WithEvents pnlRule2 As System.Windows.Forms.Panel
    Private WithEvents panelRule As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents lstRules As System.Windows.Forms.ListView
    Friend WithEvents dgvRule2 As System.Windows.Forms.DataGridView
    Private WithEvents pnlSupplierLink As System.Windows.Forms.Panel
    Private WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lnkSupplier1 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents pnlRule4 As System.Windows.Forms.Panel
    Private WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents dgvRule4 As System.Windows.Forms.DataGridView
    Friend WithEvents lnkSupplier3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSupplier2 As System.Windows.Forms.LinkLabel
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private WithEvents Label1 As System.Windows.Forms.Label
End Class
