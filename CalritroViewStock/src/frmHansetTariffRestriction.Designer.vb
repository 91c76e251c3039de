<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHansetTariffRestriction
    Inherits Calritro.View.Common.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHansetTariffRestriction))
        Me.pnlSearchCriteria = New System.Windows.Forms.Panel()
        Me.cmbNetwork = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.gbTariffs = New System.Windows.Forms.GroupBox()
        Me.dgvTariffClass = New System.Windows.Forms.DataGridView()
        Me.gbServices = New System.Windows.Forms.GroupBox()
        Me.dgvHandsetCategory = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.chkDeselectAll = New System.Windows.Forms.CheckBox()
        Me.pnlSearchCriteria.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.gbTariffs.SuspendLayout()
        CType(Me.dgvTariffClass, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbServices.SuspendLayout()
        CType(Me.dgvHandsetCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSearchCriteria
        '
        Me.pnlSearchCriteria.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchCriteria.Controls.Add(Me.cmbNetwork)
        Me.pnlSearchCriteria.Controls.Add(Me.Label31)
        Me.pnlSearchCriteria.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchCriteria.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchCriteria.Name = "pnlSearchCriteria"
        Me.pnlSearchCriteria.Size = New System.Drawing.Size(725, 37)
        Me.pnlSearchCriteria.TabIndex = 0
        '
        'cmbNetwork
        '
        Me.cmbNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNetwork.FormattingEnabled = True
        Me.cmbNetwork.Location = New System.Drawing.Point(79, 10)
        Me.cmbNetwork.Name = "cmbNetwork"
        Me.cmbNetwork.Size = New System.Drawing.Size(209, 21)
        Me.cmbNetwork.TabIndex = 110
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(14, 13)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(59, 20)
        Me.Label31.TabIndex = 111
        Me.Label31.Text = "Network :"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.chkDeselectAll)
        Me.Panel3.Controls.Add(Me.chkSelectAll)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Controls.Add(Me.btnSave)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 430)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(725, 46)
        Me.Panel3.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(13, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(700, 1)
        Me.GroupBox1.TabIndex = 251
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(623, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 250
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(528, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 37
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'gbTariffs
        '
        Me.gbTariffs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbTariffs.BackColor = System.Drawing.Color.Transparent
        Me.gbTariffs.Controls.Add(Me.dgvTariffClass)
        Me.gbTariffs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbTariffs.Location = New System.Drawing.Point(12, 0)
        Me.gbTariffs.Name = "gbTariffs"
        Me.gbTariffs.Size = New System.Drawing.Size(333, 388)
        Me.gbTariffs.TabIndex = 236
        Me.gbTariffs.TabStop = False
        '
        'dgvTariffClass
        '
        Me.dgvTariffClass.AllowUserToAddRows = False
        Me.dgvTariffClass.AllowUserToDeleteRows = False
        Me.dgvTariffClass.AllowUserToResizeColumns = False
        Me.dgvTariffClass.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTariffClass.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTariffClass.Location = New System.Drawing.Point(6, 12)
        Me.dgvTariffClass.MultiSelect = False
        Me.dgvTariffClass.Name = "dgvTariffClass"
        Me.dgvTariffClass.RowHeadersWidth = 22
        Me.dgvTariffClass.Size = New System.Drawing.Size(320, 371)
        Me.dgvTariffClass.TabIndex = 3
        '
        'gbServices
        '
        Me.gbServices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbServices.BackColor = System.Drawing.Color.Transparent
        Me.gbServices.Controls.Add(Me.dgvHandsetCategory)
        Me.gbServices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbServices.Location = New System.Drawing.Point(351, 0)
        Me.gbServices.Name = "gbServices"
        Me.gbServices.Size = New System.Drawing.Size(362, 388)
        Me.gbServices.TabIndex = 237
        Me.gbServices.TabStop = False
        '
        'dgvHandsetCategory
        '
        Me.dgvHandsetCategory.AllowUserToAddRows = False
        Me.dgvHandsetCategory.AllowUserToDeleteRows = False
        Me.dgvHandsetCategory.AllowUserToResizeColumns = False
        Me.dgvHandsetCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvHandsetCategory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHandsetCategory.Location = New System.Drawing.Point(6, 12)
        Me.dgvHandsetCategory.MultiSelect = False
        Me.dgvHandsetCategory.Name = "dgvHandsetCategory"
        Me.dgvHandsetCategory.RowHeadersWidth = 22
        Me.dgvHandsetCategory.Size = New System.Drawing.Size(350, 371)
        Me.dgvHandsetCategory.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.gbServices)
        Me.Panel4.Controls.Add(Me.gbTariffs)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 37)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.Panel4.Size = New System.Drawing.Size(725, 393)
        Me.Panel4.TabIndex = 3
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(351, 8)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chkSelectAll.TabIndex = 252
        Me.chkSelectAll.Text = "Select All"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'chkDeselectAll
        '
        Me.chkDeselectAll.AutoSize = True
        Me.chkDeselectAll.Location = New System.Drawing.Point(426, 8)
        Me.chkDeselectAll.Name = "chkDeselectAll"
        Me.chkDeselectAll.Size = New System.Drawing.Size(81, 17)
        Me.chkDeselectAll.TabIndex = 253
        Me.chkDeselectAll.Text = "Deselect All"
        Me.chkDeselectAll.UseVisualStyleBackColor = True
        '
        'frmHansetTariffRestriction
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(725, 476)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnlSearchCriteria)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(731, 504)
        Me.Name = "frmHansetTariffRestriction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "handset/tariff restriction"
        Me.pnlSearchCriteria.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.gbTariffs.ResumeLayout(False)
        CType(Me.dgvTariffClass, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbServices.ResumeLayout(False)
        CType(Me.dgvHandsetCategory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlSearchCriteria As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents gbTariffs As System.Windows.Forms.GroupBox
    Friend WithEvents dgvTariffClass As System.Windows.Forms.DataGridView
    Friend WithEvents gbServices As System.Windows.Forms.GroupBox
    Friend WithEvents dgvHandsetCategory As System.Windows.Forms.DataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmbNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDeselectAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
End Class
