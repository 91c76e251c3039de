<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdjustment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdjustment))
        Me.lblReference = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.optDebitAdjustment = New System.Windows.Forms.RadioButton
        Me.txtAdjustment = New callarel.CurrencyTextBox
        Me.optCreditAdjustment = New System.Windows.Forms.RadioButton
        Me.txtAdjustmentDebit = New callarel.CurrencyTextBox
        Me.grCurrency = New System.Windows.Forms.GroupBox
        Me.rdoCurrecyCustomer = New System.Windows.Forms.RadioButton
        Me.rdoCurrecyBase = New System.Windows.Forms.RadioButton
        Me.btnCurrencyEdit = New System.Windows.Forms.Button
        Me.lblCurrencyMsg = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.cboAdjustmentCategory = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtReason = New System.Windows.Forms.TextBox
        Me.optPurchaseLedgerAdjustment = New System.Windows.Forms.RadioButton
        Me.optSalesLedgerAdjustment = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.grCurrency.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblReference
        '
        Me.lblReference.AutoSize = True
        Me.lblReference.Location = New System.Drawing.Point(78, 11)
        Me.lblReference.Name = "lblReference"
        Me.lblReference.Size = New System.Drawing.Size(23, 13)
        Me.lblReference.TabIndex = 1
        Me.lblReference.Text = "...."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Reference:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.lblReference)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(360, 37)
        Me.Panel2.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 27)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(360, 10)
        Me.Panel3.TabIndex = 14
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(360, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.grCurrency)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(360, 331)
        Me.Panel1.TabIndex = 7
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.optDebitAdjustment)
        Me.Panel5.Controls.Add(Me.txtAdjustment)
        Me.Panel5.Controls.Add(Me.optCreditAdjustment)
        Me.Panel5.Controls.Add(Me.txtAdjustmentDebit)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 265)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(360, 66)
        Me.Panel5.TabIndex = 296
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GroupBox3)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(360, 10)
        Me.Panel6.TabIndex = 15
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 1)
        Me.GroupBox3.TabIndex = 233
        Me.GroupBox3.TabStop = False
        '
        'optDebitAdjustment
        '
        Me.optDebitAdjustment.AutoSize = True
        Me.optDebitAdjustment.Checked = True
        Me.optDebitAdjustment.Location = New System.Drawing.Point(3, 16)
        Me.optDebitAdjustment.Name = "optDebitAdjustment"
        Me.optDebitAdjustment.Size = New System.Drawing.Size(108, 17)
        Me.optDebitAdjustment.TabIndex = 0
        Me.optDebitAdjustment.TabStop = True
        Me.optDebitAdjustment.Text = "Debit Adjustment"
        Me.optDebitAdjustment.UseVisualStyleBackColor = True
        '
        'txtAdjustment
        '
        Me.txtAdjustment.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtAdjustment.Location = New System.Drawing.Point(115, 39)
        Me.txtAdjustment.Name = "txtAdjustment"
        Me.txtAdjustment.Size = New System.Drawing.Size(143, 21)
        Me.txtAdjustment.TabIndex = 3
        Me.txtAdjustment.Text = "0.0"
        Me.txtAdjustment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optCreditAdjustment
        '
        Me.optCreditAdjustment.AutoSize = True
        Me.optCreditAdjustment.Location = New System.Drawing.Point(3, 39)
        Me.optCreditAdjustment.Name = "optCreditAdjustment"
        Me.optCreditAdjustment.Size = New System.Drawing.Size(112, 17)
        Me.optCreditAdjustment.TabIndex = 2
        Me.optCreditAdjustment.TabStop = True
        Me.optCreditAdjustment.Text = "Credit Adjustment"
        Me.optCreditAdjustment.UseVisualStyleBackColor = True
        '
        'txtAdjustmentDebit
        '
        Me.txtAdjustmentDebit.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtAdjustmentDebit.Location = New System.Drawing.Point(115, 15)
        Me.txtAdjustmentDebit.Name = "txtAdjustmentDebit"
        Me.txtAdjustmentDebit.Size = New System.Drawing.Size(143, 21)
        Me.txtAdjustmentDebit.TabIndex = 1
        Me.txtAdjustmentDebit.Text = "0.0"
        Me.txtAdjustmentDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grCurrency
        '
        Me.grCurrency.Controls.Add(Me.rdoCurrecyCustomer)
        Me.grCurrency.Controls.Add(Me.rdoCurrecyBase)
        Me.grCurrency.Controls.Add(Me.btnCurrencyEdit)
        Me.grCurrency.Controls.Add(Me.lblCurrencyMsg)
        Me.grCurrency.Dock = System.Windows.Forms.DockStyle.Top
        Me.grCurrency.Location = New System.Drawing.Point(0, 208)
        Me.grCurrency.Name = "grCurrency"
        Me.grCurrency.Size = New System.Drawing.Size(360, 57)
        Me.grCurrency.TabIndex = 295
        Me.grCurrency.TabStop = False
        Me.grCurrency.Text = "Currency"
        Me.grCurrency.Visible = False
        '
        'rdoCurrecyCustomer
        '
        Me.rdoCurrecyCustomer.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyCustomer.BackgroundImage = WinResourceFile.ss_inner_button_click
        Me.rdoCurrecyCustomer.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyCustomer.Location = New System.Drawing.Point(62, 16)
        Me.rdoCurrecyCustomer.Name = "rdoCurrecyCustomer"
        Me.rdoCurrecyCustomer.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyCustomer.TabIndex = 9
        Me.rdoCurrecyCustomer.Text = "(£) GBP"
        Me.rdoCurrecyCustomer.UseVisualStyleBackColor = True
        '
        'rdoCurrecyBase
        '
        Me.rdoCurrecyBase.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCurrecyBase.BackgroundImage = WinResourceFile.ss_inner_button_click
        Me.rdoCurrecyBase.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCurrecyBase.FlatAppearance.CheckedBackColor = System.Drawing.Color.White
        Me.rdoCurrecyBase.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.rdoCurrecyBase.Location = New System.Drawing.Point(0, 16)
        Me.rdoCurrecyBase.Name = "rdoCurrecyBase"
        Me.rdoCurrecyBase.Size = New System.Drawing.Size(56, 37)
        Me.rdoCurrecyBase.TabIndex = 8
        Me.rdoCurrecyBase.Text = "(£) GBP"
        Me.rdoCurrecyBase.UseVisualStyleBackColor = True
        '
        'btnCurrencyEdit
        '
        Me.btnCurrencyEdit.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCurrencyEdit.BackgroundImage = CType(resources.GetObject("btnCurrencyEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnCurrencyEdit.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCurrencyEdit.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCurrencyEdit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCurrencyEdit.Image = WinResourceFile.ss_sub_edit
        Me.btnCurrencyEdit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCurrencyEdit.Location = New System.Drawing.Point(312, 14)
        Me.btnCurrencyEdit.Name = "btnCurrencyEdit"
        Me.btnCurrencyEdit.Size = New System.Drawing.Size(42, 37)
        Me.btnCurrencyEdit.TabIndex = 7
        Me.btnCurrencyEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'lblCurrencyMsg
        '
        Me.lblCurrencyMsg.Location = New System.Drawing.Point(124, 18)
        Me.lblCurrencyMsg.Name = "lblCurrencyMsg"
        Me.lblCurrencyMsg.Size = New System.Drawing.Size(183, 29)
        Me.lblCurrencyMsg.TabIndex = 6
        Me.lblCurrencyMsg.Text = "Excange rate: 1 EUR = 0.7537 GBP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Effective Date: 22/jul/2009)"
        Me.lblCurrencyMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cboAdjustmentCategory)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.dtpDate)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.txtReason)
        Me.Panel4.Controls.Add(Me.optPurchaseLedgerAdjustment)
        Me.Panel4.Controls.Add(Me.optSalesLedgerAdjustment)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 37)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(360, 171)
        Me.Panel4.TabIndex = 4
        '
        'cboAdjustmentCategory
        '
        Me.cboAdjustmentCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAdjustmentCategory.FormattingEnabled = True
        Me.cboAdjustmentCategory.Location = New System.Drawing.Point(120, 61)
        Me.cboAdjustmentCategory.Name = "cboAdjustmentCategory"
        Me.cboAdjustmentCategory.Size = New System.Drawing.Size(234, 21)
        Me.cboAdjustmentCategory.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Adjustment Category :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Reason :"
        '
        'dtpDate
        '
        Me.dtpDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(120, 32)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(143, 21)
        Me.dtpDate.TabIndex = 3
        Me.dtpDate.Value = New Date(2007, 8, 3, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Adjustment Date :"
        '
        'txtReason
        '
        Me.txtReason.Location = New System.Drawing.Point(120, 88)
        Me.txtReason.MaxLength = 255
        Me.txtReason.Multiline = True
        Me.txtReason.Name = "txtReason"
        Me.txtReason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReason.Size = New System.Drawing.Size(234, 74)
        Me.txtReason.TabIndex = 5
        '
        'optPurchaseLedgerAdjustment
        '
        Me.optPurchaseLedgerAdjustment.AutoSize = True
        Me.optPurchaseLedgerAdjustment.Location = New System.Drawing.Point(161, 6)
        Me.optPurchaseLedgerAdjustment.Name = "optPurchaseLedgerAdjustment"
        Me.optPurchaseLedgerAdjustment.Size = New System.Drawing.Size(163, 17)
        Me.optPurchaseLedgerAdjustment.TabIndex = 1
        Me.optPurchaseLedgerAdjustment.Text = "Purchase Ledger Adjustment"
        Me.optPurchaseLedgerAdjustment.UseVisualStyleBackColor = True
        '
        'optSalesLedgerAdjustment
        '
        Me.optSalesLedgerAdjustment.AutoSize = True
        Me.optSalesLedgerAdjustment.Checked = True
        Me.optSalesLedgerAdjustment.Location = New System.Drawing.Point(3, 6)
        Me.optSalesLedgerAdjustment.Name = "optSalesLedgerAdjustment"
        Me.optSalesLedgerAdjustment.Size = New System.Drawing.Size(144, 17)
        Me.optSalesLedgerAdjustment.TabIndex = 0
        Me.optSalesLedgerAdjustment.TabStop = True
        Me.optSalesLedgerAdjustment.Text = "Sales Ledger Adjustment"
        Me.optSalesLedgerAdjustment.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 1)
        Me.GroupBox1.TabIndex = 233
        Me.GroupBox1.TabStop = False
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(360, 10)
        Me.Panel9.TabIndex = 13
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnAdd)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.Panel9)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlFooter.Location = New System.Drawing.Point(10, 341)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(360, 55)
        Me.pnlFooter.TabIndex = 6
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnAdd.BackgroundImage = CType(resources.GetObject("btnAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnAdd.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAdd.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Image = WinResourceFile.ss_sub_make_payment
        Me.btnAdd.Location = New System.Drawing.Point(174, 16)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(90, 38)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "Add"
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(270, 17)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmAdjustment
        '
        Me.ClientSize = New System.Drawing.Size(380, 406)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlFooter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdjustment"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "adjustment"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.grCurrency.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents optPurchaseLedgerAdjustment As System.Windows.Forms.RadioButton
    Friend WithEvents optSalesLedgerAdjustment As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtReason As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboAdjustmentCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grCurrency As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCurrecyCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCurrecyBase As System.Windows.Forms.RadioButton
    Protected Friend WithEvents btnCurrencyEdit As System.Windows.Forms.Button
    Friend WithEvents lblCurrencyMsg As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optDebitAdjustment As System.Windows.Forms.RadioButton
    Friend WithEvents txtAdjustment As callarel.CurrencyTextBox
    Friend WithEvents optCreditAdjustment As System.Windows.Forms.RadioButton
    Friend WithEvents txtAdjustmentDebit As callarel.CurrencyTextBox
End Class
