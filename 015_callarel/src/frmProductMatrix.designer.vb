<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductMatrix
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductMatrix))
        Me.ZxczxcToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZxczxcToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtIMEI = New System.Windows.Forms.TextBox
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.pnlFunction = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnCopytoClipBoard = New System.Windows.Forms.Button
        Me.btnUndo = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.cbxConnectionActive = New System.Windows.Forms.CheckBox
        Me.cbxConnectionClawedBack = New System.Windows.Forms.CheckBox
        Me.cbxConnectionExpired = New System.Windows.Forms.CheckBox
        Me.cbxConnectionAll = New System.Windows.Forms.CheckBox
        Me.btnConnectionSearch = New System.Windows.Forms.Button
        Me.btnConnectionDocuments = New System.Windows.Forms.Button
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem
        Me.lblCountry = New System.Windows.Forms.Label
        Me.cmbCountry = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmbNetworkServiceProvider = New System.Windows.Forms.ComboBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.lblNetwork = New System.Windows.Forms.Label
        Me.cmbProductCategory = New System.Windows.Forms.ComboBox
        Me.lblProductCategory = New System.Windows.Forms.Label
        Me.cmbConnectionType = New System.Windows.Forms.ComboBox
        Me.lblConnectionType = New System.Windows.Forms.Label
        Me.cmbBusinessType = New System.Windows.Forms.ComboBox
        Me.lblBusinessType = New System.Windows.Forms.Label
        Me.cmbCommission = New System.Windows.Forms.ComboBox
        Me.cmbViewPriceAsOf = New System.Windows.Forms.ComboBox
        Me.lblCommissionName = New System.Windows.Forms.Label
        Me.lblViewPriceasof = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.dgvProductMatrix = New System.Windows.Forms.DataGridView
        Me.gbOption = New System.Windows.Forms.GroupBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RdoPriceViewExVat = New System.Windows.Forms.RadioButton
        Me.RdoCommissionView = New System.Windows.Forms.RadioButton
        Me.RdoPriceViewInVat = New System.Windows.Forms.RadioButton
        Me.RdoProfitView = New System.Windows.Forms.RadioButton
        Me.RdoCashbackView = New System.Windows.Forms.RadioButton
        Me.CMpaste = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PastToThisColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToThisRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlFunction.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.dgvProductMatrix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbOption.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.CMpaste.SuspendLayout()
        Me.SuspendLayout()
        '
        'ZxczxcToolStripMenuItem
        '
        Me.ZxczxcToolStripMenuItem.Name = "ZxczxcToolStripMenuItem"
        Me.ZxczxcToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ZxczxcToolStripMenuItem.Text = "History"
        '
        'ZxczxcToolStripMenuItem1
        '
        Me.ZxczxcToolStripMenuItem1.Name = "ZxczxcToolStripMenuItem1"
        Me.ZxczxcToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.ZxczxcToolStripMenuItem1.Text = "zxczxc"
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(136, 72)
        Me.TextBox3.MaxLength = 50
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(216, 24)
        Me.TextBox3.TabIndex = 140
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 17)
        Me.Label8.TabIndex = 141
        Me.Label8.Text = "Password2:"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(136, 47)
        Me.TextBox2.MaxLength = 50
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(216, 24)
        Me.TextBox2.TabIndex = 138
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 17)
        Me.Label6.TabIndex = 139
        Me.Label6.Text = "Password1:"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(137, 23)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(216, 22)
        Me.TextBox5.TabIndex = 116
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 17)
        Me.Label2.TabIndex = 117
        Me.Label2.Text = "User Name:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Security Details:"
        '
        'txtIMEI
        '
        Me.txtIMEI.Location = New System.Drawing.Point(77, 51)
        Me.txtIMEI.Name = "txtIMEI"
        Me.txtIMEI.Size = New System.Drawing.Size(150, 22)
        Me.txtIMEI.TabIndex = 5
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Location = New System.Drawing.Point(374, 51)
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(150, 22)
        Me.txtPhoneNumber.TabIndex = 6
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(42, 54)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(29, 13)
        Me.Label29.TabIndex = 7
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(291, 154)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(78, 13)
        Me.Label30.TabIndex = 8
        '
        'pnlFunction
        '
        Me.pnlFunction.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFunction.Controls.Add(Me.Panel9)
        Me.pnlFunction.Controls.Add(Me.btnCopytoClipBoard)
        Me.pnlFunction.Controls.Add(Me.btnUndo)
        Me.pnlFunction.Controls.Add(Me.btnSave)
        Me.pnlFunction.Controls.Add(Me.btnCancel)
        Me.pnlFunction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFunction.Location = New System.Drawing.Point(13, 710)
        Me.pnlFunction.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlFunction.Name = "pnlFunction"
        Me.pnlFunction.Size = New System.Drawing.Size(1283, 77)
        Me.pnlFunction.TabIndex = 1
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1283, 13)
        Me.Panel9.TabIndex = 21
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 12)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(1283, 1)
        Me.GroupBox1.TabIndex = 233
        Me.GroupBox1.TabStop = False
        '
        'btnCopytoClipBoard
        '
        Me.btnCopytoClipBoard.BackgroundImage = CType(resources.GetObject("btnCopytoClipBoard.BackgroundImage"), System.Drawing.Image)
        Me.btnCopytoClipBoard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCopytoClipBoard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCopytoClipBoard.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCopytoClipBoard.Image = WinResourceFile.ss_sub_save_folder
        Me.btnCopytoClipBoard.Location = New System.Drawing.Point(0, 27)
        Me.btnCopytoClipBoard.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCopytoClipBoard.Name = "btnCopytoClipBoard"
        Me.btnCopytoClipBoard.Size = New System.Drawing.Size(120, 50)
        Me.btnCopytoClipBoard.TabIndex = 20
        Me.btnCopytoClipBoard.Text = "Copy to Clipboard"
        Me.btnCopytoClipBoard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnUndo
        '
        Me.btnUndo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndo.BackgroundImage = CType(resources.GetObject("btnUndo.BackgroundImage"), System.Drawing.Image)
        Me.btnUndo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUndo.Image = WinResourceFile.undo_24x24
        Me.btnUndo.Location = New System.Drawing.Point(1035, 27)
        Me.btnUndo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(120, 50)
        Me.btnUndo.TabIndex = 17
        Me.btnUndo.Text = "Cancel"
        Me.btnUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(907, 27)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 50)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(1163, 27)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 50)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cbxConnectionActive
        '
        Me.cbxConnectionActive.AutoSize = True
        Me.cbxConnectionActive.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.cbxConnectionActive.Checked = True
        Me.cbxConnectionActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxConnectionActive.Location = New System.Drawing.Point(45, 13)
        Me.cbxConnectionActive.Name = "cbxConnectionActive"
        Me.cbxConnectionActive.Size = New System.Drawing.Size(56, 17)
        Me.cbxConnectionActive.TabIndex = 0
        Me.cbxConnectionActive.Text = "Active"
        Me.cbxConnectionActive.UseVisualStyleBackColor = False
        '
        'cbxConnectionClawedBack
        '
        Me.cbxConnectionClawedBack.AutoSize = True
        Me.cbxConnectionClawedBack.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.cbxConnectionClawedBack.Location = New System.Drawing.Point(180, 13)
        Me.cbxConnectionClawedBack.Name = "cbxConnectionClawedBack"
        Me.cbxConnectionClawedBack.Size = New System.Drawing.Size(89, 17)
        Me.cbxConnectionClawedBack.TabIndex = 1
        Me.cbxConnectionClawedBack.Text = "calritro connect"
        Me.cbxConnectionClawedBack.UseVisualStyleBackColor = False
        '
        'cbxConnectionExpired
        '
        Me.cbxConnectionExpired.AutoSize = True
        Me.cbxConnectionExpired.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.cbxConnectionExpired.Location = New System.Drawing.Point(345, 13)
        Me.cbxConnectionExpired.Name = "cbxConnectionExpired"
        Me.cbxConnectionExpired.Size = New System.Drawing.Size(61, 17)
        Me.cbxConnectionExpired.TabIndex = 2
        Me.cbxConnectionExpired.Text = "Expired"
        Me.cbxConnectionExpired.UseVisualStyleBackColor = False
        '
        'cbxConnectionAll
        '
        Me.cbxConnectionAll.AutoSize = True
        Me.cbxConnectionAll.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.cbxConnectionAll.Location = New System.Drawing.Point(486, 13)
        Me.cbxConnectionAll.Name = "cbxConnectionAll"
        Me.cbxConnectionAll.Size = New System.Drawing.Size(37, 17)
        Me.cbxConnectionAll.TabIndex = 3
        Me.cbxConnectionAll.Text = "All"
        Me.cbxConnectionAll.UseVisualStyleBackColor = False
        '
        'btnConnectionSearch
        '
        Me.btnConnectionSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnectionSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnectionSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConnectionSearch.Location = New System.Drawing.Point(612, 6)
        Me.btnConnectionSearch.Name = "btnConnectionSearch"
        Me.btnConnectionSearch.Size = New System.Drawing.Size(94, 32)
        Me.btnConnectionSearch.TabIndex = 4
        Me.btnConnectionSearch.Text = "Search"
        Me.btnConnectionSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConnectionSearch.UseVisualStyleBackColor = True
        '
        'btnConnectionDocuments
        '
        Me.btnConnectionDocuments.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConnectionDocuments.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConnectionDocuments.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConnectionDocuments.Location = New System.Drawing.Point(612, 51)
        Me.btnConnectionDocuments.Name = "btnConnectionDocuments"
        Me.btnConnectionDocuments.Size = New System.Drawing.Size(94, 32)
        Me.btnConnectionDocuments.TabIndex = 9
        Me.btnConnectionDocuments.Text = "Documents"
        Me.btnConnectionDocuments.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConnectionDocuments.UseVisualStyleBackColor = True
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.AutoSize = False
        Me.ToolStripMenuItem1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(90, 22)
        Me.ToolStripMenuItem1.Text = "History"
        Me.ToolStripMenuItem1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem2.Text = "New Sale"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem3.Text = "Open Sale"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem4.Text = "New Sale"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem5.Text = "Open Sale"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem6.Text = "New Sale"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem7.Text = "Open Sale"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem8.Text = "New Sale"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem9.Text = "Open Sale"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem10.Text = "New Sale"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem11.Text = "Open Sale"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Image = WinResourceFile.add_24x24_
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem12.Text = "New Sale"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Image = WinResourceFile.folder_view_24x24
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripMenuItem13.Text = "Open Sale"
        '
        'lblCountry
        '
        Me.lblCountry.Location = New System.Drawing.Point(0, 12)
        Me.lblCountry.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(160, 22)
        Me.lblCountry.TabIndex = 155
        Me.lblCountry.Text = "Country:"
        '
        'cmbCountry
        '
        Me.cmbCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCountry.Location = New System.Drawing.Point(181, 9)
        Me.cmbCountry.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(375, 25)
        Me.cmbCountry.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.cmbNetworkServiceProvider)
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.dtpDate)
        Me.Panel1.Controls.Add(Me.lblNetwork)
        Me.Panel1.Controls.Add(Me.cmbProductCategory)
        Me.Panel1.Controls.Add(Me.lblProductCategory)
        Me.Panel1.Controls.Add(Me.cmbConnectionType)
        Me.Panel1.Controls.Add(Me.lblConnectionType)
        Me.Panel1.Controls.Add(Me.cmbBusinessType)
        Me.Panel1.Controls.Add(Me.lblBusinessType)
        Me.Panel1.Controls.Add(Me.cmbCommission)
        Me.Panel1.Controls.Add(Me.cmbViewPriceAsOf)
        Me.Panel1.Controls.Add(Me.lblCommissionName)
        Me.Panel1.Controls.Add(Me.lblViewPriceasof)
        Me.Panel1.Controls.Add(Me.lblCountry)
        Me.Panel1.Controls.Add(Me.cmbCountry)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(13, 13)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1283, 141)
        Me.Panel1.TabIndex = 156
        '
        'cmbNetworkServiceProvider
        '
        Me.cmbNetworkServiceProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetworkServiceProvider.Location = New System.Drawing.Point(181, 42)
        Me.cmbNetworkServiceProvider.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbNetworkServiceProvider.Name = "cmbNetworkServiceProvider"
        Me.cmbNetworkServiceProvider.Size = New System.Drawing.Size(375, 25)
        Me.cmbNetworkServiceProvider.TabIndex = 2
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(1159, 8)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(120, 50)
        Me.btnSearch.TabIndex = 14
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dtpDate
        '
        Me.dtpDate.Checked = False
        Me.dtpDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(957, 75)
        Me.dtpDate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(184, 24)
        Me.dtpDate.TabIndex = 8
        '
        'lblNetwork
        '
        Me.lblNetwork.Location = New System.Drawing.Point(0, 44)
        Me.lblNetwork.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNetwork.Name = "lblNetwork"
        Me.lblNetwork.Size = New System.Drawing.Size(227, 22)
        Me.lblNetwork.TabIndex = 169
        Me.lblNetwork.Text = "Network/Service Provider:"
        '
        'cmbProductCategory
        '
        Me.cmbProductCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProductCategory.Location = New System.Drawing.Point(181, 76)
        Me.cmbProductCategory.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbProductCategory.Name = "cmbProductCategory"
        Me.cmbProductCategory.Size = New System.Drawing.Size(375, 25)
        Me.cmbProductCategory.TabIndex = 3
        '
        'lblProductCategory
        '
        Me.lblProductCategory.Location = New System.Drawing.Point(0, 78)
        Me.lblProductCategory.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProductCategory.Name = "lblProductCategory"
        Me.lblProductCategory.Size = New System.Drawing.Size(160, 22)
        Me.lblProductCategory.TabIndex = 167
        Me.lblProductCategory.Text = "Product Category:"
        '
        'cmbConnectionType
        '
        Me.cmbConnectionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConnectionType.Location = New System.Drawing.Point(764, 8)
        Me.cmbConnectionType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbConnectionType.Name = "cmbConnectionType"
        Me.cmbConnectionType.Size = New System.Drawing.Size(375, 25)
        Me.cmbConnectionType.TabIndex = 5
        '
        'lblConnectionType
        '
        Me.lblConnectionType.Location = New System.Drawing.Point(589, 9)
        Me.lblConnectionType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblConnectionType.Name = "lblConnectionType"
        Me.lblConnectionType.Size = New System.Drawing.Size(160, 22)
        Me.lblConnectionType.TabIndex = 165
        Me.lblConnectionType.Text = "Connection Type:"
        '
        'cmbBusinessType
        '
        Me.cmbBusinessType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBusinessType.Location = New System.Drawing.Point(764, 41)
        Me.cmbBusinessType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbBusinessType.Name = "cmbBusinessType"
        Me.cmbBusinessType.Size = New System.Drawing.Size(375, 25)
        Me.cmbBusinessType.TabIndex = 6
        '
        'lblBusinessType
        '
        Me.lblBusinessType.Location = New System.Drawing.Point(589, 42)
        Me.lblBusinessType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBusinessType.Name = "lblBusinessType"
        Me.lblBusinessType.Size = New System.Drawing.Size(160, 22)
        Me.lblBusinessType.TabIndex = 163
        Me.lblBusinessType.Text = "Business Type:"
        '
        'cmbCommission
        '
        Me.cmbCommission.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCommission.Location = New System.Drawing.Point(181, 110)
        Me.cmbCommission.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbCommission.Name = "cmbCommission"
        Me.cmbCommission.Size = New System.Drawing.Size(375, 25)
        Me.cmbCommission.TabIndex = 4
        '
        'cmbViewPriceAsOf
        '
        Me.cmbViewPriceAsOf.DisplayMember = "1"
        Me.cmbViewPriceAsOf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbViewPriceAsOf.Items.AddRange(New Object() {"Today", "Latest", "Specified Date"})
        Me.cmbViewPriceAsOf.Location = New System.Drawing.Point(764, 75)
        Me.cmbViewPriceAsOf.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbViewPriceAsOf.Name = "cmbViewPriceAsOf"
        Me.cmbViewPriceAsOf.Size = New System.Drawing.Size(184, 25)
        Me.cmbViewPriceAsOf.TabIndex = 7
        '
        'lblCommissionName
        '
        Me.lblCommissionName.Location = New System.Drawing.Point(0, 112)
        Me.lblCommissionName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCommissionName.Name = "lblCommissionName"
        Me.lblCommissionName.Size = New System.Drawing.Size(160, 22)
        Me.lblCommissionName.TabIndex = 159
        Me.lblCommissionName.Text = "Commission Name:"
        '
        'lblViewPriceasof
        '
        Me.lblViewPriceasof.Location = New System.Drawing.Point(589, 76)
        Me.lblViewPriceasof.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblViewPriceasof.Name = "lblViewPriceasof"
        Me.lblViewPriceasof.Size = New System.Drawing.Size(160, 22)
        Me.lblViewPriceasof.TabIndex = 157
        Me.lblViewPriceasof.Text = "View Prices as of :"
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(13, 154)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1283, 556)
        Me.Panel2.TabIndex = 157
        '
        'Panel3
        '
        Me.Panel3.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.gbOption)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1283, 556)
        Me.Panel3.TabIndex = 13
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.dgvProductMatrix)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 63)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Panel6.Size = New System.Drawing.Size(1283, 493)
        Me.Panel6.TabIndex = 236
        '
        'dgvProductMatrix
        '
        Me.dgvProductMatrix.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductMatrix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProductMatrix.Location = New System.Drawing.Point(0, 8)
        Me.dgvProductMatrix.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvProductMatrix.Name = "dgvProductMatrix"
        Me.dgvProductMatrix.RowHeadersVisible = False
        Me.dgvProductMatrix.RowHeadersWidth = 22
        Me.dgvProductMatrix.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvProductMatrix.Size = New System.Drawing.Size(1283, 485)
        Me.dgvProductMatrix.TabIndex = 15
        '
        'gbOption
        '
        Me.gbOption.BackColor = System.Drawing.Color.Transparent
        Me.gbOption.Controls.Add(Me.Panel4)
        Me.gbOption.Controls.Add(Me.RdoPriceViewExVat)
        Me.gbOption.Controls.Add(Me.RdoCommissionView)
        Me.gbOption.Controls.Add(Me.RdoPriceViewInVat)
        Me.gbOption.Controls.Add(Me.RdoProfitView)
        Me.gbOption.Controls.Add(Me.RdoCashbackView)
        Me.gbOption.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbOption.Location = New System.Drawing.Point(0, 0)
        Me.gbOption.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbOption.Name = "gbOption"
        Me.gbOption.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.gbOption.Size = New System.Drawing.Size(1283, 63)
        Me.gbOption.TabIndex = 234
        Me.gbOption.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.GroupBox2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(4, 46)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1275, 13)
        Me.Panel4.TabIndex = 15
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(1275, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'RdoPriceViewExVat
        '
        Me.RdoPriceViewExVat.BackColor = System.Drawing.Color.Transparent
        Me.RdoPriceViewExVat.Location = New System.Drawing.Point(216, 14)
        Me.RdoPriceViewExVat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RdoPriceViewExVat.Name = "RdoPriceViewExVat"
        Me.RdoPriceViewExVat.Size = New System.Drawing.Size(269, 22)
        Me.RdoPriceViewExVat.TabIndex = 10
        Me.RdoPriceViewExVat.Text = "Price View (Ex. Tax)   "
        Me.RdoPriceViewExVat.UseVisualStyleBackColor = False
        '
        'RdoCommissionView
        '
        Me.RdoCommissionView.BackColor = System.Drawing.Color.Transparent
        Me.RdoCommissionView.Location = New System.Drawing.Point(781, 14)
        Me.RdoCommissionView.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RdoCommissionView.Name = "RdoCommissionView"
        Me.RdoCommissionView.Size = New System.Drawing.Size(260, 22)
        Me.RdoCommissionView.TabIndex = 12
        Me.RdoCommissionView.Text = "Commission View  "
        Me.RdoCommissionView.UseVisualStyleBackColor = False
        '
        'RdoPriceViewInVat
        '
        Me.RdoPriceViewInVat.BackColor = System.Drawing.Color.Transparent
        Me.RdoPriceViewInVat.Location = New System.Drawing.Point(493, 14)
        Me.RdoPriceViewInVat.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RdoPriceViewInVat.Name = "RdoPriceViewInVat"
        Me.RdoPriceViewInVat.Size = New System.Drawing.Size(280, 22)
        Me.RdoPriceViewInVat.TabIndex = 11
        Me.RdoPriceViewInVat.Text = "Price View (Inc. Tax)   "
        Me.RdoPriceViewInVat.UseVisualStyleBackColor = False
        '
        'RdoProfitView
        '
        Me.RdoProfitView.BackColor = System.Drawing.Color.Transparent
        Me.RdoProfitView.Checked = True
        Me.RdoProfitView.Location = New System.Drawing.Point(4, 14)
        Me.RdoProfitView.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RdoProfitView.Name = "RdoProfitView"
        Me.RdoProfitView.Size = New System.Drawing.Size(204, 22)
        Me.RdoProfitView.TabIndex = 9
        Me.RdoProfitView.TabStop = True
        Me.RdoProfitView.Text = "Profit View"
        Me.RdoProfitView.UseVisualStyleBackColor = False
        '
        'RdoCashbackView
        '
        Me.RdoCashbackView.BackColor = System.Drawing.Color.Transparent
        Me.RdoCashbackView.Location = New System.Drawing.Point(1049, 16)
        Me.RdoCashbackView.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.RdoCashbackView.Name = "RdoCashbackView"
        Me.RdoCashbackView.Size = New System.Drawing.Size(225, 22)
        Me.RdoCashbackView.TabIndex = 13
        Me.RdoCashbackView.Text = "Cash Back View  "
        Me.RdoCashbackView.UseVisualStyleBackColor = False
        '
        'CMpaste
        '
        Me.CMpaste.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.CMpaste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PastToThisColumnToolStripMenuItem, Me.PasteToThisRowToolStripMenuItem})
        Me.CMpaste.Name = "CMpast"
        Me.CMpaste.Size = New System.Drawing.Size(290, 56)
        '
        'PastToThisColumnToolStripMenuItem
        '
        Me.PastToThisColumnToolStripMenuItem.Image = CType(resources.GetObject("PastToThisColumnToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PastToThisColumnToolStripMenuItem.Name = "PastToThisColumnToolStripMenuItem"
        Me.PastToThisColumnToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PastToThisColumnToolStripMenuItem.Size = New System.Drawing.Size(289, 26)
        Me.PastToThisColumnToolStripMenuItem.Text = "Paste to this Column"
        '
        'PasteToThisRowToolStripMenuItem
        '
        Me.PasteToThisRowToolStripMenuItem.Image = WinResourceFile.document_into_24x24
        Me.PasteToThisRowToolStripMenuItem.Name = "PasteToThisRowToolStripMenuItem"
        Me.PasteToThisRowToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToThisRowToolStripMenuItem.Size = New System.Drawing.Size(289, 26)
        Me.PasteToThisRowToolStripMenuItem.Text = "Paste to this Row "
        '
        'frmProductMatrix
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1309, 800)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlFunction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimumSize = New System.Drawing.Size(1306, 802)
        Me.Name = "frmProductMatrix"
        Me.Padding = New System.Windows.Forms.Padding(13, 13, 13, 13)
        Me.Text = "product matrix"
        Me.pnlFunction.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.dgvProductMatrix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbOption.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.CMpaste.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFunction As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxConnectionActive As System.Windows.Forms.CheckBox
    Friend WithEvents cbxConnectionClawedBack As System.Windows.Forms.CheckBox
    Friend WithEvents cbxConnectionExpired As System.Windows.Forms.CheckBox
    Friend WithEvents cbxConnectionAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnConnectionSearch As System.Windows.Forms.Button
    Friend WithEvents txtIMEI As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btnConnectionDocuments As System.Windows.Forms.Button
    Friend WithEvents ZxczxcToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZxczxcToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents HistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Private Sub dgvDealerNetworks_CellToolTipTextChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents cmbCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblNetwork As System.Windows.Forms.Label
    Friend WithEvents cmbProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblProductCategory As System.Windows.Forms.Label
    Friend WithEvents cmbConnectionType As System.Windows.Forms.ComboBox
    Friend WithEvents lblConnectionType As System.Windows.Forms.Label
    Friend WithEvents cmbBusinessType As System.Windows.Forms.ComboBox
    Friend WithEvents lblBusinessType As System.Windows.Forms.Label
    Friend WithEvents cmbCommission As System.Windows.Forms.ComboBox
    Friend WithEvents cmbViewPriceAsOf As System.Windows.Forms.ComboBox
    Friend WithEvents lblCommissionName As System.Windows.Forms.Label
    Friend WithEvents cmbNetworkServiceProvider As System.Windows.Forms.ComboBox
    Friend WithEvents lblViewPriceasof As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgvProductMatrix As System.Windows.Forms.DataGridView
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents CMpaste As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PastToThisColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCopytoClipBoard As System.Windows.Forms.Button
    Friend WithEvents gbOption As System.Windows.Forms.GroupBox
    Friend WithEvents RdoPriceViewExVat As System.Windows.Forms.RadioButton
    Friend WithEvents RdoCommissionView As System.Windows.Forms.RadioButton
    Friend WithEvents RdoPriceViewInVat As System.Windows.Forms.RadioButton
    Friend WithEvents RdoProfitView As System.Windows.Forms.RadioButton
    Friend WithEvents RdoCashbackView As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PasteToThisRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
