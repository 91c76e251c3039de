<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductCommissionSetup
    Inherits FormBase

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductCommissionSetup))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.cmbDateOption = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.bttSearch = New System.Windows.Forms.Button()
        Me.chkShowActiveProductOnly = New System.Windows.Forms.CheckBox()
        Me.txtProductSearch = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbProductCategory = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbProductDepartment = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpStaffCommissionAsOf = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvCommissionSetup = New System.Windows.Forms.DataGridView()
        Me.CMpaste = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PastToThisColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.bttClose = New System.Windows.Forms.Button()
        Me.bttCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCopyToClipboard = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        CType(Me.dgvCommissionSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMpaste.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.cmbDateOption)
        Me.pnlMain.Controls.Add(Me.GroupBox2)
        Me.pnlMain.Controls.Add(Me.bttSearch)
        Me.pnlMain.Controls.Add(Me.chkShowActiveProductOnly)
        Me.pnlMain.Controls.Add(Me.txtProductSearch)
        Me.pnlMain.Controls.Add(Me.Label4)
        Me.pnlMain.Controls.Add(Me.cmbProductCategory)
        Me.pnlMain.Controls.Add(Me.Label3)
        Me.pnlMain.Controls.Add(Me.cmbProductDepartment)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.dtpStaffCommissionAsOf)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Location = New System.Drawing.Point(12, 6)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(897, 98)
        Me.pnlMain.TabIndex = 0
        '
        'cmbDateOption
        '
        Me.cmbDateOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDateOption.FormattingEnabled = True
        Me.cmbDateOption.Items.AddRange(New Object() {Common.mCommon.TranslateText("Today", ""), Common.mCommon.TranslateText("Latest", ""), Common.mCommon.TranslateText("Specified Date", "")})
        Me.cmbDateOption.Location = New System.Drawing.Point(538, 34)
        Me.cmbDateOption.Name = "cmbDateOption"
        Me.cmbDateOption.Size = New System.Drawing.Size(146, 21)
        Me.cmbDateOption.TabIndex = 7
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(0, 95)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(896, 1)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        '
        'bttSearch
        '
        Me.bttSearch.BackgroundImage = My.Resources.Resources.ss_inner_button_active1
        Me.bttSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.bttSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bttSearch.Image = My.Resources.Resources.find_24x24
        Me.bttSearch.Location = New System.Drawing.Point(806, 7)
        Me.bttSearch.Name = "bttSearch"
        Me.bttSearch.Size = New System.Drawing.Size(90, 38)
        Me.bttSearch.TabIndex = 10
        Me.bttSearch.Text = "Search"
        Me.bttSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bttSearch.UseVisualStyleBackColor = True
        '
        'chkShowActiveProductOnly
        '
        Me.chkShowActiveProductOnly.Location = New System.Drawing.Point(-8, 60)
        Me.chkShowActiveProductOnly.Name = "chkShowActiveProductOnly"
        Me.chkShowActiveProductOnly.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkShowActiveProductOnly.Size = New System.Drawing.Size(159, 24)
        Me.chkShowActiveProductOnly.TabIndex = 9
        Me.chkShowActiveProductOnly.Text = "Show Active Product Only"
        Me.chkShowActiveProductOnly.UseVisualStyleBackColor = True
        '
        'txtProductSearch
        '
        Me.txtProductSearch.Location = New System.Drawing.Point(136, 34)
        Me.txtProductSearch.MaxLength = 50
        Me.txtProductSearch.Name = "txtProductSearch"
        Me.txtProductSearch.Size = New System.Drawing.Size(260, 20)
        Me.txtProductSearch.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Product Search:"
        '
        'cmbProductCategory
        '
        Me.cmbProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategory.FormattingEnabled = True
        Me.cmbProductCategory.Location = New System.Drawing.Point(538, 7)
        Me.cmbProductCategory.Name = "cmbProductCategory"
        Me.cmbProductCategory.Size = New System.Drawing.Size(260, 21)
        Me.cmbProductCategory.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(406, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Product Category:"
        '
        'cmbProductDepartment
        '
        Me.cmbProductDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductDepartment.FormattingEnabled = True
        Me.cmbProductDepartment.Location = New System.Drawing.Point(136, 7)
        Me.cmbProductDepartment.Name = "cmbProductDepartment"
        Me.cmbProductDepartment.Size = New System.Drawing.Size(260, 21)
        Me.cmbProductDepartment.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Product Department:"
        '
        'dtpStaffCommissionAsOf
        '
        Me.dtpStaffCommissionAsOf.CustomFormat = "dd/MMM/yyyy"
        Me.dtpStaffCommissionAsOf.Enabled = False
        Me.dtpStaffCommissionAsOf.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStaffCommissionAsOf.Location = New System.Drawing.Point(690, 34)
        Me.dtpStaffCommissionAsOf.Name = "dtpStaffCommissionAsOf"
        Me.dtpStaffCommissionAsOf.Size = New System.Drawing.Size(108, 20)
        Me.dtpStaffCommissionAsOf.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(406, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Staff Commission As Of:"
        '
        'dgvCommissionSetup
        '
        Me.dgvCommissionSetup.AllowUserToAddRows = False
        Me.dgvCommissionSetup.AllowUserToDeleteRows = False
        Me.dgvCommissionSetup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCommissionSetup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCommissionSetup.ContextMenuStrip = Me.CMpaste
        Me.dgvCommissionSetup.Location = New System.Drawing.Point(12, 108)
        Me.dgvCommissionSetup.Name = "dgvCommissionSetup"
        Me.dgvCommissionSetup.Size = New System.Drawing.Size(897, 353)
        Me.dgvCommissionSetup.TabIndex = 1
        '
        'CMpaste
        '
        Me.CMpaste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PastToThisColumnToolStripMenuItem})
        Me.CMpaste.Name = "CMpast"
        Me.CMpaste.Size = New System.Drawing.Size(211, 26)
        '
        'PastToThisColumnToolStripMenuItem
        '
        Me.PastToThisColumnToolStripMenuItem.Image = CType(resources.GetObject("PastToThisColumnToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PastToThisColumnToolStripMenuItem.Name = "PastToThisColumnToolStripMenuItem"
        Me.PastToThisColumnToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PastToThisColumnToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.PastToThisColumnToolStripMenuItem.Text = "Paste to this Column"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.bttClose)
        Me.Panel2.Controls.Add(Me.bttCancel)
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.btnCopyToClipboard)
        Me.Panel2.Location = New System.Drawing.Point(12, 463)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(897, 60)
        Me.Panel2.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(0, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(895, 1)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        '
        'bttClose
        '
        Me.bttClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttClose.BackgroundImage = My.Resources.Resources.ss_inner_button_active1
        Me.bttClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.bttClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bttClose.Image = My.Resources.Resources.exit_24x24
        Me.bttClose.Location = New System.Drawing.Point(806, 12)
        Me.bttClose.Name = "bttClose"
        Me.bttClose.Size = New System.Drawing.Size(90, 38)
        Me.bttClose.TabIndex = 3
        Me.bttClose.Text = "Close"
        Me.bttClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bttClose.UseVisualStyleBackColor = True
        '
        'bttCancel
        '
        Me.bttCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bttCancel.BackgroundImage = My.Resources.Resources.ss_inner_button_active1
        Me.bttCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.bttCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.bttCancel.Image = My.Resources.Resources.undo_24x24
        Me.bttCancel.Location = New System.Drawing.Point(712, 12)
        Me.bttCancel.Name = "bttCancel"
        Me.bttCancel.Size = New System.Drawing.Size(90, 38)
        Me.bttCancel.TabIndex = 2
        Me.bttCancel.Text = "Cancel"
        Me.bttCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bttCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = My.Resources.Resources.ss_inner_button_active1
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Image = My.Resources.Resources.disk_blue24x24
        Me.btnSave.Location = New System.Drawing.Point(616, 12)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCopyToClipboard
        '
        Me.btnCopyToClipboard.BackgroundImage = My.Resources.Resources.ss_inner_button_active1
        Me.btnCopyToClipboard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCopyToClipboard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCopyToClipboard.Image = My.Resources.Resources.ss_sub_save_folder
        Me.btnCopyToClipboard.Location = New System.Drawing.Point(0, 12)
        Me.btnCopyToClipboard.Name = "btnCopyToClipboard"
        Me.btnCopyToClipboard.Size = New System.Drawing.Size(148, 38)
        Me.btnCopyToClipboard.TabIndex = 0
        Me.btnCopyToClipboard.Text = "Copy To Clipboard"
        Me.btnCopyToClipboard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCopyToClipboard.UseVisualStyleBackColor = True
        '
        'frmProductCommissionSetup
        '
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(922, 524)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.dgvCommissionSetup)
        Me.Controls.Add(Me.pnlMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmProductCommissionSetup"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "product staff commission setup "
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.dgvCommissionSetup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMpaste.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents cmbProductDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStaffCommissionAsOf As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkShowActiveProductOnly As System.Windows.Forms.CheckBox
    Friend WithEvents txtProductSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents bttSearch As System.Windows.Forms.Button
    Friend WithEvents dgvCommissionSetup As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDateOption As System.Windows.Forms.ComboBox
    Friend WithEvents bttClose As System.Windows.Forms.Button
    Friend WithEvents bttCancel As System.Windows.Forms.Button
    Friend WithEvents CMpaste As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PastToThisColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
