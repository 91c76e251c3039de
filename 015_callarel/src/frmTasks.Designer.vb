<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTasks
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTasks))
        Me.cmbAssignTo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.llAdvance = New System.Windows.Forms.LinkLabel()
        Me.dgvResult = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.btnRemindLater = New System.Windows.Forms.Button()
        Me.btnIgnore = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnAssignTo = New System.Windows.Forms.Button()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.pnlAdvance = New System.Windows.Forms.Panel()
        Me.chkShowCompletedTasks = New System.Windows.Forms.CheckBox()
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlAdvance.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbAssignTo
        '
        Me.cmbAssignTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAssignTo.FormattingEnabled = True
        Me.cmbAssignTo.Location = New System.Drawing.Point(81, 8)
        Me.cmbAssignTo.Name = "cmbAssignTo"
        Me.cmbAssignTo.Size = New System.Drawing.Size(194, 21)
        Me.cmbAssignTo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(2, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Assigned To:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Status:"
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Items.AddRange(New Object() {"Due Today", "Due Tommorow", "Due Specific Date Range"})
        Me.cmbStatus.Location = New System.Drawing.Point(81, 35)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(194, 21)
        Me.cmbStatus.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(573, 8)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'llAdvance
        '
        Me.llAdvance.AutoSize = True
        Me.llAdvance.BackColor = System.Drawing.Color.Transparent
        Me.llAdvance.Location = New System.Drawing.Point(2, 60)
        Me.llAdvance.Name = "llAdvance"
        Me.llAdvance.Size = New System.Drawing.Size(65, 13)
        Me.llAdvance.TabIndex = 6
        Me.llAdvance.TabStop = True
        Me.llAdvance.Text = "Advance>>"
        '
        'dgvResult
        '
        Me.dgvResult.AllowUserToAddRows = False
        Me.dgvResult.AllowUserToDeleteRows = False
        Me.dgvResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResult.Location = New System.Drawing.Point(10, 111)
        Me.dgvResult.Name = "dgvResult"
        Me.dgvResult.RowHeadersWidth = 22
        Me.dgvResult.Size = New System.Drawing.Size(751, 307)
        Me.dgvResult.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.lnkSelectNone)
        Me.Panel3.Controls.Add(Me.lnkSelectAll)
        Me.Panel3.Controls.Add(Me.btnRemindLater)
        Me.Panel3.Controls.Add(Me.btnIgnore)
        Me.Panel3.Controls.Add(Me.btnSelect)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Controls.Add(Me.btnAssignTo)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(10, 418)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(751, 77)
        Me.Panel3.TabIndex = 5
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.AutoSize = True
        Me.lnkSelectNone.Location = New System.Drawing.Point(50, 6)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkSelectNone.TabIndex = 160
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.AutoSize = True
        Me.lnkSelectAll.Location = New System.Drawing.Point(-3, 6)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkSelectAll.TabIndex = 159
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'btnRemindLater
        '
        Me.btnRemindLater.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRemindLater.BackgroundImage = CType(resources.GetObject("btnRemindLater.BackgroundImage"), System.Drawing.Image)
        Me.btnRemindLater.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRemindLater.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRemindLater.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemindLater.Image = WinResourceFile.remind_later
        Me.btnRemindLater.Location = New System.Drawing.Point(0, 36)
        Me.btnRemindLater.Name = "btnRemindLater"
        Me.btnRemindLater.Size = New System.Drawing.Size(90, 38)
        Me.btnRemindLater.TabIndex = 0
        Me.btnRemindLater.Text = "Remind Later"
        Me.btnRemindLater.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnIgnore
        '
        Me.btnIgnore.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnIgnore.BackgroundImage = CType(resources.GetObject("btnIgnore.BackgroundImage"), System.Drawing.Image)
        Me.btnIgnore.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnIgnore.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnIgnore.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIgnore.Image = WinResourceFile.Ignore
        Me.btnIgnore.Location = New System.Drawing.Point(192, 36)
        Me.btnIgnore.Name = "btnIgnore"
        Me.btnIgnore.Size = New System.Drawing.Size(90, 38)
        Me.btnIgnore.TabIndex = 2
        Me.btnIgnore.Text = "Ignore"
        Me.btnIgnore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(565, 36)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 3
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(3, 29)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(751, 1)
        Me.GroupBox2.TabIndex = 156
        Me.GroupBox2.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(661, 36)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAssignTo
        '
        Me.btnAssignTo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAssignTo.BackgroundImage = CType(resources.GetObject("btnAssignTo.BackgroundImage"), System.Drawing.Image)
        Me.btnAssignTo.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAssignTo.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAssignTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAssignTo.Image = WinResourceFile.assign_to
        Me.btnAssignTo.Location = New System.Drawing.Point(96, 36)
        Me.btnAssignTo.Name = "btnAssignTo"
        Me.btnAssignTo.Size = New System.Drawing.Size(90, 38)
        Me.btnAssignTo.TabIndex = 1
        Me.btnAssignTo.Text = "Assign To"
        Me.btnAssignTo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(322, 35)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(105, 21)
        Me.dtpFromDate.TabIndex = 157
        '
        'dtpToDate
        '
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDate.Location = New System.Drawing.Point(462, 35)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(105, 21)
        Me.dtpToDate.TabIndex = 158
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(281, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 159
        Me.Label3.Text = "From:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(433, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 13)
        Me.Label4.TabIndex = 160
        Me.Label4.Text = "To:"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Controls.Add(Me.cmbAssignTo)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.llAdvance)
        Me.pnlHeader.Controls.Add(Me.cmbStatus)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.dtpToDate)
        Me.pnlHeader.Controls.Add(Me.dtpFromDate)
        Me.pnlHeader.Controls.Add(Me.btnSearch)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(10, 10)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(751, 76)
        Me.pnlHeader.TabIndex = 162
        '
        'pnlAdvance
        '
        Me.pnlAdvance.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvance.Controls.Add(Me.chkShowCompletedTasks)
        Me.pnlAdvance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvance.Location = New System.Drawing.Point(10, 86)
        Me.pnlAdvance.Name = "pnlAdvance"
        Me.pnlAdvance.Size = New System.Drawing.Size(751, 25)
        Me.pnlAdvance.TabIndex = 163
        Me.pnlAdvance.Visible = False
        '
        'chkShowCompletedTasks
        '
        Me.chkShowCompletedTasks.AutoSize = True
        Me.chkShowCompletedTasks.Location = New System.Drawing.Point(0, 3)
        Me.chkShowCompletedTasks.Name = "chkShowCompletedTasks"
        Me.chkShowCompletedTasks.Size = New System.Drawing.Size(136, 17)
        Me.chkShowCompletedTasks.TabIndex = 0
        Me.chkShowCompletedTasks.Text = "Show Completed Tasks"
        Me.chkShowCompletedTasks.UseVisualStyleBackColor = True
        '
        'frmTasks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 505)
        Me.Controls.Add(Me.dgvResult)
        Me.Controls.Add(Me.pnlAdvance)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.Panel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmTasks"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "task"
        CType(Me.dgvResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlAdvance.ResumeLayout(False)
        Me.pnlAdvance.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbAssignTo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents llAdvance As System.Windows.Forms.LinkLabel
    Friend WithEvents dgvResult As System.Windows.Forms.DataGridView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAssignTo As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnRemindLater As System.Windows.Forms.Button
    Friend WithEvents btnIgnore As System.Windows.Forms.Button
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlAdvance As System.Windows.Forms.Panel
    Friend WithEvents chkShowCompletedTasks As System.Windows.Forms.CheckBox
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
End Class
