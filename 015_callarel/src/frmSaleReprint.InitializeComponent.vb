Partial Class frmSaleReprint

    ''' <summary>
    ''' The form's controls (its designer file is not in the first commit): each control the pieces
    ''' declare, labelled from its name, top to bottom in two columns, the buttons along the foot.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkInvoice = New System.Windows.Forms.CheckBox()
        Me.chkReceipt = New System.Windows.Forms.CheckBox()
        Me.chkCashbackVoucher = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblSelectedSO = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSaleDate = New System.Windows.Forms.Label()
        Me.lblCustomerName = New System.Windows.Forms.Label()
        Me.chkPrintInsuranceApplication = New System.Windows.Forms.CheckBox()
        Me.btnRePrintCashback = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.chkConnectionproof = New System.Windows.Forms.CheckBox()
        Me.chkTermsConditions = New System.Windows.Forms.CheckBox()
        Me.chkConnectionList = New System.Windows.Forms.CheckBox()
        Me.chkDespatchNote = New System.Windows.Forms.CheckBox()
        Me.chkETopupVoucher = New System.Windows.Forms.CheckBox()
        Me.chkDespatchLetter = New System.Windows.Forms.CheckBox()
        Me.cboTemplates = New System.Windows.Forms.ComboBox()
        Me.chkEmailReceipt = New System.Windows.Forms.CheckBox()
        Me.chkEmailInvoice = New System.Windows.Forms.CheckBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkPrintWelcomeLetter = New System.Windows.Forms.CheckBox()
        Me.chkEmailWelcomeLetter = New System.Windows.Forms.CheckBox()
        Me.chkEmailContractAgreement = New System.Windows.Forms.CheckBox()
        Me.chkbxVoucher = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 12)
        Me.Label3.Size = New System.Drawing.Size(310, 24)
        Me.Label3.Text = "Label3"
        Me.Controls.Add(Me.Label3)
        Me.chkInvoice.Name = "chkInvoice"
        Me.chkInvoice.Location = New System.Drawing.Point(342, 12)
        Me.chkInvoice.Size = New System.Drawing.Size(310, 24)
        Me.chkInvoice.Text = "Invoice"
        Me.Controls.Add(Me.chkInvoice)
        Me.chkReceipt.Name = "chkReceipt"
        Me.chkReceipt.Location = New System.Drawing.Point(12, 42)
        Me.chkReceipt.Size = New System.Drawing.Size(310, 24)
        Me.chkReceipt.Text = "Receipt"
        Me.Controls.Add(Me.chkReceipt)
        Me.chkCashbackVoucher.Name = "chkCashbackVoucher"
        Me.chkCashbackVoucher.Location = New System.Drawing.Point(342, 42)
        Me.chkCashbackVoucher.Size = New System.Drawing.Size(310, 24)
        Me.chkCashbackVoucher.Text = "Cashback Voucher"
        Me.Controls.Add(Me.chkCashbackVoucher)
        Me.lblSelectedSO.Name = "lblSelectedSO"
        Me.lblSelectedSO.Location = New System.Drawing.Point(12, 72)
        Me.lblSelectedSO.Size = New System.Drawing.Size(310, 24)
        Me.lblSelectedSO.Text = "Selected SO"
        Me.Controls.Add(Me.lblSelectedSO)
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(342, 72)
        Me.Label1.Size = New System.Drawing.Size(310, 24)
        Me.Label1.Text = "Label1"
        Me.Controls.Add(Me.Label1)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(12, 102)
        Me.Label2.Size = New System.Drawing.Size(310, 24)
        Me.Label2.Text = "Label2"
        Me.Controls.Add(Me.Label2)
        Me.lblSaleDate.Name = "lblSaleDate"
        Me.lblSaleDate.Location = New System.Drawing.Point(342, 102)
        Me.lblSaleDate.Size = New System.Drawing.Size(310, 24)
        Me.lblSaleDate.Text = "Sale Date"
        Me.Controls.Add(Me.lblSaleDate)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Location = New System.Drawing.Point(12, 132)
        Me.lblCustomerName.Size = New System.Drawing.Size(310, 24)
        Me.lblCustomerName.Text = "Customer Name"
        Me.Controls.Add(Me.lblCustomerName)
        Me.chkPrintInsuranceApplication.Name = "chkPrintInsuranceApplication"
        Me.chkPrintInsuranceApplication.Location = New System.Drawing.Point(342, 132)
        Me.chkPrintInsuranceApplication.Size = New System.Drawing.Size(310, 24)
        Me.chkPrintInsuranceApplication.Text = "Print Insurance Application"
        Me.Controls.Add(Me.chkPrintInsuranceApplication)
        Me.chkConnectionproof.Name = "chkConnectionproof"
        Me.chkConnectionproof.Location = New System.Drawing.Point(12, 162)
        Me.chkConnectionproof.Size = New System.Drawing.Size(310, 24)
        Me.chkConnectionproof.Text = "Connectionproof"
        Me.Controls.Add(Me.chkConnectionproof)
        Me.chkTermsConditions.Name = "chkTermsConditions"
        Me.chkTermsConditions.Location = New System.Drawing.Point(342, 162)
        Me.chkTermsConditions.Size = New System.Drawing.Size(310, 24)
        Me.chkTermsConditions.Text = "Terms Conditions"
        Me.Controls.Add(Me.chkTermsConditions)
        Me.chkConnectionList.Name = "chkConnectionList"
        Me.chkConnectionList.Location = New System.Drawing.Point(12, 192)
        Me.chkConnectionList.Size = New System.Drawing.Size(310, 24)
        Me.chkConnectionList.Text = "Connection List"
        Me.Controls.Add(Me.chkConnectionList)
        Me.chkDespatchNote.Name = "chkDespatchNote"
        Me.chkDespatchNote.Location = New System.Drawing.Point(342, 192)
        Me.chkDespatchNote.Size = New System.Drawing.Size(310, 24)
        Me.chkDespatchNote.Text = "Despatch Note"
        Me.Controls.Add(Me.chkDespatchNote)
        Me.chkETopupVoucher.Name = "chkETopupVoucher"
        Me.chkETopupVoucher.Location = New System.Drawing.Point(12, 222)
        Me.chkETopupVoucher.Size = New System.Drawing.Size(310, 24)
        Me.chkETopupVoucher.Text = "ETopup Voucher"
        Me.Controls.Add(Me.chkETopupVoucher)
        Me.chkDespatchLetter.Name = "chkDespatchLetter"
        Me.chkDespatchLetter.Location = New System.Drawing.Point(342, 222)
        Me.chkDespatchLetter.Size = New System.Drawing.Size(310, 24)
        Me.chkDespatchLetter.Text = "Despatch Letter"
        Me.Controls.Add(Me.chkDespatchLetter)
        Me.cboTemplates.Name = "cboTemplates"
        Me.cboTemplates.Location = New System.Drawing.Point(12, 252)
        Me.cboTemplates.Size = New System.Drawing.Size(310, 24)
        Me.Controls.Add(Me.cboTemplates)
        Me.chkEmailReceipt.Name = "chkEmailReceipt"
        Me.chkEmailReceipt.Location = New System.Drawing.Point(342, 252)
        Me.chkEmailReceipt.Size = New System.Drawing.Size(310, 24)
        Me.chkEmailReceipt.Text = "Email Receipt"
        Me.Controls.Add(Me.chkEmailReceipt)
        Me.chkEmailInvoice.Name = "chkEmailInvoice"
        Me.chkEmailInvoice.Location = New System.Drawing.Point(12, 282)
        Me.chkEmailInvoice.Size = New System.Drawing.Size(310, 24)
        Me.chkEmailInvoice.Text = "Email Invoice"
        Me.Controls.Add(Me.chkEmailInvoice)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Location = New System.Drawing.Point(342, 282)
        Me.txtEmail.Size = New System.Drawing.Size(310, 24)
        Me.Controls.Add(Me.txtEmail)
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(12, 312)
        Me.Label4.Size = New System.Drawing.Size(310, 24)
        Me.Label4.Text = "Label4"
        Me.Controls.Add(Me.Label4)
        Me.chkPrintWelcomeLetter.Name = "chkPrintWelcomeLetter"
        Me.chkPrintWelcomeLetter.Location = New System.Drawing.Point(342, 312)
        Me.chkPrintWelcomeLetter.Size = New System.Drawing.Size(310, 24)
        Me.chkPrintWelcomeLetter.Text = "Print Welcome Letter"
        Me.Controls.Add(Me.chkPrintWelcomeLetter)
        Me.chkEmailWelcomeLetter.Name = "chkEmailWelcomeLetter"
        Me.chkEmailWelcomeLetter.Location = New System.Drawing.Point(12, 342)
        Me.chkEmailWelcomeLetter.Size = New System.Drawing.Size(310, 24)
        Me.chkEmailWelcomeLetter.Text = "Email Welcome Letter"
        Me.Controls.Add(Me.chkEmailWelcomeLetter)
        Me.chkEmailContractAgreement.Name = "chkEmailContractAgreement"
        Me.chkEmailContractAgreement.Location = New System.Drawing.Point(342, 342)
        Me.chkEmailContractAgreement.Size = New System.Drawing.Size(310, 24)
        Me.chkEmailContractAgreement.Text = "Email Contract Agreement"
        Me.Controls.Add(Me.chkEmailContractAgreement)
        Me.chkbxVoucher.Name = "chkbxVoucher"
        Me.chkbxVoucher.Location = New System.Drawing.Point(12, 372)
        Me.chkbxVoucher.Size = New System.Drawing.Size(310, 24)
        Me.chkbxVoucher.Text = "Voucher"
        Me.Controls.Add(Me.chkbxVoucher)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Location = New System.Drawing.Point(12, 412)
        Me.btnCancel.Size = New System.Drawing.Size(100, 26)
        Me.btnCancel.Text = "Cancel"
        Me.Controls.Add(Me.btnCancel)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Location = New System.Drawing.Point(122, 412)
        Me.btnPrint.Size = New System.Drawing.Size(100, 26)
        Me.btnPrint.Text = "Print"
        Me.Controls.Add(Me.btnPrint)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Location = New System.Drawing.Point(232, 412)
        Me.btnSearch.Size = New System.Drawing.Size(100, 26)
        Me.btnSearch.Text = "Search"
        Me.Controls.Add(Me.btnSearch)
        Me.btnRePrintCashback.Name = "btnRePrintCashback"
        Me.btnRePrintCashback.Location = New System.Drawing.Point(342, 412)
        Me.btnRePrintCashback.Size = New System.Drawing.Size(100, 26)
        Me.btnRePrintCashback.Text = "Re Print Cashback"
        Me.Controls.Add(Me.btnRePrintCashback)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Location = New System.Drawing.Point(452, 412)
        Me.btnPreview.Size = New System.Drawing.Size(100, 26)
        Me.btnPreview.Text = "Preview"
        Me.Controls.Add(Me.btnPreview)
        Me.ClientSize = New System.Drawing.Size(672, 456)
        Me.Name = "frmSaleReprint"
        Me.Text = "Sale Reprint"
        ' The screen's handlers that carry no Handles clause: search, print, cancel and the job boxes.
        AddHandler Me.btnSearch.Click, AddressOf Me.btnSearch_Click
        AddHandler Me.btnPrint.Click, AddressOf Me.btnPrint_Click
        AddHandler Me.btnCancel.Click, AddressOf Me.btnCancel_Click
        AddHandler Me.chkReceipt.Click, AddressOf Me.chkReceipt_Click
        AddHandler Me.chkCashbackVoucher.Click, AddressOf Me.chkCashbackVoucher_Click
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
