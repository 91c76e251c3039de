Partial Public Class frmRetailNew
    Inherits frmBase

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRetailNew))
        '
        'nvbndPrintOptions
        '
        Me.nvbndPrintOptions.Size = New System.Drawing.Size(341, 691)
        Me.nvbndPrintOptions.SmallImage = WinResourceFile.ss_sub_print
        Me.nvbndPrintOptions.TabIndex = 3
        Me.nvbndPrintOptions.Text = "Print / Email "
        Me.ToolTipForControls.SetToolTip(Me.nvbndPrintOptions, "Print Options")
        '
        'flpPrintOptions
        '
        Me.flpPrintOptions.AutoScroll = True
        Me.flpPrintOptions.BackColor = System.Drawing.Color.Transparent
        Me.flpPrintOptions.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.flpPrintOptions.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.flpPrintOptions.Controls.Add(Me.Panel11)
        Me.flpPrintOptions.Controls.Add(Me.pnlSelectWelcomeLetter)
        Me.flpPrintOptions.Controls.Add(Me.Panel3)
        Me.flpPrintOptions.Controls.Add(Me.pnlReceipt)
        Me.flpPrintOptions.Controls.Add(Me.pnlInvoice)
        Me.flpPrintOptions.Controls.Add(Me.pnlConnection)
        Me.flpPrintOptions.Controls.Add(Me.pnlCashBackVoucher)
        Me.flpPrintOptions.Controls.Add(Me.pnlInsuranceApplication)
        Me.flpPrintOptions.Controls.Add(Me.pnlETopupVoucher)
        Me.flpPrintOptions.Controls.Add(Me.pnlLabel)
        Me.flpPrintOptions.Controls.Add(Me.pnlPrintWelcomeLetter)
        Me.flpPrintOptions.Controls.Add(Me.pnlEmailInvoice)
        Me.flpPrintOptions.Controls.Add(Me.pnlEmailReceipt)
        Me.flpPrintOptions.Controls.Add(Me.pnlEmailWelcomeLetter)
        Me.flpPrintOptions.Controls.Add(Me.pnlEmailContractAgreement)
        Me.flpPrintOptions.Controls.Add(Me.PnlVoucherPrint)
        Me.flpPrintOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpPrintOptions.Location = New System.Drawing.Point(0, 0)
        Me.flpPrintOptions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpPrintOptions.Name = "flpPrintOptions"
        Me.flpPrintOptions.Size = New System.Drawing.Size(341, 691)
        Me.flpPrintOptions.TabIndex = 0
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.Transparent
        Me.Panel11.Controls.Add(Me.chkMarketingAllowed)
        Me.Panel11.Controls.Add(Me.lblCustomerName)
        Me.Panel11.Controls.Add(Me.txtEmail)
        Me.Panel11.Controls.Add(Me.txtCustomerName)
        Me.Panel11.Controls.Add(Me.Label25)
        Me.Panel11.Location = New System.Drawing.Point(4, 4)
        Me.Panel11.Margin = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(309, 102)
        Me.Panel11.TabIndex = 12
        '
        'chkMarketingAllowed
        '
        Me.chkMarketingAllowed.Location = New System.Drawing.Point(16, 72)
        Me.chkMarketingAllowed.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkMarketingAllowed.Name = "chkMarketingAllowed"
        Me.chkMarketingAllowed.Size = New System.Drawing.Size(173, 22)
        Me.chkMarketingAllowed.TabIndex = 3
        Me.chkMarketingAllowed.Text = "Marketing Allowed"
        Me.chkMarketingAllowed.UseVisualStyleBackColor = True
        '
        'lblCustomerName
        '
        Me.lblCustomerName.AutoSize = True
        Me.lblCustomerName.Location = New System.Drawing.Point(9, 41)
        Me.lblCustomerName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(43, 17)
        Me.lblCustomerName.TabIndex = 4
        Me.lblCustomerName.Text = "Name"
        '
        'txtEmail
        '
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Location = New System.Drawing.Point(101, 3)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(183, 24)
        Me.txtEmail.TabIndex = 1
        '
        'txtCustomerName
        '
        Me.txtCustomerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustomerName.Location = New System.Drawing.Point(101, 38)
        Me.txtCustomerName.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(183, 24)
        Me.txtCustomerName.TabIndex = 2
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(9, 5)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(39, 17)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Email"
        '
        'pnlSelectWelcomeLetter
        '
        Me.pnlSelectWelcomeLetter.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelectWelcomeLetter.Controls.Add(Me.Panel10)
        Me.pnlSelectWelcomeLetter.Location = New System.Drawing.Point(4, 106)
        Me.pnlSelectWelcomeLetter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.pnlSelectWelcomeLetter.Name = "pnlSelectWelcomeLetter"
        Me.pnlSelectWelcomeLetter.Size = New System.Drawing.Size(309, 114)
        Me.pnlSelectWelcomeLetter.TabIndex = 11
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.dgvWelcomeLetter)
        Me.Panel10.Location = New System.Drawing.Point(5, 4)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(284, 106)
        Me.Panel10.TabIndex = 1
        '
        'dgvWelcomeLetter
        '
        Me.dgvWelcomeLetter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWelcomeLetter.ColumnHeadersVisible = False
        Me.dgvWelcomeLetter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvWelcomeLetter.Location = New System.Drawing.Point(0, 0)
        Me.dgvWelcomeLetter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvWelcomeLetter.Name = "dgvWelcomeLetter"
        Me.dgvWelcomeLetter.RowHeadersVisible = False
        Me.dgvWelcomeLetter.Size = New System.Drawing.Size(284, 106)
        Me.dgvWelcomeLetter.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Location = New System.Drawing.Point(4, 224)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(309, 30)
        Me.Panel3.TabIndex = 6
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 7)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(293, 17)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "No of copies"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlReceipt
        '
        Me.pnlReceipt.BackColor = System.Drawing.Color.Transparent
        Me.pnlReceipt.Controls.Add(Me.txtNoOfReceipt)
        Me.pnlReceipt.Controls.Add(Me.chkPrintReceipt)
        Me.pnlReceipt.Location = New System.Drawing.Point(4, 262)
        Me.pnlReceipt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlReceipt.Name = "pnlReceipt"
        Me.pnlReceipt.Size = New System.Drawing.Size(309, 33)
        Me.pnlReceipt.TabIndex = 0
        '
        'txtNoOfReceipt
        '
        Me.txtNoOfReceipt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoOfReceipt.Location = New System.Drawing.Point(236, 3)
        Me.txtNoOfReceipt.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNoOfReceipt.Name = "txtNoOfReceipt"
        Me.txtNoOfReceipt.Size = New System.Drawing.Size(53, 24)
        Me.txtNoOfReceipt.TabIndex = 1
        Me.txtNoOfReceipt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPrintReceipt
        '
        Me.chkPrintReceipt.Location = New System.Drawing.Point(16, 7)
        Me.chkPrintReceipt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPrintReceipt.Name = "chkPrintReceipt"
        Me.chkPrintReceipt.Size = New System.Drawing.Size(173, 22)
        Me.chkPrintReceipt.TabIndex = 0
        Me.chkPrintReceipt.Text = "Receipt"
        Me.chkPrintReceipt.UseVisualStyleBackColor = True
        '
        'pnlInvoice
        '
        Me.pnlInvoice.BackColor = System.Drawing.Color.Transparent
        Me.pnlInvoice.Controls.Add(Me.txtNoOfInvoice)
        Me.pnlInvoice.Controls.Add(Me.chkPrintInvoice)
        Me.pnlInvoice.Location = New System.Drawing.Point(4, 303)
        Me.pnlInvoice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlInvoice.Name = "pnlInvoice"
        Me.pnlInvoice.Size = New System.Drawing.Size(309, 27)
        Me.pnlInvoice.TabIndex = 1
        '
        'txtNoOfInvoice
        '
        Me.txtNoOfInvoice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoOfInvoice.Location = New System.Drawing.Point(236, 0)
        Me.txtNoOfInvoice.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNoOfInvoice.Name = "txtNoOfInvoice"
        Me.txtNoOfInvoice.Size = New System.Drawing.Size(53, 24)
        Me.txtNoOfInvoice.TabIndex = 1
        Me.txtNoOfInvoice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPrintInvoice
        '
        Me.chkPrintInvoice.Location = New System.Drawing.Point(16, 4)
        Me.chkPrintInvoice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPrintInvoice.Name = "chkPrintInvoice"
        Me.chkPrintInvoice.Size = New System.Drawing.Size(173, 22)
        Me.chkPrintInvoice.TabIndex = 0
        Me.chkPrintInvoice.Text = "Invoice"
        Me.chkPrintInvoice.UseVisualStyleBackColor = True
        '
        'pnlConnection
        '
        Me.pnlConnection.BackColor = System.Drawing.Color.Transparent
        Me.pnlConnection.Controls.Add(Me.txtNoOfConnection)
        Me.pnlConnection.Controls.Add(Me.chkPrintConnection)
        Me.pnlConnection.Location = New System.Drawing.Point(4, 338)
        Me.pnlConnection.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlConnection.Name = "pnlConnection"
        Me.pnlConnection.Size = New System.Drawing.Size(309, 27)
        Me.pnlConnection.TabIndex = 2
        '
        'txtNoOfConnection
        '
        Me.txtNoOfConnection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoOfConnection.Location = New System.Drawing.Point(236, 0)
        Me.txtNoOfConnection.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNoOfConnection.Name = "txtNoOfConnection"
        Me.txtNoOfConnection.Size = New System.Drawing.Size(53, 24)
        Me.txtNoOfConnection.TabIndex = 1
        Me.txtNoOfConnection.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPrintConnection
        '
        Me.chkPrintConnection.Location = New System.Drawing.Point(16, 3)
        Me.chkPrintConnection.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPrintConnection.Name = "chkPrintConnection"
        Me.chkPrintConnection.Size = New System.Drawing.Size(173, 22)
        Me.chkPrintConnection.TabIndex = 0
        Me.chkPrintConnection.Text = "Contract"
        Me.chkPrintConnection.UseVisualStyleBackColor = True
        '
        'pnlCashBackVoucher
        '
        Me.pnlCashBackVoucher.BackColor = System.Drawing.Color.Transparent
        Me.pnlCashBackVoucher.Controls.Add(Me.txtNoOfCashBackVoucher)
        Me.pnlCashBackVoucher.Controls.Add(Me.chkPrintCashBackVoucher)
        Me.pnlCashBackVoucher.Location = New System.Drawing.Point(4, 373)
        Me.pnlCashBackVoucher.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlCashBackVoucher.Name = "pnlCashBackVoucher"
        Me.pnlCashBackVoucher.Size = New System.Drawing.Size(309, 31)
        Me.pnlCashBackVoucher.TabIndex = 3
        '
        'txtNoOfCashBackVoucher
        '
        Me.txtNoOfCashBackVoucher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoOfCashBackVoucher.Location = New System.Drawing.Point(236, 0)
        Me.txtNoOfCashBackVoucher.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNoOfCashBackVoucher.Name = "txtNoOfCashBackVoucher"
        Me.txtNoOfCashBackVoucher.Size = New System.Drawing.Size(53, 24)
        Me.txtNoOfCashBackVoucher.TabIndex = 1
        Me.txtNoOfCashBackVoucher.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPrintCashBackVoucher
        '
        Me.chkPrintCashBackVoucher.Location = New System.Drawing.Point(16, 4)
        Me.chkPrintCashBackVoucher.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPrintCashBackVoucher.Name = "chkPrintCashBackVoucher"
        Me.chkPrintCashBackVoucher.Size = New System.Drawing.Size(173, 22)
        Me.chkPrintCashBackVoucher.TabIndex = 0
        Me.chkPrintCashBackVoucher.Text = "Cash back voucher"
        Me.chkPrintCashBackVoucher.UseVisualStyleBackColor = True
        '
        'pnlInsuranceApplication
        '
        Me.pnlInsuranceApplication.BackColor = System.Drawing.Color.Transparent
        Me.pnlInsuranceApplication.Controls.Add(Me.txtNoOfInsuranceApp)
        Me.pnlInsuranceApplication.Controls.Add(Me.chkPrintInsuranceApplication)
        Me.pnlInsuranceApplication.Location = New System.Drawing.Point(4, 412)
        Me.pnlInsuranceApplication.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlInsuranceApplication.Name = "pnlInsuranceApplication"
        Me.pnlInsuranceApplication.Size = New System.Drawing.Size(309, 29)
        Me.pnlInsuranceApplication.TabIndex = 4
        '
        'txtNoOfInsuranceApp
        '
        Me.txtNoOfInsuranceApp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoOfInsuranceApp.Location = New System.Drawing.Point(236, 0)
        Me.txtNoOfInsuranceApp.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNoOfInsuranceApp.Name = "txtNoOfInsuranceApp"
        Me.txtNoOfInsuranceApp.Size = New System.Drawing.Size(53, 24)
        Me.txtNoOfInsuranceApp.TabIndex = 1
        Me.txtNoOfInsuranceApp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPrintInsuranceApplication
        '
        Me.chkPrintInsuranceApplication.Location = New System.Drawing.Point(16, 4)
        Me.chkPrintInsuranceApplication.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPrintInsuranceApplication.Name = "chkPrintInsuranceApplication"
        Me.chkPrintInsuranceApplication.Size = New System.Drawing.Size(173, 22)
        Me.chkPrintInsuranceApplication.TabIndex = 0
        Me.chkPrintInsuranceApplication.Text = "Insurance Application"
        Me.chkPrintInsuranceApplication.UseVisualStyleBackColor = True
        '
        'pnlETopupVoucher
        '
        Me.pnlETopupVoucher.BackColor = System.Drawing.Color.Transparent
        Me.pnlETopupVoucher.Controls.Add(Me.chkETopupVoucher)
        Me.pnlETopupVoucher.Controls.Add(Me.txtNoOfETopupVoucher)
        Me.pnlETopupVoucher.Location = New System.Drawing.Point(4, 449)
        Me.pnlETopupVoucher.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlETopupVoucher.Name = "pnlETopupVoucher"
        Me.pnlETopupVoucher.Size = New System.Drawing.Size(309, 29)
        Me.pnlETopupVoucher.TabIndex = 5
        '
        'chkETopupVoucher
        '
        Me.chkETopupVoucher.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkETopupVoucher.Location = New System.Drawing.Point(16, 1)
        Me.chkETopupVoucher.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkETopupVoucher.Name = "chkETopupVoucher"
        Me.chkETopupVoucher.Size = New System.Drawing.Size(193, 25)
        Me.chkETopupVoucher.TabIndex = 0
        Me.chkETopupVoucher.Text = "e-topup voucher"
        '
        'txtNoOfETopupVoucher
        '
        Me.txtNoOfETopupVoucher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoOfETopupVoucher.Location = New System.Drawing.Point(236, 0)
        Me.txtNoOfETopupVoucher.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNoOfETopupVoucher.Name = "txtNoOfETopupVoucher"
        Me.txtNoOfETopupVoucher.Size = New System.Drawing.Size(53, 24)
        Me.txtNoOfETopupVoucher.TabIndex = 1
        Me.txtNoOfETopupVoucher.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlLabel
        '
        Me.pnlLabel.BackColor = System.Drawing.Color.Transparent
        Me.pnlLabel.Controls.Add(Me.txtNoOfLabels)
        Me.pnlLabel.Controls.Add(Me.chkPrintLabel)
        Me.pnlLabel.Location = New System.Drawing.Point(4, 486)
        Me.pnlLabel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlLabel.Name = "pnlLabel"
        Me.pnlLabel.Size = New System.Drawing.Size(309, 29)
        Me.pnlLabel.TabIndex = 6
        Me.pnlLabel.Visible = False
        '
        'txtNoOfLabels
        '
        Me.txtNoOfLabels.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoOfLabels.Location = New System.Drawing.Point(236, 0)
        Me.txtNoOfLabels.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNoOfLabels.Name = "txtNoOfLabels"
        Me.txtNoOfLabels.Size = New System.Drawing.Size(53, 24)
        Me.txtNoOfLabels.TabIndex = 1
        Me.txtNoOfLabels.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPrintLabel
        '
        Me.chkPrintLabel.Location = New System.Drawing.Point(16, 4)
        Me.chkPrintLabel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPrintLabel.Name = "chkPrintLabel"
        Me.chkPrintLabel.Size = New System.Drawing.Size(173, 22)
        Me.chkPrintLabel.TabIndex = 0
        Me.chkPrintLabel.Text = "Label"
        Me.chkPrintLabel.UseVisualStyleBackColor = True
        '
        'pnlPrintWelcomeLetter
        '
        Me.pnlPrintWelcomeLetter.BackColor = System.Drawing.Color.Transparent
        Me.pnlPrintWelcomeLetter.Controls.Add(Me.txtNoOfLetters)
        Me.pnlPrintWelcomeLetter.Controls.Add(Me.chkPrintWelcomeLetter)
        Me.pnlPrintWelcomeLetter.Location = New System.Drawing.Point(4, 523)
        Me.pnlPrintWelcomeLetter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlPrintWelcomeLetter.Name = "pnlPrintWelcomeLetter"
        Me.pnlPrintWelcomeLetter.Size = New System.Drawing.Size(309, 30)
        Me.pnlPrintWelcomeLetter.TabIndex = 7
        '
        'txtNoOfLetters
        '
        Me.txtNoOfLetters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoOfLetters.Location = New System.Drawing.Point(236, 3)
        Me.txtNoOfLetters.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.txtNoOfLetters.Name = "txtNoOfLetters"
        Me.txtNoOfLetters.Size = New System.Drawing.Size(53, 24)
        Me.txtNoOfLetters.TabIndex = 2
        Me.txtNoOfLetters.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkPrintWelcomeLetter
        '
        Me.chkPrintWelcomeLetter.Location = New System.Drawing.Point(16, 4)
        Me.chkPrintWelcomeLetter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPrintWelcomeLetter.Name = "chkPrintWelcomeLetter"
        Me.chkPrintWelcomeLetter.Size = New System.Drawing.Size(173, 22)
        Me.chkPrintWelcomeLetter.TabIndex = 0
        Me.chkPrintWelcomeLetter.Text = "Print welcome letter"
        Me.chkPrintWelcomeLetter.UseVisualStyleBackColor = True
        '
        'pnlEmailInvoice
        '
        Me.pnlEmailInvoice.BackColor = System.Drawing.Color.Transparent
        Me.pnlEmailInvoice.Controls.Add(Me.chkPrintEmailInvoice)
        Me.pnlEmailInvoice.Location = New System.Drawing.Point(4, 561)
        Me.pnlEmailInvoice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlEmailInvoice.Name = "pnlEmailInvoice"
        Me.pnlEmailInvoice.Size = New System.Drawing.Size(309, 30)
        Me.pnlEmailInvoice.TabIndex = 8
        '
        'chkPrintEmailInvoice
        '
        Me.chkPrintEmailInvoice.Location = New System.Drawing.Point(16, 1)
        Me.chkPrintEmailInvoice.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkPrintEmailInvoice.Name = "chkPrintEmailInvoice"
        Me.chkPrintEmailInvoice.Size = New System.Drawing.Size(173, 22)
        Me.chkPrintEmailInvoice.TabIndex = 0
        Me.chkPrintEmailInvoice.Text = "Email Invoice"
        Me.chkPrintEmailInvoice.UseVisualStyleBackColor = True
        '
        'pnlEmailReceipt
        '
        Me.pnlEmailReceipt.BackColor = System.Drawing.Color.Transparent
        Me.pnlEmailReceipt.Controls.Add(Me.chkEmailReciept)
        Me.pnlEmailReceipt.Location = New System.Drawing.Point(4, 599)
        Me.pnlEmailReceipt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlEmailReceipt.Name = "pnlEmailReceipt"
        Me.pnlEmailReceipt.Size = New System.Drawing.Size(309, 30)
        Me.pnlEmailReceipt.TabIndex = 10
        '
        'chkEmailReciept
        '
        Me.chkEmailReciept.Location = New System.Drawing.Point(16, 4)
        Me.chkEmailReciept.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkEmailReciept.Name = "chkEmailReciept"
        Me.chkEmailReciept.Size = New System.Drawing.Size(173, 22)
        Me.chkEmailReciept.TabIndex = 0
        Me.chkEmailReciept.Text = "Email Receipt"
        Me.chkEmailReciept.UseVisualStyleBackColor = True
        '
        'pnlEmailWelcomeLetter
        '
        Me.pnlEmailWelcomeLetter.BackColor = System.Drawing.Color.Transparent
        Me.pnlEmailWelcomeLetter.Controls.Add(Me.chkEmailWelcomeLetter)
        Me.pnlEmailWelcomeLetter.Location = New System.Drawing.Point(4, 637)
        Me.pnlEmailWelcomeLetter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlEmailWelcomeLetter.Name = "pnlEmailWelcomeLetter"
        Me.pnlEmailWelcomeLetter.Size = New System.Drawing.Size(309, 29)
        Me.pnlEmailWelcomeLetter.TabIndex = 13
        Me.pnlEmailWelcomeLetter.Visible = False
        '
        'chkEmailWelcomeLetter
        '
        Me.chkEmailWelcomeLetter.Location = New System.Drawing.Point(16, 3)
        Me.chkEmailWelcomeLetter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkEmailWelcomeLetter.Name = "chkEmailWelcomeLetter"
        Me.chkEmailWelcomeLetter.Size = New System.Drawing.Size(173, 22)
        Me.chkEmailWelcomeLetter.TabIndex = 0
        Me.chkEmailWelcomeLetter.Text = "Email welcome leter"
        Me.chkEmailWelcomeLetter.UseVisualStyleBackColor = True
        '
        'pnlEmailContractAgreement
        '
        Me.pnlEmailContractAgreement.BackColor = System.Drawing.Color.Transparent
        Me.pnlEmailContractAgreement.Controls.Add(Me.chkEmailContractAgreement)
        Me.pnlEmailContractAgreement.Location = New System.Drawing.Point(4, 674)
        Me.pnlEmailContractAgreement.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlEmailContractAgreement.Name = "pnlEmailContractAgreement"
        Me.pnlEmailContractAgreement.Size = New System.Drawing.Size(309, 29)
        Me.pnlEmailContractAgreement.TabIndex = 14
        Me.pnlEmailContractAgreement.Visible = False
        '
        'chkEmailContractAgreement
        '
        Me.chkEmailContractAgreement.Location = New System.Drawing.Point(16, 3)
        Me.chkEmailContractAgreement.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkEmailContractAgreement.Name = "chkEmailContractAgreement"
        Me.chkEmailContractAgreement.Size = New System.Drawing.Size(220, 22)
        Me.chkEmailContractAgreement.TabIndex = 0
        Me.chkEmailContractAgreement.Text = "Email Contract Agreement"
        Me.chkEmailContractAgreement.UseVisualStyleBackColor = True
        '
        'PnlVoucherPrint
        '
        Me.PnlVoucherPrint.BackColor = System.Drawing.Color.Transparent
        Me.PnlVoucherPrint.Controls.Add(Me.chkboxVoucherPrint)
        Me.PnlVoucherPrint.Location = New System.Drawing.Point(4, 711)
        Me.PnlVoucherPrint.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PnlVoucherPrint.Name = "PnlVoucherPrint"
        Me.PnlVoucherPrint.Size = New System.Drawing.Size(309, 29)
        Me.PnlVoucherPrint.TabIndex = 15
        Me.PnlVoucherPrint.Visible = False
        '
        'chkboxVoucherPrint
        '
        Me.chkboxVoucherPrint.Location = New System.Drawing.Point(16, 3)
        Me.chkboxVoucherPrint.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkboxVoucherPrint.Name = "chkboxVoucherPrint"
        Me.chkboxVoucherPrint.Size = New System.Drawing.Size(220, 22)
        Me.chkboxVoucherPrint.TabIndex = 0
        Me.chkboxVoucherPrint.Text = "Voucher"
        Me.chkboxVoucherPrint.UseVisualStyleBackColor = True
        '
        'nvbndVoucher
        '
        Me.nvbndVoucher.BackgroundImage = WinResourceFile.Ignore
        Me.nvbndVoucher.ClientArea.Controls.Add(Me.dvgVoucherMePanel)
        Me.nvbndVoucher.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndVoucher.ClientArea.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.nvbndVoucher.ClientArea.Name = "ClientArea"
        Me.nvbndVoucher.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndVoucher.ClientArea.TabIndex = 0
        Me.nvbndVoucher.LargeImage = WinResourceFile.Ignore
        Me.nvbndVoucher.Location = New System.Drawing.Point(1, 27)
        Me.nvbndVoucher.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndVoucher.Name = "nvbndVoucher"
        Me.nvbndVoucher.Size = New System.Drawing.Size(341, 691)
        Me.nvbndVoucher.SmallImage = WinResourceFile.Ignore
        Me.nvbndVoucher.TabIndex = 39
        Me.nvbndVoucher.Text = "Voucher"
        Me.nvbndVoucher.Visible = False
        '
        'dvgVoucherMePanel
        '
        Me.dvgVoucherMePanel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dvgVoucherMePanel.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Reference, Me.Status})
        Me.dvgVoucherMePanel.Location = New System.Drawing.Point(1, 5)
        Me.dvgVoucherMePanel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dvgVoucherMePanel.Name = "dvgVoucherMePanel"
        Me.dvgVoucherMePanel.Size = New System.Drawing.Size(335, 196)
        Me.dvgVoucherMePanel.TabIndex = 0
        '
        'Reference
        '
        Me.Reference.HeaderText = "Reference"
        Me.Reference.Name = "Reference"
        Me.Reference.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'nvbndQuickLinks
        '
        Me.nvbndQuickLinks.ClientArea.Controls.Add(Me.pnlQuickLinks)
        Me.nvbndQuickLinks.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndQuickLinks.ClientArea.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.nvbndQuickLinks.ClientArea.Name = "ClientArea"
        Me.nvbndQuickLinks.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndQuickLinks.ClientArea.TabIndex = 0
        Me.nvbndQuickLinks.LargeImage = WinResourceFile.quickLink2
        Me.nvbndQuickLinks.Location = New System.Drawing.Point(1, 27)
        Me.nvbndQuickLinks.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndQuickLinks.Name = "nvbndQuickLinks"
        Me.nvbndQuickLinks.Size = New System.Drawing.Size(341, 691)
        Me.nvbndQuickLinks.SmallImage = WinResourceFile.quickLink2_16x16
        Me.nvbndQuickLinks.TabIndex = 0
        Me.nvbndQuickLinks.Text = "Quick Links"
        '
        'pnlQuickLinks
        '
        Me.pnlQuickLinks.Controls.Add(Me.dgvQuickLinks)
        Me.pnlQuickLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlQuickLinks.Location = New System.Drawing.Point(0, 0)
        Me.pnlQuickLinks.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlQuickLinks.Name = "pnlQuickLinks"
        Me.pnlQuickLinks.Size = New System.Drawing.Size(341, 691)
        Me.pnlQuickLinks.TabIndex = 2
        '
        'dgvQuickLinks
        '
        Me.dgvQuickLinks.AllowUserToAddRows = False
        Me.dgvQuickLinks.AllowUserToDeleteRows = False
        Me.dgvQuickLinks.AllowUserToOrderColumns = True
        Me.dgvQuickLinks.AllowUserToResizeColumns = False
        Me.dgvQuickLinks.AllowUserToResizeRows = False
        Me.dgvQuickLinks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvQuickLinks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvQuickLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvQuickLinks.GridColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgvQuickLinks.Location = New System.Drawing.Point(0, 0)
        Me.dgvQuickLinks.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvQuickLinks.Name = "dgvQuickLinks"
        Me.dgvQuickLinks.Size = New System.Drawing.Size(341, 691)
        Me.dgvQuickLinks.TabIndex = 0
        '
        'nvbndLoyalty
        '
        Me.nvbndLoyalty.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.nvbndLoyalty.ClientArea.AutoScroll = True
        Me.nvbndLoyalty.ClientArea.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.nvbndLoyalty.ClientArea.Controls.Add(Me.flpLoyalty)
        Me.nvbndLoyalty.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndLoyalty.ClientArea.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.nvbndLoyalty.ClientArea.Name = "ClientArea"
        Me.nvbndLoyalty.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndLoyalty.ClientArea.TabIndex = 0
        Me.nvbndLoyalty.LargeImage = WinResourceFile.Loyalty23
        Me.nvbndLoyalty.Location = New System.Drawing.Point(1, 27)
        Me.nvbndLoyalty.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndLoyalty.Name = "nvbndLoyalty"
        Me.nvbndLoyalty.Size = New System.Drawing.Size(341, 691)
        Me.nvbndLoyalty.SmallImage = WinResourceFile.Loyalty23
        Me.nvbndLoyalty.TabIndex = 20
        Me.nvbndLoyalty.Text = "Promotions && Loyalty"
        Me.ToolTipForControls.SetToolTip(Me.nvbndLoyalty, "Loyalty")
        '
        'flpLoyalty
        '
        Me.flpLoyalty.AutoScroll = True
        Me.flpLoyalty.Controls.Add(Me.pnlLoyaltyNotes)
        Me.flpLoyalty.Controls.Add(Me.pnlPromotions)
        Me.flpLoyalty.Controls.Add(Me.pnlLoyaltyPromotions)
        Me.flpLoyalty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpLoyalty.Location = New System.Drawing.Point(0, 0)
        Me.flpLoyalty.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpLoyalty.Name = "flpLoyalty"
        Me.flpLoyalty.Size = New System.Drawing.Size(341, 691)
        Me.flpLoyalty.TabIndex = 0
        '
        'pnlLoyaltyNotes
        '
        Me.pnlLoyaltyNotes.Controls.Add(Me.lblLoyaltyNotes)
        Me.pnlLoyaltyNotes.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlLoyaltyNotes.Location = New System.Drawing.Point(4, 4)
        Me.pnlLoyaltyNotes.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlLoyaltyNotes.Name = "pnlLoyaltyNotes"
        Me.pnlLoyaltyNotes.Size = New System.Drawing.Size(332, 69)
        Me.pnlLoyaltyNotes.TabIndex = 0
        '
        'lblLoyaltyNotes
        '
        Me.lblLoyaltyNotes.AutoSize = True
        Me.lblLoyaltyNotes.Location = New System.Drawing.Point(8, 5)
        Me.lblLoyaltyNotes.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLoyaltyNotes.Name = "lblLoyaltyNotes"
        Me.lblLoyaltyNotes.Size = New System.Drawing.Size(69, 18)
        Me.lblLoyaltyNotes.TabIndex = 0
        Me.lblLoyaltyNotes.Text = "Label26"
        '
        'pnlPromotions
        '
        Me.pnlPromotions.Controls.Add(Me.dgvPromotions)
        Me.pnlPromotions.Controls.Add(Me.Label27)
        Me.pnlPromotions.Location = New System.Drawing.Point(4, 81)
        Me.pnlPromotions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlPromotions.Name = "pnlPromotions"
        Me.pnlPromotions.Size = New System.Drawing.Size(332, 247)
        Me.pnlPromotions.TabIndex = 0
        '
        'dgvPromotions
        '
        Me.dgvPromotions.AllowUserToAddRows = False
        Me.dgvPromotions.AllowUserToDeleteRows = False
        Me.dgvPromotions.AllowUserToOrderColumns = True
        Me.dgvPromotions.AllowUserToResizeColumns = False
        Me.dgvPromotions.AllowUserToResizeRows = False
        Me.dgvPromotions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvPromotions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPromotions.GridColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgvPromotions.Location = New System.Drawing.Point(9, 22)
        Me.dgvPromotions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvPromotions.Name = "dgvPromotions"
        Me.dgvPromotions.Size = New System.Drawing.Size(313, 220)
        Me.dgvPromotions.TabIndex = 2
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(5, 4)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 17)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Promotions"
        '
        'pnlLoyaltyPromotions
        '
        Me.pnlLoyaltyPromotions.Controls.Add(Me.dgvLoyaltyPromotions)
        Me.pnlLoyaltyPromotions.Controls.Add(Me.Label28)
        Me.pnlLoyaltyPromotions.Location = New System.Drawing.Point(4, 336)
        Me.pnlLoyaltyPromotions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlLoyaltyPromotions.Name = "pnlLoyaltyPromotions"
        Me.pnlLoyaltyPromotions.Size = New System.Drawing.Size(332, 247)
        Me.pnlLoyaltyPromotions.TabIndex = 0
        '
        'dgvLoyaltyPromotions
        '
        Me.dgvLoyaltyPromotions.AllowUserToAddRows = False
        Me.dgvLoyaltyPromotions.AllowUserToDeleteRows = False
        Me.dgvLoyaltyPromotions.AllowUserToOrderColumns = True
        Me.dgvLoyaltyPromotions.AllowUserToResizeColumns = False
        Me.dgvLoyaltyPromotions.AllowUserToResizeRows = False
        Me.dgvLoyaltyPromotions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvLoyaltyPromotions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoyaltyPromotions.GridColor = System.Drawing.SystemColors.ActiveCaption
        Me.dgvLoyaltyPromotions.Location = New System.Drawing.Point(9, 30)
        Me.dgvLoyaltyPromotions.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvLoyaltyPromotions.Name = "dgvLoyaltyPromotions"
        Me.dgvLoyaltyPromotions.Size = New System.Drawing.Size(313, 213)
        Me.dgvLoyaltyPromotions.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(5, 9)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(142, 17)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Loyalty Promotions"
        '
        'nvbndLayaway
        '
        Me.nvbndLayaway.ClientArea.Controls.Add(Me.flpLayaway)
        Me.nvbndLayaway.ClientArea.Location = New System.Drawing.Point(0, 0)
        Me.nvbndLayaway.ClientArea.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.nvbndLayaway.ClientArea.Name = "ClientArea"
        Me.nvbndLayaway.ClientArea.Size = New System.Drawing.Size(341, 691)
        Me.nvbndLayaway.ClientArea.TabIndex = 0
        Me.nvbndLayaway.LargeImage = WinResourceFile.layaway1
        Me.nvbndLayaway.Location = New System.Drawing.Point(1, 27)
        Me.nvbndLayaway.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.nvbndLayaway.Name = "nvbndLayaway"
        Me.nvbndLayaway.Size = New System.Drawing.Size(341, 691)
        Me.nvbndLayaway.SmallImage = WinResourceFile.layaway1
        Me.nvbndLayaway.TabIndex = 6
        Me.nvbndLayaway.Text = "Layaway"
        Me.ToolTipForControls.SetToolTip(Me.nvbndLayaway, "Layaway")
        '
        'flpLayaway
        '
        Me.flpLayaway.AutoScroll = True
        Me.flpLayaway.BackColor = System.Drawing.Color.Transparent
        Me.flpLayaway.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.flpLayaway.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.flpLayaway.Controls.Add(Me.pnlLayaway)
        Me.flpLayaway.Controls.Add(Me.pnlReceiveLayaway)
        Me.flpLayaway.Controls.Add(Me.pnlLAGrid)
        Me.flpLayaway.Controls.Add(Me.pnlLAFotter)
        Me.flpLayaway.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpLayaway.Location = New System.Drawing.Point(0, 0)
        Me.flpLayaway.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.flpLayaway.Name = "flpLayaway"
        Me.flpLayaway.Size = New System.Drawing.Size(341, 691)
        Me.flpLayaway.TabIndex = 0
        '
        'pnlLayaway
        '
        Me.pnlLayaway.Controls.Add(Me.btnLayaway1)
        Me.pnlLayaway.Location = New System.Drawing.Point(4, 4)
        Me.pnlLayaway.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlLayaway.Name = "pnlLayaway"
        Me.pnlLayaway.Size = New System.Drawing.Size(331, 77)
        Me.pnlLayaway.TabIndex = 0
        '
        'btnLayaway1
        '
        Me.btnLayaway1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLayaway1.BackColor = System.Drawing.Color.Transparent
        Me.btnLayaway1.BackgroundImage = CType(resources.GetObject("btnLayaway1.BackgroundImage"), System.Drawing.Image)
        Me.btnLayaway1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLayaway1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLayaway1.Image = WinResourceFile.layaway1
        Me.btnLayaway1.Location = New System.Drawing.Point(104, 13)
        Me.btnLayaway1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnLayaway1.Name = "btnLayaway1"
        Me.btnLayaway1.Size = New System.Drawing.Size(132, 56)
        Me.btnLayaway1.TabIndex = 0
        Me.btnLayaway1.Text = "Layaway"
        Me.btnLayaway1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLayaway1.UseVisualStyleBackColor = False
        '
        'pnlReceiveLayaway
        '
        Me.pnlReceiveLayaway.Controls.Add(Me.btnReceiveLayaway)
        Me.pnlReceiveLayaway.Location = New System.Drawing.Point(4, 89)
        Me.pnlReceiveLayaway.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlReceiveLayaway.Name = "pnlReceiveLayaway"
        Me.pnlReceiveLayaway.Size = New System.Drawing.Size(331, 72)
        Me.pnlReceiveLayaway.TabIndex = 1
        '
        'btnReceiveLayaway
        '
        Me.btnReceiveLayaway.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReceiveLayaway.BackColor = System.Drawing.Color.Transparent
        Me.btnReceiveLayaway.BackgroundImage = CType(resources.GetObject("btnReceiveLayaway.BackgroundImage"), System.Drawing.Image)
        Me.btnReceiveLayaway.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReceiveLayaway.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReceiveLayaway.Image = WinResourceFile.layaway
        Me.btnReceiveLayaway.Location = New System.Drawing.Point(104, 7)
        Me.btnReceiveLayaway.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnReceiveLayaway.Name = "btnReceiveLayaway"
        Me.btnReceiveLayaway.Size = New System.Drawing.Size(132, 56)
        Me.btnReceiveLayaway.TabIndex = 0
        Me.btnReceiveLayaway.Text = "Retrieve Layaway"
        Me.btnReceiveLayaway.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReceiveLayaway.UseVisualStyleBackColor = False
        '
        'pnlLAGrid
        '
        Me.pnlLAGrid.Controls.Add(Me.dgvLayaway2)
        Me.pnlLAGrid.Location = New System.Drawing.Point(4, 169)
        Me.pnlLAGrid.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlLAGrid.Name = "pnlLAGrid"
        Me.pnlLAGrid.Size = New System.Drawing.Size(331, 183)
        Me.pnlLAGrid.TabIndex = 2
        '
        'dgvLayaway2
        '
        Me.dgvLayaway2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLayaway2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLayaway2.Location = New System.Drawing.Point(0, 0)
        Me.dgvLayaway2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.dgvLayaway2.Name = "dgvLayaway2"
        Me.dgvLayaway2.Size = New System.Drawing.Size(331, 183)
        Me.dgvLayaway2.TabIndex = 0
        Me.dgvLayaway2.Visible = False
        '
        'pnlLAFotter
        '
        Me.pnlLAFotter.Controls.Add(Me.btnCancelLayaway1)
        Me.pnlLAFotter.Controls.Add(Me.btnApplyLayaway)
        Me.pnlLAFotter.Location = New System.Drawing.Point(4, 360)
        Me.pnlLAFotter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlLAFotter.Name = "pnlLAFotter"
        Me.pnlLAFotter.Size = New System.Drawing.Size(332, 89)
        Me.pnlLAFotter.TabIndex = 0
        Me.pnlLAFotter.Visible = False
        '
        'btnCancelLayaway1
        '
        Me.btnCancelLayaway1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelLayaway1.BackgroundImage = CType(resources.GetObject("btnCancelLayaway1.BackgroundImage"), System.Drawing.Image)
        Me.btnCancelLayaway1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelLayaway1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelLayaway1.Image = WinResourceFile.shoppingbasket_delete
        Me.btnCancelLayaway1.Location = New System.Drawing.Point(45, 21)
    End Sub

End Class
