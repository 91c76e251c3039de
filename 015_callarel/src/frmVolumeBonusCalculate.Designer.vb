<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVolumeBonusCalculate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVolumeBonusCalculate))
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.btnCancelSearch = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.chkSelect = New System.Windows.Forms.CheckBox()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlBasicSearch = New System.Windows.Forms.Panel()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.llAdvance = New System.Windows.Forms.LinkLabel()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSelectedDealers = New System.Windows.Forms.TextBox()
        Me.btnDealer = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbDealerCategory = New System.Windows.Forms.ComboBox()
        Me.cmbYear = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmbMonth = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlAdvanceSearch = New System.Windows.Forms.Panel()
        Me.clstNetwork = New System.Windows.Forms.CheckedListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbAccountManager = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dgvResults = New System.Windows.Forms.DataGridView()
        Me.pnlFooter.SuspendLayout
        Me.Panel9.SuspendLayout
        Me.pnlBasicSearch.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.pnlAdvanceSearch.SuspendLayout
        CType(Me.dgvResults,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnCancelSearch)
        Me.pnlFooter.Controls.Add(Me.lblMsg)
        Me.pnlFooter.Controls.Add(Me.chkSelect)
        Me.pnlFooter.Controls.Add(Me.btnSelect)
        Me.pnlFooter.Controls.Add(Me.Panel9)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlFooter.Location = New System.Drawing.Point(10, 448)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(767, 55)
        Me.pnlFooter.TabIndex = 6
        '
        'btnCancelSearch
        '
        Me.btnCancelSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnCancelSearch.BackgroundImage = CType(resources.GetObject("btnCancelSearch.BackgroundImage"),System.Drawing.Image)
        Me.btnCancelSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelSearch.Image = CType(resources.GetObject("btnCancelSearch.Image"),System.Drawing.Image)
        Me.btnCancelSearch.Location = New System.Drawing.Point(577, 17)
        Me.btnCancelSearch.Name = "btnCancelSearch"
        Me.btnCancelSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnCancelSearch.TabIndex = 306
        Me.btnCancelSearch.Text = "Cancel"
        Me.btnCancelSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = true
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblMsg.Location = New System.Drawing.Point(117, 17)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(143, 13)
        Me.lblMsg.TabIndex = 305
        Me.lblMsg.Text = "0 Dealers Listed / 0 Selected"
        '
        'chkSelect
        '
        Me.chkSelect.AutoSize = true
        Me.chkSelect.Enabled = false
        Me.chkSelect.Location = New System.Drawing.Point(0, 16)
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Size = New System.Drawing.Size(69, 17)
        Me.chkSelect.TabIndex = 304
        Me.chkSelect.Text = "Select All"
        Me.chkSelect.UseVisualStyleBackColor = true
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackColor = System.Drawing.Color.Transparent
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"),System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(477, 17)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 3
        Me.btnSelect.Text = "Calculate && Update"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelect.UseVisualStyleBackColor = false
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(767, 10)
        Me.Panel9.TabIndex = 13
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(767, 1)
        Me.GroupBox1.TabIndex = 233
        Me.GroupBox1.TabStop = false
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"),System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(677, 17)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlBasicSearch
        '
        Me.pnlBasicSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlBasicSearch.Controls.Add(Me.btnSearch)
        Me.pnlBasicSearch.Controls.Add(Me.llAdvance)
        Me.pnlBasicSearch.Controls.Add(Me.btnClear)
        Me.pnlBasicSearch.Controls.Add(Me.Label2)
        Me.pnlBasicSearch.Controls.Add(Me.txtSelectedDealers)
        Me.pnlBasicSearch.Controls.Add(Me.btnDealer)
        Me.pnlBasicSearch.Controls.Add(Me.Label1)
        Me.pnlBasicSearch.Controls.Add(Me.cmbDealerCategory)
        Me.pnlBasicSearch.Controls.Add(Me.cmbYear)
        Me.pnlBasicSearch.Controls.Add(Me.Label27)
        Me.pnlBasicSearch.Controls.Add(Me.cmbMonth)
        Me.pnlBasicSearch.Controls.Add(Me.Label26)
        Me.pnlBasicSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBasicSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlBasicSearch.Location = New System.Drawing.Point(10, 10)
        Me.pnlBasicSearch.Name = "pnlBasicSearch"
        Me.pnlBasicSearch.Size = New System.Drawing.Size(767, 109)
        Me.pnlBasicSearch.TabIndex = 4
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"),System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = WinResourceFile.find_24x24
        Me.btnSearch.Location = New System.Drawing.Point(669, 5)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 321
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'llAdvance
        '
        Me.llAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llAdvance.Location = New System.Drawing.Point(3, 89)
        Me.llAdvance.Name = "llAdvance"
        Me.llAdvance.Size = New System.Drawing.Size(95, 18)
        Me.llAdvance.TabIndex = 320
        Me.llAdvance.TabStop = true
        Me.llAdvance.Text = "Advanced >>"
        '
        'btnClear
        '
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"),System.Drawing.Image)
        Me.btnClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClear.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnClear.Location = New System.Drawing.Point(423, 32)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(32, 30)
        Me.btnClear.TabIndex = 318
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(3, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 319
        Me.Label2.Text = "Dealer:"
        '
        'txtSelectedDealers
        '
        Me.txtSelectedDealers.BackColor = System.Drawing.SystemColors.Window
        Me.txtSelectedDealers.Location = New System.Drawing.Point(97, 32)
        Me.txtSelectedDealers.Multiline = true
        Me.txtSelectedDealers.Name = "txtSelectedDealers"
        Me.txtSelectedDealers.ReadOnly = true
        Me.txtSelectedDealers.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelectedDealers.Size = New System.Drawing.Size(281, 56)
        Me.txtSelectedDealers.TabIndex = 316
        '
        'btnDealer
        '
        Me.btnDealer.BackgroundImage = CType(resources.GetObject("btnDealer.BackgroundImage"),System.Drawing.Image)
        Me.btnDealer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDealer.Image = WinResourceFile.businessman_find24x24
        Me.btnDealer.Location = New System.Drawing.Point(390, 32)
        Me.btnDealer.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDealer.Name = "btnDealer"
        Me.btnDealer.Size = New System.Drawing.Size(30, 30)
        Me.btnDealer.TabIndex = 317
        Me.btnDealer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 315
        Me.Label1.Text = "Dealer Category:"
        '
        'cmbDealerCategory
        '
        Me.cmbDealerCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDealerCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbDealerCategory.Location = New System.Drawing.Point(97, 5)
        Me.cmbDealerCategory.MaxDropDownItems = 100
        Me.cmbDealerCategory.Name = "cmbDealerCategory"
        Me.cmbDealerCategory.Size = New System.Drawing.Size(281, 21)
        Me.cmbDealerCategory.TabIndex = 314
        '
        'cmbYear
        '
        Me.cmbYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbYear.Location = New System.Drawing.Point(530, 32)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(119, 21)
        Me.cmbYear.TabIndex = 312
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(479, 34)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(49, 17)
        Me.Label27.TabIndex = 311
        Me.Label27.Text = "Year:"
        '
        'cmbMonth
        '
        Me.cmbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonth.Location = New System.Drawing.Point(530, 5)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(119, 21)
        Me.cmbMonth.TabIndex = 310
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(479, 7)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 17)
        Me.Label26.TabIndex = 309
        Me.Label26.Text = "Month:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 208)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(767, 10)
        Me.Panel1.TabIndex = 17
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(767, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = false
        '
        'pnlAdvanceSearch
        '
        Me.pnlAdvanceSearch.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlAdvanceSearch.Controls.Add(Me.clstNetwork)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label4)
        Me.pnlAdvanceSearch.Controls.Add(Me.cmbAccountManager)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label7)
        Me.pnlAdvanceSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvanceSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlAdvanceSearch.Location = New System.Drawing.Point(10, 119)
        Me.pnlAdvanceSearch.Name = "pnlAdvanceSearch"
        Me.pnlAdvanceSearch.Size = New System.Drawing.Size(767, 89)
        Me.pnlAdvanceSearch.TabIndex = 16
        Me.pnlAdvanceSearch.Visible = false
        '
        'clstNetwork
        '
        Me.clstNetwork.CheckOnClick = true
        Me.clstNetwork.ColumnWidth = 165
        Me.clstNetwork.FormattingEnabled = true
        Me.clstNetwork.Location = New System.Drawing.Point(441, 7)
        Me.clstNetwork.Name = "clstNetwork"
        Me.clstNetwork.Size = New System.Drawing.Size(318, 68)
        Me.clstNetwork.TabIndex = 79
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(379, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 16)
        Me.Label4.TabIndex = 78
        Me.Label4.Text = "Network :"
        '
        'cmbAccountManager
        '
        Me.cmbAccountManager.DropDownHeight = 130
        Me.cmbAccountManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccountManager.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbAccountManager.IntegralHeight = false
        Me.cmbAccountManager.ItemHeight = 13
        Me.cmbAccountManager.Location = New System.Drawing.Point(97, 7)
        Me.cmbAccountManager.MaxDropDownItems = 100
        Me.cmbAccountManager.Name = "cmbAccountManager"
        Me.cmbAccountManager.Size = New System.Drawing.Size(267, 21)
        Me.cmbAccountManager.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(3, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "Account Manager:"
        '
        'dgvResults
        '
        Me.dgvResults.AllowUserToDeleteRows = false
        Me.dgvResults.AllowUserToResizeRows = false
        Me.dgvResults.ColumnHeadersHeight = 30
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvResults.Location = New System.Drawing.Point(10, 218)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.RowHeadersWidth = 22
        Me.dgvResults.Size = New System.Drawing.Size(767, 230)
        Me.dgvResults.StandardTab = true
        Me.dgvResults.TabIndex = 18
        '
        'frmVolumeBonusCalculate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 513)
        Me.Controls.Add(Me.dgvResults)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlAdvanceSearch)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlBasicSearch)
        Me.MinimumSize = New System.Drawing.Size(531, 421)
        Me.Name = "frmVolumeBonusCalculate"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "calculate volume bonus"
        Me.pnlFooter.ResumeLayout(false)
        Me.pnlFooter.PerformLayout
        Me.Panel9.ResumeLayout(false)
        Me.pnlBasicSearch.ResumeLayout(false)
        Me.pnlBasicSearch.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.pnlAdvanceSearch.ResumeLayout(false)
        Me.pnlAdvanceSearch.PerformLayout
        CType(Me.dgvResults,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlBasicSearch As System.Windows.Forms.Panel
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbDealerCategory As System.Windows.Forms.ComboBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSelectedDealers As System.Windows.Forms.TextBox
    Friend WithEvents btnDealer As System.Windows.Forms.Button
    Friend WithEvents llAdvance As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlAdvanceSearch As System.Windows.Forms.Panel
    Friend WithEvents clstNetwork As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbAccountManager As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancelSearch As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
End Class
