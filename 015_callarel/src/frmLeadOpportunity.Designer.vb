<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLeadOpportunity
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLeadOpportunity))
        Me.txtTarif = New System.Windows.Forms.TextBox
        Me.dtpConDate = New System.Windows.Forms.DateTimePicker
        Me.txtMonEx = New callarel.CurrencyTextBox
        Me.pnlInvoiceAddress = New System.Windows.Forms.Panel
        Me.chkTPS = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtHandset = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPhoneNo = New System.Windows.Forms.TextBox
        Me.dtpCallBackTime = New System.Windows.Forms.DateTimePicker
        Me.dtpCallBackDate = New System.Windows.Forms.DateTimePicker
        Me.dtpLastContacted = New System.Windows.Forms.DateTimePicker
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.cmbStatus = New System.Windows.Forms.ComboBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtFee = New callarel.CurrencyTextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.cmbBand = New System.Windows.Forms.ComboBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.dtpRenewalDate = New System.Windows.Forms.DateTimePicker
        Me.Label46 = New System.Windows.Forms.Label
        Me.cmbNetwrok = New System.Windows.Forms.ComboBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.pnlInvoiceAddress.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTarif
        '
        Me.txtTarif.Location = New System.Drawing.Point(119, 61)
        Me.txtTarif.MaxLength = 100
        Me.txtTarif.Name = "txtTarif"
        Me.txtTarif.Size = New System.Drawing.Size(166, 21)
        Me.txtTarif.TabIndex = 253
        '
        'dtpConDate
        '
        Me.dtpConDate.Checked = False
        Me.dtpConDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpConDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConDate.Location = New System.Drawing.Point(477, 8)
        Me.dtpConDate.Name = "dtpConDate"
        Me.dtpConDate.ShowCheckBox = True
        Me.dtpConDate.Size = New System.Drawing.Size(121, 21)
        Me.dtpConDate.TabIndex = 259
        '
        'txtMonEx
        '
        Me.txtMonEx.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtMonEx.Location = New System.Drawing.Point(119, 88)
        Me.txtMonEx.MaxLength = 7
        Me.txtMonEx.Name = "txtMonEx"
        Me.txtMonEx.Size = New System.Drawing.Size(140, 21)
        Me.txtMonEx.TabIndex = 257
        Me.txtMonEx.Text = "0.0"
        Me.txtMonEx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlInvoiceAddress
        '
        Me.pnlInvoiceAddress.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlInvoiceAddress.Controls.Add(Me.chkTPS)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtTarif)
        Me.pnlInvoiceAddress.Controls.Add(Me.dtpConDate)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtMonEx)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label6)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label5)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label4)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtHandset)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label3)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label1)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtPhoneNo)
        Me.pnlInvoiceAddress.Controls.Add(Me.dtpCallBackTime)
        Me.pnlInvoiceAddress.Controls.Add(Me.dtpCallBackDate)
        Me.pnlInvoiceAddress.Controls.Add(Me.dtpLastContacted)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtNotes)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label53)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label52)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label51)
        Me.pnlInvoiceAddress.Controls.Add(Me.cmbStatus)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label50)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label49)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtFee)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label48)
        Me.pnlInvoiceAddress.Controls.Add(Me.cmbBand)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label47)
        Me.pnlInvoiceAddress.Controls.Add(Me.dtpRenewalDate)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label46)
        Me.pnlInvoiceAddress.Controls.Add(Me.cmbNetwrok)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label45)
        Me.pnlInvoiceAddress.Controls.Add(Me.GroupBox3)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnOK)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnCancel)
        Me.pnlInvoiceAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInvoiceAddress.Location = New System.Drawing.Point(0, 0)
        Me.pnlInvoiceAddress.Name = "pnlInvoiceAddress"
        Me.pnlInvoiceAddress.Size = New System.Drawing.Size(610, 411)
        Me.pnlInvoiceAddress.TabIndex = 116
        '
        'chkTPS
        '
        Me.chkTPS.AutoSize = True
        Me.chkTPS.Location = New System.Drawing.Point(292, 10)
        Me.chkTPS.Name = "chkTPS"
        Me.chkTPS.Size = New System.Drawing.Size(44, 17)
        Me.chkTPS.TabIndex = 265
        Me.chkTPS.Text = "TPS"
        Me.chkTPS.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 19)
        Me.Label6.TabIndex = 262
        Me.Label6.Text = "Monthly Expenditure:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(371, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 13)
        Me.Label5.TabIndex = 259
        Me.Label5.Text = "Connection Date:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 257
        Me.Label4.Text = "Tariff:"
        '
        'txtHandset
        '
        Me.txtHandset.Location = New System.Drawing.Point(119, 34)
        Me.txtHandset.MaxLength = 100
        Me.txtHandset.Name = "txtHandset"
        Me.txtHandset.Size = New System.Drawing.Size(167, 21)
        Me.txtHandset.TabIndex = 252
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 255
        Me.Label3.Text = "Handset:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 252
        Me.Label1.Text = "Phone No:"
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Location = New System.Drawing.Point(119, 8)
        Me.txtPhoneNo.MaxLength = 20
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(167, 21)
        Me.txtPhoneNo.TabIndex = 251
        '
        'dtpCallBackTime
        '
        Me.dtpCallBackTime.Checked = False
        Me.dtpCallBackTime.CustomFormat = "HH:mm"
        Me.dtpCallBackTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCallBackTime.Location = New System.Drawing.Point(477, 113)
        Me.dtpCallBackTime.Name = "dtpCallBackTime"
        Me.dtpCallBackTime.ShowCheckBox = True
        Me.dtpCallBackTime.ShowUpDown = True
        Me.dtpCallBackTime.Size = New System.Drawing.Size(121, 21)
        Me.dtpCallBackTime.TabIndex = 263
        '
        'dtpCallBackDate
        '
        Me.dtpCallBackDate.Checked = False
        Me.dtpCallBackDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpCallBackDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCallBackDate.Location = New System.Drawing.Point(477, 86)
        Me.dtpCallBackDate.Name = "dtpCallBackDate"
        Me.dtpCallBackDate.ShowCheckBox = True
        Me.dtpCallBackDate.Size = New System.Drawing.Size(121, 21)
        Me.dtpCallBackDate.TabIndex = 262
        '
        'dtpLastContacted
        '
        Me.dtpLastContacted.Checked = False
        Me.dtpLastContacted.CustomFormat = "dd/MMM/yyyy"
        Me.dtpLastContacted.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLastContacted.Location = New System.Drawing.Point(477, 59)
        Me.dtpLastContacted.Name = "dtpLastContacted"
        Me.dtpLastContacted.ShowCheckBox = True
        Me.dtpLastContacted.Size = New System.Drawing.Size(121, 21)
        Me.dtpLastContacted.TabIndex = 261
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(76, 222)
        Me.txtNotes.MaxLength = 8000
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(522, 117)
        Me.txtNotes.TabIndex = 264
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(15, 225)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(39, 13)
        Me.Label53.TabIndex = 247
        Me.Label53.Text = "Notes:"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(371, 116)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(78, 13)
        Me.Label52.TabIndex = 246
        Me.Label52.Text = "Call Back Time:"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(371, 90)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(79, 13)
        Me.Label51.TabIndex = 245
        Me.Label51.Text = "Call Back Date:"
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Location = New System.Drawing.Point(119, 193)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(167, 21)
        Me.cmbStatus.TabIndex = 256
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(12, 197)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(42, 13)
        Me.Label50.TabIndex = 244
        Me.Label50.Text = "Status:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(371, 63)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(84, 13)
        Me.Label49.TabIndex = 242
        Me.Label49.Text = "Last Contacted:"
        '
        'txtFee
        '
        Me.txtFee.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtFee.Location = New System.Drawing.Point(119, 113)
        Me.txtFee.MaxLength = 7
        Me.txtFee.Name = "txtFee"
        Me.txtFee.Size = New System.Drawing.Size(140, 21)
        Me.txtFee.TabIndex = 258
        Me.txtFee.Text = "0.0"
        Me.txtFee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(13, 116)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(29, 13)
        Me.Label48.TabIndex = 241
        Me.Label48.Text = "Fee:"
        '
        'cmbBand
        '
        Me.cmbBand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBand.FormattingEnabled = True
        Me.cmbBand.Location = New System.Drawing.Point(119, 166)
        Me.cmbBand.Name = "cmbBand"
        Me.cmbBand.Size = New System.Drawing.Size(167, 21)
        Me.cmbBand.TabIndex = 255
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(14, 169)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(35, 13)
        Me.Label47.TabIndex = 239
        Me.Label47.Text = "Band:"
        '
        'dtpRenewalDate
        '
        Me.dtpRenewalDate.Checked = False
        Me.dtpRenewalDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpRenewalDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRenewalDate.Location = New System.Drawing.Point(477, 32)
        Me.dtpRenewalDate.Name = "dtpRenewalDate"
        Me.dtpRenewalDate.ShowCheckBox = True
        Me.dtpRenewalDate.Size = New System.Drawing.Size(121, 21)
        Me.dtpRenewalDate.TabIndex = 260
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(371, 36)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(100, 13)
        Me.Label46.TabIndex = 236
        Me.Label46.Text = "Contract End Date:"
        '
        'cmbNetwrok
        '
        Me.cmbNetwrok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetwrok.FormattingEnabled = True
        Me.cmbNetwrok.Location = New System.Drawing.Point(119, 140)
        Me.cmbNetwrok.Name = "cmbNetwrok"
        Me.cmbNetwrok.Size = New System.Drawing.Size(167, 21)
        Me.cmbNetwrok.TabIndex = 254
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(13, 143)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(51, 13)
        Me.Label45.TabIndex = 233
        Me.Label45.Text = "Network:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 352)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(623, 1)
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
        Me.btnOK.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(406, 364)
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
        Me.btnCancel.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(510, 364)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmLeadOpportunity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 411)
        Me.Controls.Add(Me.pnlInvoiceAddress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLeadOpportunity"
        Me.pnlInvoiceAddress.ResumeLayout(False)
        Me.pnlInvoiceAddress.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtTarif As System.Windows.Forms.TextBox
    Friend WithEvents dtpConDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtMonEx As callarel.CurrencyTextBox
    Friend WithEvents pnlInvoiceAddress As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHandset As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents dtpCallBackTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpCallBackDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpLastContacted As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtFee As callarel.CurrencyTextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents cmbBand As System.Windows.Forms.ComboBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents dtpRenewalDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents cmbNetwrok As System.Windows.Forms.ComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkTPS As System.Windows.Forms.CheckBox
End Class
