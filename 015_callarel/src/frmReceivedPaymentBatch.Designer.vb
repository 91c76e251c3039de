<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceivedPaymentBatch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceivedPaymentBatch))
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.txtAmount = New callarel.CurrencyTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbCurrency = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbMain = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpPaymentDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblReference = New System.Windows.Forms.Label()
        Me.txtRefence = New System.Windows.Forms.TextBox()
        Me.cmbPaymentMethod = New System.Windows.Forms.ComboBox()
        Me.grbLeaderType = New System.Windows.Forms.GroupBox()
        Me.optPLedger = New System.Windows.Forms.RadioButton()
        Me.optSLedger = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvPayment = New System.Windows.Forms.DataGridView()
        Me.btnPost = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.pnlMain.SuspendLayout()
        Me.gbMain.SuspendLayout()
        Me.grbLeaderType.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.txtAmount)
        Me.pnlMain.Controls.Add(Me.Label5)
        Me.pnlMain.Controls.Add(Me.Label4)
        Me.pnlMain.Controls.Add(Me.cmbCurrency)
        Me.pnlMain.Controls.Add(Me.Label1)
        Me.pnlMain.Controls.Add(Me.gbMain)
        Me.pnlMain.Controls.Add(Me.cmbPaymentMethod)
        Me.pnlMain.Controls.Add(Me.grbLeaderType)
        Me.pnlMain.Controls.Add(Me.Label2)
        Me.pnlMain.Location = New System.Drawing.Point(12, 8)
        Me.pnlMain.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(1043, 192)
        Me.pnlMain.TabIndex = 0
        '
        'txtAmount
        '
        Me.txtAmount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtAmount.Location = New System.Drawing.Point(152, 153)
        Me.txtAmount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAmount.MaxLength = 10
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(209, 24)
        Me.txtAmount.TabIndex = 4
        Me.txtAmount.Text = "0.0"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label5.Location = New System.Drawing.Point(365, 162)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "*"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 160)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(135, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Total Batch Amount:"
        '
        'cmbCurrency
        '
        Me.cmbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrency.FormattingEnabled = True
        Me.cmbCurrency.Items.AddRange(New Object() {"SL"})
        Me.cmbCurrency.Location = New System.Drawing.Point(152, 118)
        Me.cmbCurrency.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.Size = New System.Drawing.Size(209, 25)
        Me.cmbCurrency.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 120)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Currency: "
        '
        'gbMain
        '
        Me.gbMain.BackColor = System.Drawing.Color.Transparent
        Me.gbMain.Controls.Add(Me.Label3)
        Me.gbMain.Controls.Add(Me.dtpPaymentDate)
        Me.gbMain.Controls.Add(Me.lblDate)
        Me.gbMain.Controls.Add(Me.lblReference)
        Me.gbMain.Controls.Add(Me.txtRefence)
        Me.gbMain.Location = New System.Drawing.Point(4, 4)
        Me.gbMain.Margin = New System.Windows.Forms.Padding(4)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Padding = New System.Windows.Forms.Padding(4)
        Me.gbMain.Size = New System.Drawing.Size(1028, 68)
        Me.gbMain.TabIndex = 6
        Me.gbMain.TabStop = False
        Me.gbMain.Text = "Payment Detail"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label3.Location = New System.Drawing.Point(360, 34)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "*"
        '
        'dtpPaymentDate
        '
        Me.dtpPaymentDate.CustomFormat = "dd-MMM-yyyy hh:mm tt"
        Me.dtpPaymentDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPaymentDate.Location = New System.Drawing.Point(795, 24)
        Me.dtpPaymentDate.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpPaymentDate.Name = "dtpPaymentDate"
        Me.dtpPaymentDate.Size = New System.Drawing.Size(208, 24)
        Me.dtpPaymentDate.TabIndex = 1
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(683, 30)
        Me.lblDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(101, 17)
        Me.lblDate.TabIndex = 3
        Me.lblDate.Text = "Payment Date:"
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Location = New System.Drawing.Point(8, 30)
        Me.lblReference.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(113, 17)
        Me.lblReference.TabIndex = 1
        Me.lblReference.Text = "Batch Reference:"
        '
        'txtRefence
        '
        Me.txtRefence.Location = New System.Drawing.Point(148, 25)
        Me.txtRefence.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRefence.Name = "txtRefence"
        Me.txtRefence.Size = New System.Drawing.Size(209, 24)
        Me.txtRefence.TabIndex = 0
        '
        'cmbPaymentMethod
        '
        Me.cmbPaymentMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaymentMethod.FormattingEnabled = True
        Me.cmbPaymentMethod.Items.AddRange(New Object() {"Cash", "Cheque", "Card", "BACS"})
        Me.cmbPaymentMethod.Location = New System.Drawing.Point(151, 81)
        Me.cmbPaymentMethod.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbPaymentMethod.Name = "cmbPaymentMethod"
        Me.cmbPaymentMethod.Size = New System.Drawing.Size(209, 25)
        Me.cmbPaymentMethod.TabIndex = 2
        '
        'grbLeaderType
        '
        Me.grbLeaderType.Controls.Add(Me.optPLedger)
        Me.grbLeaderType.Controls.Add(Me.optSLedger)
        Me.grbLeaderType.Location = New System.Drawing.Point(579, 82)
        Me.grbLeaderType.Margin = New System.Windows.Forms.Padding(4)
        Me.grbLeaderType.Name = "grbLeaderType"
        Me.grbLeaderType.Padding = New System.Windows.Forms.Padding(4)
        Me.grbLeaderType.Size = New System.Drawing.Size(453, 72)
        Me.grbLeaderType.TabIndex = 3
        Me.grbLeaderType.TabStop = False
        Me.grbLeaderType.Text = "Ledger"
        '
        'optPLedger
        '
        Me.optPLedger.Location = New System.Drawing.Point(237, 27)
        Me.optPLedger.Margin = New System.Windows.Forms.Padding(4)
        Me.optPLedger.Name = "optPLedger"
        Me.optPLedger.Size = New System.Drawing.Size(200, 22)
        Me.optPLedger.TabIndex = 1
        Me.optPLedger.TabStop = True
        Me.optPLedger.Text = "Purchase Ledger Payment"
        Me.optPLedger.UseVisualStyleBackColor = True
        '
        'optSLedger
        '
        Me.optSLedger.AutoSize = True
        Me.optSLedger.Location = New System.Drawing.Point(41, 27)
        Me.optSLedger.Margin = New System.Windows.Forms.Padding(4)
        Me.optSLedger.Name = "optSLedger"
        Me.optSLedger.Size = New System.Drawing.Size(168, 21)
        Me.optSLedger.TabIndex = 0
        Me.optSLedger.TabStop = True
        Me.optSLedger.Text = "Sales  Ledger Payment"
        Me.optSLedger.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 82)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Payment Method:"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.dgvPayment)
        Me.Panel1.Location = New System.Drawing.Point(12, 214)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1043, 398)
        Me.Panel1.TabIndex = 1
        '
        'dgvPayment
        '
        Me.dgvPayment.AllowUserToResizeRows = False
        Me.dgvPayment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPayment.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPayment.Location = New System.Drawing.Point(4, 4)
        Me.dgvPayment.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvPayment.Name = "dgvPayment"
        Me.dgvPayment.Size = New System.Drawing.Size(1035, 390)
        Me.dgvPayment.TabIndex = 5
        '
        'btnPost
        '
        Me.btnPost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPost.BackgroundImage = CType(resources.GetObject("btnPost.BackgroundImage"), System.Drawing.Image)
        Me.btnPost.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPost.Enabled = False
        Me.btnPost.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPost.Image = WinResourceFile.ss_sub_save
        Me.btnPost.Location = New System.Drawing.Point(680, 626)
        Me.btnPost.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(120, 50)
        Me.btnPost.TabIndex = 8
        Me.btnPost.Text = "Post"
        Me.btnPost.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(935, 626)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(120, 50)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.BackgroundImage = CType(resources.GetObject("btnEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEdit.Image = WinResourceFile.edit
        Me.btnEdit.Location = New System.Drawing.Point(554, 626)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(120, 50)
        Me.btnEdit.TabIndex = 7
        Me.btnEdit.Text = "Edit Details"
        Me.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnValidate
        '
        Me.btnValidate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnValidate.BackgroundImage = CType(resources.GetObject("btnValidate.BackgroundImage"), System.Drawing.Image)
        Me.btnValidate.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnValidate.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnValidate.Image = WinResourceFile.validate1
        Me.btnValidate.Location = New System.Drawing.Point(427, 626)
        Me.btnValidate.Margin = New System.Windows.Forms.Padding(4)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(120, 50)
        Me.btnValidate.TabIndex = 6
        Me.btnValidate.Text = "Validate"
        Me.btnValidate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(15, 617)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(1040, 1)
        Me.GroupBox2.TabIndex = 234
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(13, 208)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(1040, 1)
        Me.GroupBox3.TabIndex = 235
        Me.GroupBox3.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.undo_24x24
        Me.btnCancel.Location = New System.Drawing.Point(808, 626)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 50)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackgroundImage = CType(resources.GetObject("btnImport.BackgroundImage"), System.Drawing.Image)
        Me.btnImport.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnImport.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnImport.Image = WinResourceFile.ss_sub_pay_all
        Me.btnImport.Location = New System.Drawing.Point(299, 626)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(4)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(120, 50)
        Me.btnImport.TabIndex = 236
        Me.btnImport.Text = "Import"
        Me.btnImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmReceivedPaymentBatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1068, 684)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnValidate)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnPost)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlMain)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(966, 647)
        Me.Name = "frmReceivedPaymentBatch"
        Me.Text = "customer batch payment receive"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.gbMain.ResumeLayout(False)
        Me.gbMain.PerformLayout()
        Me.grbLeaderType.ResumeLayout(False)
        Me.grbLeaderType.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvPayment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents txtRefence As System.Windows.Forms.TextBox
    Friend WithEvents grbLeaderType As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbPaymentMethod As System.Windows.Forms.ComboBox
    Friend WithEvents optSLedger As System.Windows.Forms.RadioButton
    Friend WithEvents optPLedger As System.Windows.Forms.RadioButton
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpPaymentDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvPayment As System.Windows.Forms.DataGridView
    Friend WithEvents btnPost As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cmbCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnValidate As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As CurrencyTextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
End Class
