<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVolumeBonusGroup
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVolumeBonusGroup))
        Me.pnlDetail = New System.Windows.Forms.Panel
        Me.cmbNetwork = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel
        Me.pnlBusinessType = New System.Windows.Forms.Panel
        Me.chkCorporate = New System.Windows.Forms.CheckBox
        Me.chkConsumer = New System.Windows.Forms.CheckBox
        Me.chkSmallBusiness = New System.Windows.Forms.CheckBox
        Me.pnlConnectionType = New System.Windows.Forms.Panel
        Me.chkContract = New System.Windows.Forms.CheckBox
        Me.chkUpgrade = New System.Windows.Forms.CheckBox
        Me.chkPrepay = New System.Windows.Forms.CheckBox
        Me.chkMigrate = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.dgvProductCategory = New System.Windows.Forms.DataGridView
        Me.chkAllBusinessType = New System.Windows.Forms.CheckBox
        Me.chkAllConnectionType = New System.Windows.Forms.CheckBox
        Me.dgvBonus = New System.Windows.Forms.DataGridView
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbBonusBand = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.pnlDetail.SuspendLayout()
        Me.pnlBusinessType.SuspendLayout()
        Me.pnlConnectionType.SuspendLayout()
        CType(Me.dgvProductCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvBonus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDetail
        '
        Me.pnlDetail.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetail.Controls.Add(Me.Label11)
        Me.pnlDetail.Controls.Add(Me.Label8)
        Me.pnlDetail.Controls.Add(Me.cmbNetwork)
        Me.pnlDetail.Controls.Add(Me.Label10)
        Me.pnlDetail.Controls.Add(Me.txtDescription)
        Me.pnlDetail.Controls.Add(Me.txtName)
        Me.pnlDetail.Controls.Add(Me.Label20)
        Me.pnlDetail.Controls.Add(Me.lnkSelectNone)
        Me.pnlDetail.Controls.Add(Me.lnkSelectAll)
        Me.pnlDetail.Controls.Add(Me.pnlBusinessType)
        Me.pnlDetail.Controls.Add(Me.pnlConnectionType)
        Me.pnlDetail.Controls.Add(Me.GroupBox1)
        Me.pnlDetail.Controls.Add(Me.Label3)
        Me.pnlDetail.Controls.Add(Me.dgvProductCategory)
        Me.pnlDetail.Controls.Add(Me.chkAllBusinessType)
        Me.pnlDetail.Controls.Add(Me.chkAllConnectionType)
        Me.pnlDetail.Controls.Add(Me.dgvBonus)
        Me.pnlDetail.Controls.Add(Me.Label9)
        Me.pnlDetail.Controls.Add(Me.cmbBonusBand)
        Me.pnlDetail.Controls.Add(Me.Label7)
        Me.pnlDetail.Controls.Add(Me.Label6)
        Me.pnlDetail.Controls.Add(Me.Label5)
        Me.pnlDetail.Controls.Add(Me.Label4)
        Me.pnlDetail.Controls.Add(Me.chkActive)
        Me.pnlDetail.Controls.Add(Me.Label2)
        Me.pnlDetail.Controls.Add(Me.Label1)
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetail.Location = New System.Drawing.Point(10, 10)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(622, 464)
        Me.pnlDetail.TabIndex = 0
        '
        'cmbNetwork
        '
        Me.cmbNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetwork.FormattingEnabled = True
        Me.cmbNetwork.Location = New System.Drawing.Point(96, 85)
        Me.cmbNetwork.Name = "cmbNetwork"
        Me.cmbNetwork.Size = New System.Drawing.Size(209, 21)
        Me.cmbNetwork.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(302, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(11, 17)
        Me.Label10.TabIndex = 246
        Me.Label10.Text = "*"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(96, 34)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(262, 45)
        Me.txtDescription.TabIndex = 3
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(96, 7)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(262, 21)
        Me.txtName.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(355, 7)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(11, 17)
        Me.Label20.TabIndex = 244
        Me.Label20.Text = "*"
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.AutoSize = True
        Me.lnkSelectNone.Location = New System.Drawing.Point(150, 325)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkSelectNone.TabIndex = 243
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.AutoSize = True
        Me.lnkSelectAll.Location = New System.Drawing.Point(96, 325)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkSelectAll.TabIndex = 242
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'pnlBusinessType
        '
        Me.pnlBusinessType.Controls.Add(Me.chkCorporate)
        Me.pnlBusinessType.Controls.Add(Me.chkConsumer)
        Me.pnlBusinessType.Controls.Add(Me.chkSmallBusiness)
        Me.pnlBusinessType.Location = New System.Drawing.Point(133, 141)
        Me.pnlBusinessType.Name = "pnlBusinessType"
        Me.pnlBusinessType.Size = New System.Drawing.Size(463, 28)
        Me.pnlBusinessType.TabIndex = 241
        '
        'chkCorporate
        '
        Me.chkCorporate.AutoSize = True
        Me.chkCorporate.Location = New System.Drawing.Point(173, 5)
        Me.chkCorporate.Name = "chkCorporate"
        Me.chkCorporate.Size = New System.Drawing.Size(75, 17)
        Me.chkCorporate.TabIndex = 30
        Me.chkCorporate.Tag = "3"
        Me.chkCorporate.Text = "Corporate"
        Me.chkCorporate.UseVisualStyleBackColor = True
        '
        'chkConsumer
        '
        Me.chkConsumer.AutoSize = True
        Me.chkConsumer.Location = New System.Drawing.Point(6, 5)
        Me.chkConsumer.Name = "chkConsumer"
        Me.chkConsumer.Size = New System.Drawing.Size(74, 17)
        Me.chkConsumer.TabIndex = 28
        Me.chkConsumer.Tag = "1"
        Me.chkConsumer.Text = "Consumer"
        Me.chkConsumer.UseVisualStyleBackColor = True
        '
        'chkSmallBusiness
        '
        Me.chkSmallBusiness.AutoSize = True
        Me.chkSmallBusiness.Location = New System.Drawing.Point(80, 5)
        Me.chkSmallBusiness.Name = "chkSmallBusiness"
        Me.chkSmallBusiness.Size = New System.Drawing.Size(94, 17)
        Me.chkSmallBusiness.TabIndex = 29
        Me.chkSmallBusiness.Tag = "2"
        Me.chkSmallBusiness.Text = "Small Business"
        Me.chkSmallBusiness.UseVisualStyleBackColor = True
        '
        'pnlConnectionType
        '
        Me.pnlConnectionType.Controls.Add(Me.chkContract)
        Me.pnlConnectionType.Controls.Add(Me.chkUpgrade)
        Me.pnlConnectionType.Controls.Add(Me.chkPrepay)
        Me.pnlConnectionType.Controls.Add(Me.chkMigrate)
        Me.pnlConnectionType.Location = New System.Drawing.Point(133, 114)
        Me.pnlConnectionType.Name = "pnlConnectionType"
        Me.pnlConnectionType.Size = New System.Drawing.Size(463, 28)
        Me.pnlConnectionType.TabIndex = 240
        '
        'chkContract
        '
        Me.chkContract.AutoSize = True
        Me.chkContract.Location = New System.Drawing.Point(6, 4)
        Me.chkContract.Name = "chkContract"
        Me.chkContract.Size = New System.Drawing.Size(68, 17)
        Me.chkContract.TabIndex = 23
        Me.chkContract.Tag = "1"
        Me.chkContract.Text = "Contract"
        Me.chkContract.UseVisualStyleBackColor = True
        '
        'chkUpgrade
        '
        Me.chkUpgrade.AutoSize = True
        Me.chkUpgrade.Location = New System.Drawing.Point(80, 4)
        Me.chkUpgrade.Name = "chkUpgrade"
        Me.chkUpgrade.Size = New System.Drawing.Size(67, 17)
        Me.chkUpgrade.TabIndex = 24
        Me.chkUpgrade.Tag = "2"
        Me.chkUpgrade.Text = "Upgrade"
        Me.chkUpgrade.UseVisualStyleBackColor = True
        '
        'chkPrepay
        '
        Me.chkPrepay.AutoSize = True
        Me.chkPrepay.Location = New System.Drawing.Point(173, 4)
        Me.chkPrepay.Name = "chkPrepay"
        Me.chkPrepay.Size = New System.Drawing.Size(60, 17)
        Me.chkPrepay.TabIndex = 25
        Me.chkPrepay.Tag = ""
        Me.chkPrepay.Text = "Prepay"
        Me.chkPrepay.UseVisualStyleBackColor = True
        '
        'chkMigrate
        '
        Me.chkMigrate.AutoSize = True
        Me.chkMigrate.Location = New System.Drawing.Point(258, 4)
        Me.chkMigrate.Name = "chkMigrate"
        Me.chkMigrate.Size = New System.Drawing.Size(70, 17)
        Me.chkMigrate.TabIndex = 26
        Me.chkMigrate.Tag = "3"
        Me.chkMigrate.Text = "Migration"
        Me.chkMigrate.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(44, 346)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(315, 1)
        Me.GroupBox1.TabIndex = 238
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(0, 339)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 237
        Me.Label3.Text = "Bonus:"
        '
        'dgvProductCategory
        '
        Me.dgvProductCategory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductCategory.Location = New System.Drawing.Point(96, 203)
        Me.dgvProductCategory.Name = "dgvProductCategory"
        Me.dgvProductCategory.Size = New System.Drawing.Size(509, 120)
        Me.dgvProductCategory.TabIndex = 31
        '
        'chkAllBusinessType
        '
        Me.chkAllBusinessType.AutoSize = True
        Me.chkAllBusinessType.Location = New System.Drawing.Point(96, 146)
        Me.chkAllBusinessType.Name = "chkAllBusinessType"
        Me.chkAllBusinessType.Size = New System.Drawing.Size(37, 17)
        Me.chkAllBusinessType.TabIndex = 27
        Me.chkAllBusinessType.Text = "All"
        Me.chkAllBusinessType.UseVisualStyleBackColor = True
        '
        'chkAllConnectionType
        '
        Me.chkAllConnectionType.AutoSize = True
        Me.chkAllConnectionType.Location = New System.Drawing.Point(96, 118)
        Me.chkAllConnectionType.Name = "chkAllConnectionType"
        Me.chkAllConnectionType.Size = New System.Drawing.Size(37, 17)
        Me.chkAllConnectionType.TabIndex = 22
        Me.chkAllConnectionType.Text = "All"
        Me.chkAllConnectionType.UseVisualStyleBackColor = True
        '
        'dgvBonus
        '
        Me.dgvBonus.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBonus.Location = New System.Drawing.Point(96, 354)
        Me.dgvBonus.Name = "dgvBonus"
        Me.dgvBonus.Size = New System.Drawing.Size(262, 108)
        Me.dgvBonus.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(0, 198)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Product Category :"
        '
        'cmbBonusBand
        '
        Me.cmbBonusBand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBonusBand.FormattingEnabled = True
        Me.cmbBonusBand.Location = New System.Drawing.Point(96, 172)
        Me.cmbBonusBand.Name = "cmbBonusBand"
        Me.cmbBonusBand.Size = New System.Drawing.Size(209, 21)
        Me.cmbBonusBand.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(0, 175)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Bonus Band:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(0, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Business Type:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(0, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Connection Type:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(0, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Network:"
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(378, 10)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 5
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Description:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 474)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(622, 53)
        Me.Panel1.TabIndex = 235
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(529, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(-6, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(622, 1)
        Me.GroupBox3.TabIndex = 233
        Me.GroupBox3.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = CType(WinResourceFile.ss_sub_save, System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(434, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "Save"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(364, 354)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(11, 17)
        Me.Label8.TabIndex = 247
        Me.Label8.Text = "*"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(608, 203)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(11, 17)
        Me.Label11.TabIndex = 248
        Me.Label11.Text = "*"
        '
        'frmVolumeBonusGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 537)
        Me.Controls.Add(Me.pnlDetail)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmVolumeBonusGroup"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmVolumeBonusGroup"
        Me.pnlDetail.ResumeLayout(False)
        Me.pnlDetail.PerformLayout()
        Me.pnlBusinessType.ResumeLayout(False)
        Me.pnlBusinessType.PerformLayout()
        Me.pnlConnectionType.ResumeLayout(False)
        Me.pnlConnectionType.PerformLayout()
        CType(Me.dgvProductCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvBonus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbBonusBand As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dgvBonus As System.Windows.Forms.DataGridView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkMigrate As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrepay As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpgrade As System.Windows.Forms.CheckBox
    Friend WithEvents chkContract As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllConnectionType As System.Windows.Forms.CheckBox
    Friend WithEvents chkCorporate As System.Windows.Forms.CheckBox
    Friend WithEvents chkSmallBusiness As System.Windows.Forms.CheckBox
    Friend WithEvents chkConsumer As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllBusinessType As System.Windows.Forms.CheckBox
    Friend WithEvents dgvProductCategory As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlConnectionType As System.Windows.Forms.Panel
    Friend WithEvents pnlBusinessType As System.Windows.Forms.Panel
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
