<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddress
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddress))
        Me.pnlInvoiceAddress = New System.Windows.Forms.Panel()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.UcAddressPanel1 = New Calritro.View.UserControls.ucAddressPanel()
        Me.txtConsignee = New System.Windows.Forms.TextBox()
        Me.lblConsignee = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlOnlyForDealer = New System.Windows.Forms.Panel()
        Me.txtExtendedData1 = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtExtendedData2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtExtendedData3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.pnlAddressCode = New System.Windows.Forms.Panel()
        Me.chkbActive = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAddressCode = New System.Windows.Forms.TextBox()
        Me.lblPostCode = New System.Windows.Forms.Label()
        Me.pnlInvoiceAddress.SuspendLayout()
        Me.pnlOnlyForDealer.SuspendLayout()
        Me.pnlAddressCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlInvoiceAddress
        '
        Me.pnlInvoiceAddress.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlInvoiceAddress.Controls.Add(Me.btnDelete)
        Me.pnlInvoiceAddress.Controls.Add(Me.UcAddressPanel1)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtConsignee)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblConsignee)
        Me.pnlInvoiceAddress.Controls.Add(Me.GroupBox3)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnOK)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnCancel)
        Me.pnlInvoiceAddress.Controls.Add(Me.pnlOnlyForDealer)
        Me.pnlInvoiceAddress.Controls.Add(Me.pnlAddressCode)
        Me.pnlInvoiceAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInvoiceAddress.Location = New System.Drawing.Point(10, 10)
        Me.pnlInvoiceAddress.Name = "pnlInvoiceAddress"
        Me.pnlInvoiceAddress.Size = New System.Drawing.Size(343, 535)
        Me.pnlInvoiceAddress.TabIndex = 115
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = WinResourceFile.delete_Rounrd_24x24
        Me.btnDelete.Location = New System.Drawing.Point(61, 497)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(90, 38)
        Me.btnDelete.TabIndex = 250
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'UcAddressPanel1
        '
        Me.UcAddressPanel1.AddressLine1Visible = True
        Me.UcAddressPanel1.AddressLine2Visible = True
        Me.UcAddressPanel1.AddressLine3Visible = True
        Me.UcAddressPanel1.AddressLine4Visible = True
        Me.UcAddressPanel1.AddressLine5Visible = True
        Me.UcAddressPanel1.AddressTypeVisible = True
        Me.UcAddressPanel1.AutoSize = True
        Me.UcAddressPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UcAddressPanel1.BackColor = System.Drawing.Color.Transparent
        Me.UcAddressPanel1.CityVisible = True
        Me.UcAddressPanel1.CountryVisible = True
        Me.UcAddressPanel1.CountyStateVisible = True
        Me.UcAddressPanel1.HouseNameVisible = True
        Me.UcAddressPanel1.Location = New System.Drawing.Point(6, 52)
        Me.UcAddressPanel1.Name = "UcAddressPanel1"
        Me.UcAddressPanel1.PostCodeVisible = True
        Me.UcAddressPanel1.SetHouseNameLabel = "House Name:"
        Me.UcAddressPanel1.SetHouseNumberLabel = "House Number:"
        Me.UcAddressPanel1.Size = New System.Drawing.Size(339, 306)
        Me.UcAddressPanel1.TabIndex = 238
        Me.UcAddressPanel1.TimeWithAddressVisible = True
        '
        'txtConsignee
        '
        Me.txtConsignee.Location = New System.Drawing.Point(106, 28)
        Me.txtConsignee.MaxLength = 50
        Me.txtConsignee.Name = "txtConsignee"
        Me.txtConsignee.Size = New System.Drawing.Size(225, 21)
        Me.txtConsignee.TabIndex = 236
        '
        'lblConsignee
        '
        Me.lblConsignee.Location = New System.Drawing.Point(12, 31)
        Me.lblConsignee.Name = "lblConsignee"
        Me.lblConsignee.Size = New System.Drawing.Size(104, 16)
        Me.lblConsignee.TabIndex = 237
        Me.lblConsignee.Text = "Consignee Name:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 490)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(379, 1)
        Me.GroupBox3.TabIndex = 232
        Me.GroupBox3.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(157, 497)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "&OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(252, 497)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlOnlyForDealer
        '
        Me.pnlOnlyForDealer.Controls.Add(Me.txtExtendedData1)
        Me.pnlOnlyForDealer.Controls.Add(Me.Label80)
        Me.pnlOnlyForDealer.Controls.Add(Me.Label1)
        Me.pnlOnlyForDealer.Controls.Add(Me.txtExtendedData2)
        Me.pnlOnlyForDealer.Controls.Add(Me.Label2)
        Me.pnlOnlyForDealer.Controls.Add(Me.txtExtendedData3)
        Me.pnlOnlyForDealer.Controls.Add(Me.Label3)
        Me.pnlOnlyForDealer.Controls.Add(Me.txtNotes)
        Me.pnlOnlyForDealer.Location = New System.Drawing.Point(6, 356)
        Me.pnlOnlyForDealer.Name = "pnlOnlyForDealer"
        Me.pnlOnlyForDealer.Size = New System.Drawing.Size(329, 128)
        Me.pnlOnlyForDealer.TabIndex = 116
        '
        'txtExtendedData1
        '
        Me.txtExtendedData1.Location = New System.Drawing.Point(100, 3)
        Me.txtExtendedData1.MaxLength = 50
        Me.txtExtendedData1.Name = "txtExtendedData1"
        Me.txtExtendedData1.Size = New System.Drawing.Size(225, 21)
        Me.txtExtendedData1.TabIndex = 241
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(6, 6)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(93, 16)
        Me.Label80.TabIndex = 242
        Me.Label80.Text = "Extended Data 1:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 244
        Me.Label1.Text = "Extended Data 2: "
        '
        'txtExtendedData2
        '
        Me.txtExtendedData2.Location = New System.Drawing.Point(100, 30)
        Me.txtExtendedData2.MaxLength = 50
        Me.txtExtendedData2.Name = "txtExtendedData2"
        Me.txtExtendedData2.Size = New System.Drawing.Size(225, 21)
        Me.txtExtendedData2.TabIndex = 243
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 16)
        Me.Label2.TabIndex = 246
        Me.Label2.Text = "Extended Data 3:"
        '
        'txtExtendedData3
        '
        Me.txtExtendedData3.Location = New System.Drawing.Point(100, 57)
        Me.txtExtendedData3.MaxLength = 50
        Me.txtExtendedData3.Name = "txtExtendedData3"
        Me.txtExtendedData3.Size = New System.Drawing.Size(225, 21)
        Me.txtExtendedData3.TabIndex = 245
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 248
        Me.Label3.Text = "Notes: "
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(100, 84)
        Me.txtNotes.MaxLength = 500
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(225, 41)
        Me.txtNotes.TabIndex = 247
        '
        'pnlAddressCode
        '
        Me.pnlAddressCode.Controls.Add(Me.chkbActive)
        Me.pnlAddressCode.Controls.Add(Me.Label4)
        Me.pnlAddressCode.Controls.Add(Me.txtAddressCode)
        Me.pnlAddressCode.Controls.Add(Me.lblPostCode)
        Me.pnlAddressCode.Location = New System.Drawing.Point(3, -4)
        Me.pnlAddressCode.Name = "pnlAddressCode"
        Me.pnlAddressCode.Size = New System.Drawing.Size(332, 30)
        Me.pnlAddressCode.TabIndex = 249
        '
        'chkbActive
        '
        Me.chkbActive.AutoSize = True
        Me.chkbActive.Checked = True
        Me.chkbActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbActive.Location = New System.Drawing.Point(275, 7)
        Me.chkbActive.Name = "chkbActive"
        Me.chkbActive.Size = New System.Drawing.Size(56, 17)
        Me.chkbActive.TabIndex = 250
        Me.chkbActive.Text = "Active"
        Me.chkbActive.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(231, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 17)
        Me.Label4.TabIndex = 249
        Me.Label4.Text = "*"
        Me.Label4.Visible = False
        '
        'txtAddressCode
        '
        Me.txtAddressCode.Location = New System.Drawing.Point(103, 5)
        Me.txtAddressCode.MaxLength = 20
        Me.txtAddressCode.Name = "txtAddressCode"
        Me.txtAddressCode.Size = New System.Drawing.Size(125, 21)
        Me.txtAddressCode.TabIndex = 239
        '
        'lblPostCode
        '
        Me.lblPostCode.Location = New System.Drawing.Point(9, 8)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(92, 16)
        Me.lblPostCode.TabIndex = 240
        Me.lblPostCode.Text = "Address Code:"
        '
        'frmAddress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(363, 555)
        Me.Controls.Add(Me.pnlInvoiceAddress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddress"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "address"
        Me.pnlInvoiceAddress.ResumeLayout(False)
        Me.pnlInvoiceAddress.PerformLayout()
        Me.pnlOnlyForDealer.ResumeLayout(False)
        Me.pnlOnlyForDealer.PerformLayout()
        Me.pnlAddressCode.ResumeLayout(False)
        Me.pnlAddressCode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlInvoiceAddress As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtConsignee As System.Windows.Forms.TextBox
    Friend WithEvents lblConsignee As System.Windows.Forms.Label
    Friend WithEvents UcAddressPanel1 As Calritro.View.UserControls.ucAddressPanel
    Friend WithEvents txtAddressCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Friend WithEvents txtExtendedData1 As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtExtendedData3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtExtendedData2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlOnlyForDealer As System.Windows.Forms.Panel
    Friend WithEvents pnlAddressCode As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents chkbActive As System.Windows.Forms.CheckBox
End Class
