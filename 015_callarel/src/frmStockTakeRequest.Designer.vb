<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockTakeRequest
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockTakeRequest))
        Me.gbJobType = New System.Windows.Forms.GroupBox()
        Me.btnSchedule = New System.Windows.Forms.Button()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.rdAdHoc = New System.Windows.Forms.RadioButton()
        Me.rbRecurring = New System.Windows.Forms.RadioButton()
        Me.gbRequestType = New System.Windows.Forms.GroupBox()
        Me.rbRequestTypePartial = New System.Windows.Forms.RadioButton()
        Me.rbRequestTypeFull = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvSiteUser = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.gbDepartments = New System.Windows.Forms.GroupBox()
        Me.clbDepartment = New System.Windows.Forms.CheckedListBox()
        Me.gbSendRequestTo = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.tsSales = New System.Windows.Forms.ToolStrip()
        Me.tssbGenerate = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsmiGenerate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiGenerateAndRunNow = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbJobType.SuspendLayout()
        Me.gbRequestType.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvSiteUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.gbDepartments.SuspendLayout()
        Me.gbSendRequestTo.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.tsSales.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbJobType
        '
        Me.gbJobType.BackColor = System.Drawing.Color.Transparent
        Me.gbJobType.Controls.Add(Me.btnSchedule)
        Me.gbJobType.Controls.Add(Me.lblSummary)
        Me.gbJobType.Controls.Add(Me.rdAdHoc)
        Me.gbJobType.Controls.Add(Me.rbRecurring)
        Me.gbJobType.Location = New System.Drawing.Point(12, 12)
        Me.gbJobType.Name = "gbJobType"
        Me.gbJobType.Size = New System.Drawing.Size(428, 101)
        Me.gbJobType.TabIndex = 0
        Me.gbJobType.TabStop = False
        Me.gbJobType.Text = "Task Type"
        '
        'btnSchedule
        '
        Me.btnSchedule.BackgroundImage = CType(resources.GetObject("btnSchedule.BackgroundImage"), System.Drawing.Image)
        Me.btnSchedule.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSchedule.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSchedule.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSchedule.Location = New System.Drawing.Point(83, 38)
        Me.btnSchedule.Name = "btnSchedule"
        Me.btnSchedule.Size = New System.Drawing.Size(30, 21)
        Me.btnSchedule.TabIndex = 8
        Me.btnSchedule.Text = "..."
        Me.btnSchedule.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblSummary
        '
        Me.lblSummary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummary.Location = New System.Drawing.Point(23, 70)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(399, 24)
        Me.lblSummary.TabIndex = 3
        Me.lblSummary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdAdHoc
        '
        Me.rdAdHoc.AutoSize = True
        Me.rdAdHoc.Location = New System.Drawing.Point(6, 19)
        Me.rdAdHoc.Name = "rdAdHoc"
        Me.rdAdHoc.Size = New System.Drawing.Size(59, 17)
        Me.rdAdHoc.TabIndex = 1
        Me.rdAdHoc.TabStop = True
        Me.rdAdHoc.Text = "Ad-hoc"
        Me.rdAdHoc.UseVisualStyleBackColor = True
        '
        'rbRecurring
        '
        Me.rbRecurring.AutoSize = True
        Me.rbRecurring.Location = New System.Drawing.Point(6, 42)
        Me.rbRecurring.Name = "rbRecurring"
        Me.rbRecurring.Size = New System.Drawing.Size(71, 17)
        Me.rbRecurring.TabIndex = 0
        Me.rbRecurring.TabStop = True
        Me.rbRecurring.Text = "Recurring"
        Me.rbRecurring.UseVisualStyleBackColor = True
        '
        'gbRequestType
        '
        Me.gbRequestType.BackColor = System.Drawing.Color.Transparent
        Me.gbRequestType.Controls.Add(Me.rbRequestTypePartial)
        Me.gbRequestType.Controls.Add(Me.rbRequestTypeFull)
        Me.gbRequestType.Location = New System.Drawing.Point(446, 12)
        Me.gbRequestType.Name = "gbRequestType"
        Me.gbRequestType.Size = New System.Drawing.Size(174, 72)
        Me.gbRequestType.TabIndex = 1
        Me.gbRequestType.TabStop = False
        Me.gbRequestType.Text = "Request Type"
        '
        'rbRequestTypePartial
        '
        Me.rbRequestTypePartial.AutoSize = True
        Me.rbRequestTypePartial.Location = New System.Drawing.Point(6, 43)
        Me.rbRequestTypePartial.Name = "rbRequestTypePartial"
        Me.rbRequestTypePartial.Size = New System.Drawing.Size(110, 17)
        Me.rbRequestTypePartial.TabIndex = 3
        Me.rbRequestTypePartial.TabStop = True
        Me.rbRequestTypePartial.Text = "Partial Stock Take"
        Me.rbRequestTypePartial.UseVisualStyleBackColor = True
        '
        'rbRequestTypeFull
        '
        Me.rbRequestTypeFull.AutoSize = True
        Me.rbRequestTypeFull.Location = New System.Drawing.Point(6, 20)
        Me.rbRequestTypeFull.Name = "rbRequestTypeFull"
        Me.rbRequestTypeFull.Size = New System.Drawing.Size(96, 17)
        Me.rbRequestTypeFull.TabIndex = 2
        Me.rbRequestTypeFull.TabStop = True
        Me.rbRequestTypeFull.Text = "Full Stock Take"
        Me.rbRequestTypeFull.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.gbRequestType)
        Me.Panel1.Controls.Add(Me.gbJobType)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(632, 120)
        Me.Panel1.TabIndex = 0
        '
        'dgvSiteUser
        '
        Me.dgvSiteUser.AllowUserToAddRows = False
        Me.dgvSiteUser.AllowUserToDeleteRows = False
        Me.dgvSiteUser.AllowUserToResizeColumns = False
        Me.dgvSiteUser.AllowUserToResizeRows = False
        Me.dgvSiteUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvSiteUser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSiteUser.Location = New System.Drawing.Point(6, 20)
        Me.dgvSiteUser.Name = "dgvSiteUser"
        Me.dgvSiteUser.RowHeadersWidth = 22
        Me.dgvSiteUser.Size = New System.Drawing.Size(416, 147)
        Me.dgvSiteUser.StandardTab = True
        Me.dgvSiteUser.TabIndex = 8
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.gbDepartments)
        Me.Panel2.Controls.Add(Me.gbSendRequestTo)
        Me.Panel2.Location = New System.Drawing.Point(0, 126)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(632, 179)
        Me.Panel2.TabIndex = 0
        '
        'gbDepartments
        '
        Me.gbDepartments.Controls.Add(Me.clbDepartment)
        Me.gbDepartments.Location = New System.Drawing.Point(446, 3)
        Me.gbDepartments.Name = "gbDepartments"
        Me.gbDepartments.Size = New System.Drawing.Size(174, 173)
        Me.gbDepartments.TabIndex = 9
        Me.gbDepartments.TabStop = False
        Me.gbDepartments.Text = "Departments"
        '
        'clbDepartment
        '
        Me.clbDepartment.FormattingEnabled = True
        Me.clbDepartment.Location = New System.Drawing.Point(6, 17)
        Me.clbDepartment.Name = "clbDepartment"
        Me.clbDepartment.Size = New System.Drawing.Size(162, 148)
        Me.clbDepartment.TabIndex = 0
        '
        'gbSendRequestTo
        '
        Me.gbSendRequestTo.Controls.Add(Me.dgvSiteUser)
        Me.gbSendRequestTo.Location = New System.Drawing.Point(12, 0)
        Me.gbSendRequestTo.Name = "gbSendRequestTo"
        Me.gbSendRequestTo.Size = New System.Drawing.Size(428, 176)
        Me.gbSendRequestTo.TabIndex = 2
        Me.gbSendRequestTo.TabStop = False
        Me.gbSendRequestTo.Text = "Send Request To"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(530, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 137
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.tsSales)
        Me.Panel4.Controls.Add(Me.btnClose)
        Me.Panel4.Location = New System.Drawing.Point(0, 306)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(632, 50)
        Me.Panel4.TabIndex = 138
        '
        'tsSales
        '
        Me.tsSales.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsSales.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSales.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSales.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssbGenerate})
        Me.tsSales.Location = New System.Drawing.Point(403, 4)
        Me.tsSales.Name = "tsSales"
        Me.tsSales.Size = New System.Drawing.Size(124, 38)
        Me.tsSales.TabIndex = 237
        Me.tsSales.Text = "ToolStrip2"
        '
        'tssbGenerate
        '
        Me.tssbGenerate.AutoSize = False
        Me.tssbGenerate.AutoToolTip = False
        Me.tssbGenerate.BackgroundImage = CType(resources.GetObject("tssbGenerate.BackgroundImage"), System.Drawing.Image)
        Me.tssbGenerate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tssbGenerate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiGenerate, Me.tsmiGenerateAndRunNow})
        Me.tssbGenerate.Image = WinResourceFile.Generate
        Me.tssbGenerate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tssbGenerate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tssbGenerate.Name = "tssbGenerate"
        Me.tssbGenerate.Size = New System.Drawing.Size(90, 35)
        Me.tssbGenerate.Text = "Generate"
        '
        'tsmiGenerate
        '
        Me.tsmiGenerate.Image = WinResourceFile.Generate
        Me.tsmiGenerate.Name = "tsmiGenerate"
        Me.tsmiGenerate.Size = New System.Drawing.Size(196, 22)
        Me.tsmiGenerate.Text = "Generate"
        '
        'tsmiGenerateAndRunNow
        '
        Me.tsmiGenerateAndRunNow.Image = WinResourceFile.Generate_and_run_now
        Me.tsmiGenerateAndRunNow.Name = "tsmiGenerateAndRunNow"
        Me.tsmiGenerateAndRunNow.Size = New System.Drawing.Size(196, 22)
        Me.tsmiGenerateAndRunNow.Text = "Generate and Run Now"
        '
        'frmStockTakeRequest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 356)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmStockTakeRequest"
        Me.Text = "stock take request"
        Me.MaximizeBox = False
        Me.gbJobType.ResumeLayout(False)
        Me.gbJobType.PerformLayout()
        Me.gbRequestType.ResumeLayout(False)
        Me.gbRequestType.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvSiteUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.gbDepartments.ResumeLayout(False)
        Me.gbSendRequestTo.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.tsSales.ResumeLayout(False)
        Me.tsSales.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbJobType As System.Windows.Forms.GroupBox
    Friend WithEvents gbRequestType As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdAdHoc As System.Windows.Forms.RadioButton
    Friend WithEvents rbRecurring As System.Windows.Forms.RadioButton
    Friend WithEvents dgvSiteUser As System.Windows.Forms.DataGridView
    Friend WithEvents rbRequestTypePartial As System.Windows.Forms.RadioButton
    Friend WithEvents rbRequestTypeFull As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents gbSendRequestTo As System.Windows.Forms.GroupBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents gbDepartments As System.Windows.Forms.GroupBox
    Friend WithEvents btnSchedule As System.Windows.Forms.Button
    Friend WithEvents clbDepartment As System.Windows.Forms.CheckedListBox
    Friend WithEvents tsSales As System.Windows.Forms.ToolStrip
    Friend WithEvents tssbGenerate As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiGenerate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiGenerateAndRunNow As System.Windows.Forms.ToolStripMenuItem
End Class
