Partial Public Class frmShiftEnd
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnGiftVouchers As System.Windows.Forms.Button
    Friend WithEvents chkCashDrawerShiftEndPrint As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPettyCash As System.Windows.Forms.Button
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents txtSite As System.Windows.Forms.TextBox
    Friend WithEvents txtOpeningTime As System.Windows.Forms.TextBox
    Friend WithEvents txtWorkstation As System.Windows.Forms.TextBox
    Friend WithEvents txtOpenedBy As System.Windows.Forms.TextBox
    Friend WithEvents dgDetail As System.Windows.Forms.DataGrid
    Friend WithEvents btnCards As System.Windows.Forms.Button
    Friend WithEvents btnCheques As System.Windows.Forms.Button
    Friend WithEvents btnCountCash As System.Windows.Forms.Button
    Friend WithEvents txtOpeningBalance As CurrencyTextBox
    Friend WithEvents txtCashPutAway As CurrencyTextBox
    Friend WithEvents txtClosingBalance As CurrencyTextBox
    Friend WithEvents txtPettyCash As CurrencyTextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShiftEnd))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnGiftVouchers = New System.Windows.Forms.Button()
        Me.txtPettyCash = New callarel.CurrencyTextBox()
        Me.txtClosingBalance = New callarel.CurrencyTextBox()
        Me.txtCashPutAway = New callarel.CurrencyTextBox()
        Me.txtOpeningBalance = New callarel.CurrencyTextBox()
        Me.btnCards = New System.Windows.Forms.Button()
        Me.btnCheques = New System.Windows.Forms.Button()
        Me.btnCountCash = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.btnPettyCash = New System.Windows.Forms.Button()
        Me.dgDetail = New System.Windows.Forms.DataGrid()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSite = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtOpeningTime = New System.Windows.Forms.TextBox()
        Me.txtWorkstation = New System.Windows.Forms.TextBox()
        Me.txtOpenedBy = New System.Windows.Forms.TextBox()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.chkCashDrawerShiftEndPrint = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnGiftVouchers)
        Me.Panel1.Controls.Add(Me.txtPettyCash)
        Me.Panel1.Controls.Add(Me.txtClosingBalance)
        Me.Panel1.Controls.Add(Me.txtCashPutAway)
        Me.Panel1.Controls.Add(Me.txtOpeningBalance)
        Me.Panel1.Controls.Add(Me.btnCards)
        Me.Panel1.Controls.Add(Me.btnCheques)
        Me.Panel1.Controls.Add(Me.btnCountCash)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtComment)
        Me.Panel1.Controls.Add(Me.btnPettyCash)
        Me.Panel1.Controls.Add(Me.dgDetail)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtSite)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.txtOpeningTime)
        Me.Panel1.Controls.Add(Me.txtWorkstation)
        Me.Panel1.Controls.Add(Me.txtOpenedBy)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(927, 496)
        Me.Panel1.TabIndex = 0
        '
        'btnGiftVouchers
        '
        Me.btnGiftVouchers.BackgroundImage = CType(resources.GetObject("btnGiftVouchers.BackgroundImage"), System.Drawing.Image)
        Me.btnGiftVouchers.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnGiftVouchers.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnGiftVouchers.Image = CType(WinResourceFile.ss_sub_new_row_add, System.Drawing.Image)
        Me.btnGiftVouchers.Location = New System.Drawing.Point(794, 356)
        Me.btnGiftVouchers.Name = "btnGiftVouchers"
        Me.btnGiftVouchers.Size = New System.Drawing.Size(126, 46)
        Me.btnGiftVouchers.TabIndex = 36
        Me.btnGiftVouchers.Text = "Gift Vouchers"
        Me.btnGiftVouchers.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtPettyCash
        '
        Me.txtPettyCash.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtPettyCash.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtPettyCash.Location = New System.Drawing.Point(139, 102)
        Me.txtPettyCash.Name = "txtPettyCash"
        Me.txtPettyCash.ReadOnly = True
        Me.txtPettyCash.Size = New System.Drawing.Size(224, 24)
        Me.txtPettyCash.TabIndex = 40
        Me.txtPettyCash.Text = "0.0"
        Me.txtPettyCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtClosingBalance
        '
        Me.txtClosingBalance.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtClosingBalance.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtClosingBalance.Location = New System.Drawing.Point(139, 392)
        Me.txtClosingBalance.Name = "txtClosingBalance"
        Me.txtClosingBalance.ReadOnly = True
        Me.txtClosingBalance.Size = New System.Drawing.Size(168, 24)
        Me.txtClosingBalance.TabIndex = 39
        Me.txtClosingBalance.Text = "0.0"
        Me.txtClosingBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCashPutAway
        '
        Me.txtCashPutAway.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCashPutAway.Location = New System.Drawing.Point(139, 361)
        Me.txtCashPutAway.Name = "txtCashPutAway"
        Me.txtCashPutAway.Size = New System.Drawing.Size(168, 24)
        Me.txtCashPutAway.TabIndex = 38
        Me.txtCashPutAway.Text = "0.0"
        Me.txtCashPutAway.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOpeningBalance
        '
        Me.txtOpeningBalance.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtOpeningBalance.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtOpeningBalance.Location = New System.Drawing.Point(139, 69)
        Me.txtOpeningBalance.Name = "txtOpeningBalance"
        Me.txtOpeningBalance.ReadOnly = True
        Me.txtOpeningBalance.Size = New System.Drawing.Size(224, 24)
        Me.txtOpeningBalance.TabIndex = 36
        Me.txtOpeningBalance.Text = "0.0"
        Me.txtOpeningBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnCards
        '
        Me.btnCards.BackgroundImage = CType(resources.GetObject("btnCards.BackgroundImage"), System.Drawing.Image)
        Me.btnCards.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCards.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCards.Image = CType(WinResourceFile.btn_shift_card, System.Drawing.Image)
        Me.btnCards.Location = New System.Drawing.Point(794, 302)
        Me.btnCards.Name = "btnCards"
        Me.btnCards.Size = New System.Drawing.Size(126, 47)
        Me.btnCards.TabIndex = 35
        Me.btnCards.Text = "Cards..."
        Me.btnCards.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCheques
        '
        Me.btnCheques.BackgroundImage = CType(resources.GetObject("btnCheques.BackgroundImage"), System.Drawing.Image)
        Me.btnCheques.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCheques.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCheques.Image = CType(WinResourceFile.btn_shift_cheque, System.Drawing.Image)
        Me.btnCheques.Location = New System.Drawing.Point(794, 249)
        Me.btnCheques.Name = "btnCheques"
        Me.btnCheques.Size = New System.Drawing.Size(126, 46)
        Me.btnCheques.TabIndex = 34
        Me.btnCheques.Text = "Cheques"
        Me.btnCheques.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCountCash
        '
        Me.btnCountCash.BackgroundImage = CType(resources.GetObject("btnCountCash.BackgroundImage"), System.Drawing.Image)
        Me.btnCountCash.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCountCash.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCountCash.Image = CType(WinResourceFile.btn_shift_count, System.Drawing.Image)
        Me.btnCountCash.Location = New System.Drawing.Point(794, 196)
        Me.btnCountCash.Name = "btnCountCash"
        Me.btnCountCash.Size = New System.Drawing.Size(126, 46)
        Me.btnCountCash.TabIndex = 33
        Me.btnCountCash.Text = "Count Cash"
        Me.btnCountCash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(319, 361)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 25)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Comment:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(400, 361)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(378, 57)
        Me.txtComment.TabIndex = 31
        '
        'btnPettyCash
        '
        Me.btnPettyCash.BackgroundImage = CType(resources.GetObject("btnPettyCash.BackgroundImage"), System.Drawing.Image)
        Me.btnPettyCash.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPettyCash.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPettyCash.Image = CType(WinResourceFile.btn_shift_petty, System.Drawing.Image)
        Me.btnPettyCash.Location = New System.Drawing.Point(794, 142)
        Me.btnPettyCash.Name = "btnPettyCash"
        Me.btnPettyCash.Size = New System.Drawing.Size(126, 46)
        Me.btnPettyCash.TabIndex = 27
        Me.btnPettyCash.Text = "Petty Cash"
        Me.btnPettyCash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgDetail
        '
        Me.dgDetail.CaptionVisible = False
        Me.dgDetail.DataMember = ""
        Me.dgDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgDetail.Location = New System.Drawing.Point(4, 142)
        Me.dgDetail.Name = "dgDetail"
        Me.dgDetail.Size = New System.Drawing.Size(774, 207)
        Me.dgDetail.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 392)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(123, 25)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Closing Cash:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 361)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 24)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Cash Put Away:"
        '
        'txtSite
        '
        Me.txtSite.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtSite.Location = New System.Drawing.Point(139, 4)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.ReadOnly = True
        Me.txtSite.Size = New System.Drawing.Size(224, 24)
        Me.txtSite.TabIndex = 16
        Me.txtSite.Text = "TextBox1"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(3, 108)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(134, 20)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Petty Cash:"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(3, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(134, 20)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Opening Cash:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(553, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(134, 19)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Opened By:"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(554, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(124, 19)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Opening Time:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(3, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(101, 19)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Workstation:"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(3, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(101, 20)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Site:"
        '
        'txtOpeningTime
        '
        Me.txtOpeningTime.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtOpeningTime.Location = New System.Drawing.Point(696, 4)
        Me.txtOpeningTime.Name = "txtOpeningTime"
        Me.txtOpeningTime.ReadOnly = True
        Me.txtOpeningTime.Size = New System.Drawing.Size(224, 24)
        Me.txtOpeningTime.TabIndex = 20
        Me.txtOpeningTime.Text = "TextBox3"
        '
        'txtWorkstation
        '
        Me.txtWorkstation.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtWorkstation.Location = New System.Drawing.Point(139, 36)
        Me.txtWorkstation.Name = "txtWorkstation"
        Me.txtWorkstation.ReadOnly = True
        Me.txtWorkstation.Size = New System.Drawing.Size(224, 24)
        Me.txtWorkstation.TabIndex = 18
        Me.txtWorkstation.Text = "TextBox2"
        '
        'txtOpenedBy
        '
        Me.txtOpenedBy.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtOpenedBy.Location = New System.Drawing.Point(696, 36)
        Me.txtOpenedBy.Name = "txtOpenedBy"
        Me.txtOpenedBy.ReadOnly = True
        Me.txtOpenedBy.Size = New System.Drawing.Size(224, 24)
        Me.txtOpenedBy.TabIndex = 22
        Me.txtOpenedBy.Text = "TextBox4"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.chkCashDrawerShiftEndPrint)
        Me.pnlFooter.Controls.Add(Me.GroupBox1)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(10, 435)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(927, 71)
        Me.pnlFooter.TabIndex = 19
        '
        'chkCashDrawerShiftEndPrint
        '
        Me.chkCashDrawerShiftEndPrint.AutoSize = True
        Me.chkCashDrawerShiftEndPrint.BackColor = System.Drawing.Color.Transparent
        Me.chkCashDrawerShiftEndPrint.Checked = True
        Me.chkCashDrawerShiftEndPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCashDrawerShiftEndPrint.Location = New System.Drawing.Point(4, 23)
        Me.chkCashDrawerShiftEndPrint.Name = "chkCashDrawerShiftEndPrint"
        Me.chkCashDrawerShiftEndPrint.Size = New System.Drawing.Size(260, 21)
        Me.chkCashDrawerShiftEndPrint.TabIndex = 75
        Me.chkCashDrawerShiftEndPrint.Text = "Print cash drawer reconciliation report"
        Me.chkCashDrawerShiftEndPrint.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(4, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(916, 1)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(662, 22)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(126, 46)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "&OK"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = CType(WinResourceFile.ss_sub_cancel, System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(797, 22)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(126, 46)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmShiftEnd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 17)
        Me.ClientSize = New System.Drawing.Size(947, 516)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.Panel1)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(963, 555)
        Me.Name = "frmShiftEnd"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "end of shift reconciliation"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
