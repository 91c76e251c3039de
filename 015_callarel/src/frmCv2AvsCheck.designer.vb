<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCv2AvsCheck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCv2AvsCheck))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblName = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnAllowEdit = New System.Windows.Forms.Button
        Me.btnViewFullRef = New System.Windows.Forms.Button
        Me.cmbCardType = New System.Windows.Forms.ComboBox
        Me.lblCardType = New System.Windows.Forms.Label
        Me.lblRefRequire = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.cboResult = New System.Windows.Forms.ComboBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.lblReference = New System.Windows.Forms.Label
        Me.txtRefernece = New System.Windows.Forms.TextBox
        Me.txtSecurityCode = New System.Windows.Forms.TextBox
        Me.dtpValidTo = New System.Windows.Forms.DateTimePicker
        Me.dtpValidFrom = New System.Windows.Forms.DateTimePicker
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtIssueNo = New System.Windows.Forms.TextBox
        Me.lblCardNumber = New System.Windows.Forms.Label
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(10, 324)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(501, 52)
        Me.Panel1.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(498, 1)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = WinResourceFile.ss_sub_ok
        Me.btnSave.Location = New System.Drawing.Point(315, 13)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "OK"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(411, 13)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblName)
        Me.GroupBox1.Controls.Add(Me.lblAddress)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(501, 123)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Customer Details"
        '
        'lblName
        '
        Me.lblName.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(96, 22)
        Me.lblName.Name = "lblName"
        Me.lblName.ReadOnly = True
        Me.lblName.Size = New System.Drawing.Size(402, 21)
        Me.lblName.TabIndex = 169
        Me.lblName.TabStop = False
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.lblAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.Location = New System.Drawing.Point(96, 46)
        Me.lblAddress.Multiline = True
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.ReadOnly = True
        Me.lblAddress.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.lblAddress.Size = New System.Drawing.Size(402, 72)
        Me.lblAddress.TabIndex = 168
        Me.lblAddress.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 165
        Me.Label2.Text = "Invoice Address:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 164
        Me.Label1.Text = "Name :"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.btnAllowEdit)
        Me.GroupBox5.Controls.Add(Me.btnViewFullRef)
        Me.GroupBox5.Controls.Add(Me.cmbCardType)
        Me.GroupBox5.Controls.Add(Me.lblCardType)
        Me.GroupBox5.Controls.Add(Me.lblRefRequire)
        Me.GroupBox5.Controls.Add(Me.Button6)
        Me.GroupBox5.Controls.Add(Me.cboResult)
        Me.GroupBox5.Controls.Add(Me.Label71)
        Me.GroupBox5.Controls.Add(Me.lblReference)
        Me.GroupBox5.Controls.Add(Me.txtRefernece)
        Me.GroupBox5.Controls.Add(Me.txtSecurityCode)
        Me.GroupBox5.Controls.Add(Me.dtpValidTo)
        Me.GroupBox5.Controls.Add(Me.dtpValidFrom)
        Me.GroupBox5.Controls.Add(Me.Label55)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.txtNumber)
        Me.GroupBox5.Controls.Add(Me.Label52)
        Me.GroupBox5.Controls.Add(Me.Label53)
        Me.GroupBox5.Controls.Add(Me.txtIssueNo)
        Me.GroupBox5.Controls.Add(Me.lblCardNumber)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(10, 133)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(501, 183)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Credit/Debit card"
        '
        'btnAllowEdit
        '
        Me.btnAllowEdit.BackgroundImage = CType(resources.GetObject("btnAllowEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnAllowEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAllowEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAllowEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllowEdit.Image = CType(resources.GetObject("btnAllowEdit.Image"), System.Drawing.Image)
        Me.btnAllowEdit.Location = New System.Drawing.Point(411, 17)
        Me.btnAllowEdit.Name = "btnAllowEdit"
        Me.btnAllowEdit.Size = New System.Drawing.Size(90, 38)
        Me.btnAllowEdit.TabIndex = 197
        Me.btnAllowEdit.Text = "Allow Edit"
        Me.btnAllowEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAllowEdit.Visible = False
        '
        'btnViewFullRef
        '
        Me.btnViewFullRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewFullRef.BackColor = System.Drawing.Color.Transparent
        Me.btnViewFullRef.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnViewFullRef.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewFullRef.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewFullRef.Image = CType(resources.GetObject("btnViewFullRef.Image"), System.Drawing.Image)
        Me.btnViewFullRef.Location = New System.Drawing.Point(299, 17)
        Me.btnViewFullRef.Name = "btnViewFullRef"
        Me.btnViewFullRef.Size = New System.Drawing.Size(26, 25)
        Me.btnViewFullRef.TabIndex = 196
        Me.btnViewFullRef.Tag = ""
        Me.btnViewFullRef.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnViewFullRef, "Display Whole Card Number")
        Me.btnViewFullRef.UseVisualStyleBackColor = False
        '
        'cmbCardType
        '
        Me.cmbCardType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCardType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCardType.FormattingEnabled = True
        Me.cmbCardType.Location = New System.Drawing.Point(93, 47)
        Me.cmbCardType.Name = "cmbCardType"
        Me.cmbCardType.Size = New System.Drawing.Size(200, 21)
        Me.cmbCardType.TabIndex = 1
        '
        'lblCardType
        '
        Me.lblCardType.AutoSize = True
        Me.lblCardType.BackColor = System.Drawing.Color.Transparent
        Me.lblCardType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCardType.Location = New System.Drawing.Point(12, 50)
        Me.lblCardType.Name = "lblCardType"
        Me.lblCardType.Size = New System.Drawing.Size(61, 13)
        Me.lblCardType.TabIndex = 195
        Me.lblCardType.Text = "Card Type:"
        '
        'lblRefRequire
        '
        Me.lblRefRequire.AutoSize = True
        Me.lblRefRequire.BackColor = System.Drawing.Color.Transparent
        Me.lblRefRequire.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefRequire.ForeColor = System.Drawing.Color.Red
        Me.lblRefRequire.Location = New System.Drawing.Point(283, 158)
        Me.lblRefRequire.Name = "lblRefRequire"
        Me.lblRefRequire.Size = New System.Drawing.Size(13, 13)
        Me.lblRefRequire.TabIndex = 191
        Me.lblRefRequire.Text = "*"
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.BackColor = System.Drawing.Color.Transparent
        Me.Button6.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.Button6.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button6.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Image = WinResourceFile.ss_sub_cv2_avs_check
        Me.Button6.Location = New System.Drawing.Point(411, 138)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(90, 38)
        Me.Button6.TabIndex = 190
        Me.Button6.Text = "CVV2/AVS check"
        Me.Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button6.UseVisualStyleBackColor = False
        Me.Button6.Visible = False
        '
        'cboResult
        '
        Me.cboResult.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResult.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboResult.FormattingEnabled = True
        Me.cboResult.Location = New System.Drawing.Point(93, 128)
        Me.cboResult.Name = "cboResult"
        Me.cboResult.Size = New System.Drawing.Size(188, 21)
        Me.cboResult.TabIndex = 5
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(12, 131)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(41, 13)
        Me.Label71.TabIndex = 188
        Me.Label71.Text = "Result:"
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.BackColor = System.Drawing.Color.Transparent
        Me.lblReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReference.Location = New System.Drawing.Point(12, 158)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(61, 13)
        Me.lblReference.TabIndex = 187
        Me.lblReference.Text = "Reference:"
        '
        'txtRefernece
        '
        Me.txtRefernece.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRefernece.Location = New System.Drawing.Point(93, 155)
        Me.txtRefernece.MaxLength = 50
        Me.txtRefernece.Name = "txtRefernece"
        Me.txtRefernece.Size = New System.Drawing.Size(188, 21)
        Me.txtRefernece.TabIndex = 6
        '
        'txtSecurityCode
        '
        Me.txtSecurityCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSecurityCode.Location = New System.Drawing.Point(396, 101)
        Me.txtSecurityCode.Name = "txtSecurityCode"
        Me.txtSecurityCode.Size = New System.Drawing.Size(62, 21)
        Me.txtSecurityCode.TabIndex = 4
        Me.txtSecurityCode.Visible = False
        '
        'dtpValidTo
        '
        Me.dtpValidTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpValidTo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpValidTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpValidTo.Location = New System.Drawing.Point(396, 74)
        Me.dtpValidTo.Name = "dtpValidTo"
        Me.dtpValidTo.Size = New System.Drawing.Size(102, 21)
        Me.dtpValidTo.TabIndex = 3
        '
        'dtpValidFrom
        '
        Me.dtpValidFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpValidFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpValidFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpValidFrom.Location = New System.Drawing.Point(93, 74)
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.Size = New System.Drawing.Size(105, 21)
        Me.dtpValidFrom.TabIndex = 2
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(315, 78)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(46, 13)
        Me.Label55.TabIndex = 169
        Me.Label55.Text = "Valid to:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(315, 104)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 13)
        Me.Label12.TabIndex = 168
        Me.Label12.Text = "Security code:"
        Me.Label12.Visible = False
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(93, 20)
        Me.txtNumber.MaxLength = 25
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(200, 21)
        Me.txtNumber.TabIndex = 0
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(12, 104)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(52, 13)
        Me.Label52.TabIndex = 162
        Me.Label52.Text = "Issue no:"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(12, 78)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(58, 13)
        Me.Label53.TabIndex = 166
        Me.Label53.Text = "Valid from:"
        '
        'txtIssueNo
        '
        Me.txtIssueNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIssueNo.Location = New System.Drawing.Point(93, 101)
        Me.txtIssueNo.MaxLength = 5
        Me.txtIssueNo.Name = "txtIssueNo"
        Me.txtIssueNo.Size = New System.Drawing.Size(62, 21)
        Me.txtIssueNo.TabIndex = 4
        '
        'lblCardNumber
        '
        Me.lblCardNumber.AutoSize = True
        Me.lblCardNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblCardNumber.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCardNumber.Location = New System.Drawing.Point(12, 23)
        Me.lblCardNumber.Name = "lblCardNumber"
        Me.lblCardNumber.Size = New System.Drawing.Size(74, 13)
        Me.lblCardNumber.TabIndex = 163
        Me.lblCardNumber.Text = "Card Number:"
        '
        'frmCv2AvsCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(521, 386)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCv2AvsCheck"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmCv2AvsCheck"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRefRequire As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents cboResult As System.Windows.Forms.ComboBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents txtRefernece As System.Windows.Forms.TextBox
    Friend WithEvents txtSecurityCode As System.Windows.Forms.TextBox
    Friend WithEvents dtpValidTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpValidFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtIssueNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCardNumber As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbCardType As System.Windows.Forms.ComboBox
    Friend WithEvents lblCardType As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.TextBox
    Friend WithEvents btnViewFullRef As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents btnAllowEdit As System.Windows.Forms.Button
End Class
