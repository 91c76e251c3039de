<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportLeadsMapFields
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportLeadsMapFields))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.cbConfiguration = New System.Windows.Forms.ComboBox()
        Me.lb2 = New System.Windows.Forms.ListBox()
        Me.lb1 = New System.Windows.Forms.ListBox()
        Me.lblDelimiter = New System.Windows.Forms.Label()
        Me.gpDelimiter = New System.Windows.Forms.GroupBox()
        Me.rbBoolean = New System.Windows.Forms.RadioButton()
        Me.rbDate = New System.Windows.Forms.RadioButton()
        Me.rbText = New System.Windows.Forms.RadioButton()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblConfiguration = New System.Windows.Forms.Label()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.rbNoImport = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbDateFormat = New System.Windows.Forms.ComboBox()
        Me.cbMapFieldType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnRule = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        Me.gpDelimiter.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.btnRule)
        Me.pnlMain.Controls.Add(Me.cbMapFieldType)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Controls.Add(Me.cbConfiguration)
        Me.pnlMain.Controls.Add(Me.lb2)
        Me.pnlMain.Controls.Add(Me.lb1)
        Me.pnlMain.Controls.Add(Me.lblDelimiter)
        Me.pnlMain.Controls.Add(Me.gpDelimiter)
        Me.pnlMain.Controls.Add(Me.btnNew)
        Me.pnlMain.Controls.Add(Me.lblConfiguration)
        Me.pnlMain.Location = New System.Drawing.Point(0, -1)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlMain.Size = New System.Drawing.Size(669, 375)
        Me.pnlMain.TabIndex = 0
        '
        'cbConfiguration
        '
        Me.cbConfiguration.FormattingEnabled = True
        Me.cbConfiguration.Location = New System.Drawing.Point(185, 18)
        Me.cbConfiguration.Name = "cbConfiguration"
        Me.cbConfiguration.Size = New System.Drawing.Size(287, 21)
        Me.cbConfiguration.TabIndex = 178
        '
        'lb2
        '
        Me.lb2.FormattingEnabled = True
        Me.lb2.Location = New System.Drawing.Point(479, 211)
        Me.lb2.Name = "lb2"
        Me.lb2.Size = New System.Drawing.Size(177, 147)
        Me.lb2.TabIndex = 177
        '
        'lb1
        '
        Me.lb1.FormattingEnabled = True
        Me.lb1.Location = New System.Drawing.Point(14, 211)
        Me.lb1.Name = "lb1"
        Me.lb1.Size = New System.Drawing.Size(459, 147)
        Me.lb1.TabIndex = 176
        '
        'lblDelimiter
        '
        Me.lblDelimiter.AutoSize = True
        Me.lblDelimiter.Location = New System.Drawing.Point(67, 62)
        Me.lblDelimiter.Name = "lblDelimiter"
        Me.lblDelimiter.Size = New System.Drawing.Size(112, 13)
        Me.lblDelimiter.TabIndex = 173
        Me.lblDelimiter.Text = "Column Data Format :"
        '
        'gpDelimiter
        '
        Me.gpDelimiter.Controls.Add(Me.cbDateFormat)
        Me.gpDelimiter.Controls.Add(Me.Label1)
        Me.gpDelimiter.Controls.Add(Me.rbNoImport)
        Me.gpDelimiter.Controls.Add(Me.rbBoolean)
        Me.gpDelimiter.Controls.Add(Me.rbDate)
        Me.gpDelimiter.Controls.Add(Me.rbText)
        Me.gpDelimiter.Location = New System.Drawing.Point(185, 53)
        Me.gpDelimiter.Name = "gpDelimiter"
        Me.gpDelimiter.Size = New System.Drawing.Size(287, 100)
        Me.gpDelimiter.TabIndex = 172
        Me.gpDelimiter.TabStop = False
        '
        'rbBoolean
        '
        Me.rbBoolean.AutoSize = True
        Me.rbBoolean.Location = New System.Drawing.Point(4, 53)
        Me.rbBoolean.Name = "rbBoolean"
        Me.rbBoolean.Size = New System.Drawing.Size(63, 17)
        Me.rbBoolean.TabIndex = 2
        Me.rbBoolean.TabStop = True
        Me.rbBoolean.Text = "Boolean"
        Me.rbBoolean.UseVisualStyleBackColor = True
        '
        'rbDate
        '
        Me.rbDate.AutoSize = True
        Me.rbDate.Location = New System.Drawing.Point(4, 30)
        Me.rbDate.Name = "rbDate"
        Me.rbDate.Size = New System.Drawing.Size(48, 17)
        Me.rbDate.TabIndex = 1
        Me.rbDate.TabStop = True
        Me.rbDate.Text = "Date"
        Me.rbDate.UseVisualStyleBackColor = True
        '
        'rbText
        '
        Me.rbText.AutoSize = True
        Me.rbText.Location = New System.Drawing.Point(4, 10)
        Me.rbText.Name = "rbText"
        Me.rbText.Size = New System.Drawing.Size(47, 17)
        Me.rbText.TabIndex = 0
        Me.rbText.TabStop = True
        Me.rbText.Text = "Text"
        Me.rbText.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(478, 15)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 171
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblConfiguration
        '
        Me.lblConfiguration.AutoSize = True
        Me.lblConfiguration.Location = New System.Drawing.Point(67, 18)
        Me.lblConfiguration.Name = "lblConfiguration"
        Me.lblConfiguration.Size = New System.Drawing.Size(76, 13)
        Me.lblConfiguration.TabIndex = 1
        Me.lblConfiguration.Text = "Configuration:"
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.Color.Transparent
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnBack)
        Me.pnlButtons.Controls.Add(Me.btnNext)
        Me.pnlButtons.Location = New System.Drawing.Point(0, 389)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(669, 60)
        Me.pnlButtons.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnCancel.Location = New System.Drawing.Point(565, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 155
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnBack
        '
        Me.btnBack.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnBack.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnBack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.Location = New System.Drawing.Point(13, 10)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(90, 38)
        Me.btnBack.TabIndex = 154
        Me.btnBack.Text = "Back"
        Me.btnBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnNext
        '
        Me.btnNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNext.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(109, 10)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(90, 38)
        Me.btnNext.TabIndex = 153
        Me.btnNext.Text = "Next"
        Me.btnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rbNoImport
        '
        Me.rbNoImport.AutoSize = True
        Me.rbNoImport.Location = New System.Drawing.Point(4, 75)
        Me.rbNoImport.Name = "rbNoImport"
        Me.rbNoImport.Size = New System.Drawing.Size(93, 17)
        Me.rbNoImport.TabIndex = 3
        Me.rbNoImport.TabStop = True
        Me.rbNoImport.Text = "Do Not Import"
        Me.rbNoImport.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(80, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 175
        Me.Label1.Text = "Format:"
        '
        'cbDateFormat
        '
        Me.cbDateFormat.FormattingEnabled = True
        Me.cbDateFormat.Location = New System.Drawing.Point(131, 30)
        Me.cbDateFormat.Name = "cbDateFormat"
        Me.cbDateFormat.Size = New System.Drawing.Size(91, 21)
        Me.cbDateFormat.TabIndex = 179
        '
        'cbMapFieldType
        '
        Me.cbMapFieldType.FormattingEnabled = True
        Me.cbMapFieldType.Location = New System.Drawing.Point(185, 163)
        Me.cbMapFieldType.Name = "cbMapFieldType"
        Me.cbMapFieldType.Size = New System.Drawing.Size(287, 21)
        Me.cbMapFieldType.TabIndex = 180
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(67, 163)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 179
        Me.Label2.Text = "Map With Field:"
        '
        'btnRule
        '
        Me.btnRule.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRule.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRule.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRule.Location = New System.Drawing.Point(478, 163)
        Me.btnRule.Name = "btnRule"
        Me.btnRule.Size = New System.Drawing.Size(90, 36)
        Me.btnRule.TabIndex = 181
        Me.btnRule.Text = "Rule"
        Me.btnRule.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmImportLeadsMapFields
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(668, 450)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmImportLeadsMapFields"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "import leads - map fields"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.gpDelimiter.ResumeLayout(False)
        Me.gpDelimiter.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblConfiguration As System.Windows.Forms.Label
    Friend WithEvents lblDelimiter As System.Windows.Forms.Label
    Friend WithEvents gpDelimiter As System.Windows.Forms.GroupBox
    Friend WithEvents rbBoolean As System.Windows.Forms.RadioButton
    Friend WithEvents rbDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbText As System.Windows.Forms.RadioButton
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents lb2 As System.Windows.Forms.ListBox
    Friend WithEvents lb1 As System.Windows.Forms.ListBox
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cbConfiguration As System.Windows.Forms.ComboBox
    Friend WithEvents rbNoImport As System.Windows.Forms.RadioButton
    Friend WithEvents btnRule As System.Windows.Forms.Button
    Friend WithEvents cbMapFieldType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbDateFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
