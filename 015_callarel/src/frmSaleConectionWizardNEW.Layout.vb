' Builds the wizard form in InitializeComponent: each control is created and nested in docked flow
' panels per tab page, and the bottom buttons flow right-to-left, so Cancel sits rightmost and
' Previous leftmost. Creating the web browser can fail, so each later use checks it for Nothing.
' Option Compare Text makes string comparisons here ignore case.
Option Compare Text

''' <summary>
''' frmSaleConectionWizardNEW's layout, which the commit does not hold (its pieces declare the
''' controls and hold the handlers, no designer builds them): the wizard's pages (customer, product
''' with the connection details below, credit check, bolt-ons, proofs, number porting) in a tab
''' control, the pages' controls in flowing rows, Previous / Next / OK / Cancel along the bottom, and
''' the handlers the pieces name joined to their controls' events.
''' </summary>
Partial Public Class frmSaleConectionWizardNEW

    ''' <summary>
    ''' Their Click handlers are joined by AddHandler in InitializeComponent, not by Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnCheckout As System.Windows.Forms.Button
    Friend WithEvents btnMultipleAddress As System.Windows.Forms.Button
    Friend WithEvents btnProofAcquire As System.Windows.Forms.Button
    Friend WithEvents btnScanProductCode As System.Windows.Forms.Button
    Friend WithEvents btnScanSerial As System.Windows.Forms.Button
    Friend WithEvents btnTransactionHistory As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.DepRef = New System.Windows.Forms.TextBox
        Me.DtpBillingDate = New DateTimePicker
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.UcCustomerPanel2 = New Calritro.View.UserControls.ucCustomerPanel
        Me.UcCustomerSearch1 = New Calritro.View.UserControls.ucCustomerSearch
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnCheckout = New System.Windows.Forms.Button
        Me.btnClearDevice = New System.Windows.Forms.Button
        Me.btnClearSIM = New System.Windows.Forms.Button
        Me.btnCreditCheck = New System.Windows.Forms.Button
        Me.btnEditCustomer = New System.Windows.Forms.Button
        Me.btnMultipleAddress = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnPhoneBrowse = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnProofAcquire = New System.Windows.Forms.Button
        Me.btnProofFilter = New System.Windows.Forms.Button
        Me.btnProofSaveAdd = New System.Windows.Forms.Button
        Me.btnProofSelect = New System.Windows.Forms.Button
        Me.btnProofViewFullSize = New System.Windows.Forms.Button
        Me.btnScanProductCode = New System.Windows.Forms.Button
        Me.btnScanSerial = New System.Windows.Forms.Button
        Me.btnSearchCustomer = New System.Windows.Forms.Button
        Me.btnTariffBrowse = New System.Windows.Forms.Button
        Me.btnTransactionHistory = New System.Windows.Forms.Button
        Me.btnViewCustomer = New System.Windows.Forms.Button
        Me.btnViewInsurance = New System.Windows.Forms.Button
        Me.chkManualCreditCheckWithoutConnect = New System.Windows.Forms.CheckBox
        Me.chkOverrideHTRestrictions = New System.Windows.Forms.CheckBox
        Me.chkProofShowPrevious = New System.Windows.Forms.CheckBox
        Me.chkRegisterConAuto = New System.Windows.Forms.CheckBox
        Me.chkRomingAuth = New System.Windows.Forms.CheckBox
        Me.chkServices = New System.Windows.Forms.CheckedListBox
        Me.chkTariffOptions = New System.Windows.Forms.CheckedListBox
        Me.cmbCreditStatus = New System.Windows.Forms.ComboBox
        Me.cmbInsurance = New System.Windows.Forms.ComboBox
        Me.cmbMultipleAddress = New System.Windows.Forms.ComboBox
        Me.cmbPhoneSearch = New System.Windows.Forms.ComboBox
        Me.cmbProofCategory = New System.Windows.Forms.ComboBox
        Me.cmbProofCategoryFilter = New System.Windows.Forms.ComboBox
        Me.cmbProofType = New System.Windows.Forms.ComboBox
        Me.cmbSIM = New System.Windows.Forms.ComboBox
        Me.cmbTariffSearch = New System.Windows.Forms.ComboBox
        Me.cmbTariffType = New System.Windows.Forms.ComboBox
        Me.cmdOtherNetworks = New System.Windows.Forms.ComboBox
        Me.dgvProof = New System.Windows.Forms.DataGridView
        Me.dgvProofField = New System.Windows.Forms.DataGridView
        Me.dtpConnectionDate = New System.Windows.Forms.DateTimePicker
        Me.dtpConnectionRenewalDate = New System.Windows.Forms.DateTimePicker
        Me.dtpEstimatedActivationDate = New System.Windows.Forms.DateTimePicker
        Me.dtpPACExpiryDate = New DateTimePicker
        Me.dtpProofValidTill = New System.Windows.Forms.DateTimePicker
        Me.flpConDtls = New System.Windows.Forms.FlowLayoutPanel
        Me.gbMultipleAddress = New System.Windows.Forms.GroupBox
        Me.lblAltReference = New System.Windows.Forms.Label
        Me.lblDealValue = New System.Windows.Forms.Label
        Me.lblGP = New System.Windows.Forms.Label
        Me.lblMultipleAddress = New System.Windows.Forms.Label
        Me.lblReference = New System.Windows.Forms.Label
        Me.lnkSrchPrevious = New System.Windows.Forms.LinkLabel
        Me.optDirectDebit = New System.Windows.Forms.RadioButton
        Me.optInvoice = New System.Windows.Forms.RadioButton
        Me.picProofPreview = New System.Windows.Forms.PictureBox
        Me.pnlCreditCheck = New System.Windows.Forms.Panel
        Me.pnlCustomerSearch = New System.Windows.Forms.Panel
        Me.pnlCustomerView = New System.Windows.Forms.Panel
        Me.pnlEditSearch = New System.Windows.Forms.Panel
        Me.pnlPaymentMethod = New System.Windows.Forms.Panel
        Me.pnlPhoneNumber = New System.Windows.Forms.Panel
        Me.pnlProofSearch = New System.Windows.Forms.Panel
        Me.pnlSIM = New System.Windows.Forms.Panel
        Me.pnlServices = New System.Windows.Forms.Panel
        Me.pnlTariffOptions = New System.Windows.Forms.Panel
        Me.pnlTrackableNumbers = New System.Windows.Forms.Panel
        Me.pnlproof = New System.Windows.Forms.Panel
        Me.tcConectionWizard = New System.Windows.Forms.TabControl
        Me.tcFotter = New System.Windows.Forms.TabControl
        Me.tpgBoltons = New System.Windows.Forms.TabPage
        Me.tpgConDetails = New System.Windows.Forms.TabPage
        Me.tpgCreditCheck = New System.Windows.Forms.TabPage
        Me.tpgCustomer = New System.Windows.Forms.TabPage
        Me.tpgNumberPorting = New System.Windows.Forms.TabPage
        Me.tpgProduct = New System.Windows.Forms.TabPage
        Me.tpgProofs = New System.Windows.Forms.TabPage
        Me.txtAgreementReferenceNo = New System.Windows.Forms.TextBox
        Me.txtAlternativeAgreementReferenceNo = New System.Windows.Forms.TextBox
        Me.txtCreditLimt = New CurrencyTextBox
        Me.txtCreditReference = New System.Windows.Forms.TextBox
        Me.txtDepAmt = New CurrencyTextBox
        Me.txtExistingPortPhoneNo = New System.Windows.Forms.TextBox
        Me.txtMaxhandset = New System.Windows.Forms.TextBox
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.txtNumberOfConnectionsRequired = New System.Windows.Forms.TextBox
        Me.txtPACNumber = New System.Windows.Forms.TextBox
        Me.txtPhoneNo = New System.Windows.Forms.TextBox
        Me.txtProofName = New System.Windows.Forms.TextBox
        Me.txtProofNameFilter = New System.Windows.Forms.TextBox
        Me.txtRePhoneNo = New System.Windows.Forms.TextBox
        Me.txtSacnProductCode = New System.Windows.Forms.TextBox
        Me.txtScanSerial = New System.Windows.Forms.TextBox
        Me.txtSelectedDevice = New System.Windows.Forms.TextBox
        Me.txtSelectedSIM = New System.Windows.Forms.TextBox
        Me.txtUserName = New TextBox
        Me.txtreason = New System.Windows.Forms.TextBox
        Try
            Me.wbCustomerVIew = New System.Windows.Forms.WebBrowser
        Catch ex As Exception
            ' No browser engine on this machine: the customer summary is not shown.
        End Try
        Me.SuspendLayout()
        Me.DepRef.Name = "DepRef"
        Me.DtpBillingDate.Name = "DtpBillingDate"
        Me.UcCustomerPanel2.Name = "UcCustomerPanel2"
        Me.UcCustomerSearch1.Name = "UcCustomerSearch1"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.AutoSize = True
        Me.btnCancel.Name = "btnCancel"
        Me.btnCheckout.Text = "Checkout"
        Me.btnCheckout.AutoSize = True
        Me.btnCheckout.Name = "btnCheckout"
        Me.btnClearDevice.Text = "Clear Device"
        Me.btnClearDevice.AutoSize = True
        Me.btnClearDevice.Name = "btnClearDevice"
        Me.btnClearSIM.Text = "Clear SIM"
        Me.btnClearSIM.AutoSize = True
        Me.btnClearSIM.Name = "btnClearSIM"
        Me.btnCreditCheck.Text = "Credit Check"
        Me.btnCreditCheck.AutoSize = True
        Me.btnCreditCheck.Name = "btnCreditCheck"
        Me.btnEditCustomer.Text = "Edit Customer"
        Me.btnEditCustomer.AutoSize = True
        Me.btnEditCustomer.Name = "btnEditCustomer"
        Me.btnMultipleAddress.Text = "Multiple Address"
        Me.btnMultipleAddress.AutoSize = True
        Me.btnMultipleAddress.Name = "btnMultipleAddress"
        Me.btnNext.Text = "Next"
        Me.btnNext.AutoSize = True
        Me.btnNext.Name = "btnNext"
        Me.btnOK.Text = "OK"
        Me.btnOK.AutoSize = True
        Me.btnOK.Name = "btnOK"
        Me.btnPhoneBrowse.Text = "Phone Browse"
        Me.btnPhoneBrowse.AutoSize = True
        Me.btnPhoneBrowse.Name = "btnPhoneBrowse"
        Me.btnPrevious.Text = "Previous"
        Me.btnPrevious.AutoSize = True
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnProofAcquire.Text = "Proof Acquire"
        Me.btnProofAcquire.AutoSize = True
        Me.btnProofAcquire.Name = "btnProofAcquire"
        Me.btnProofFilter.Text = "Proof Filter"
        Me.btnProofFilter.AutoSize = True
        Me.btnProofFilter.Name = "btnProofFilter"
        Me.btnProofSaveAdd.Text = "Proof Save Add"
        Me.btnProofSaveAdd.AutoSize = True
        Me.btnProofSaveAdd.Name = "btnProofSaveAdd"
        Me.btnProofSelect.Text = "Proof Select"
        Me.btnProofSelect.AutoSize = True
        Me.btnProofSelect.Name = "btnProofSelect"
        Me.btnProofViewFullSize.Text = "Proof View Full Size"
        Me.btnProofViewFullSize.AutoSize = True
        Me.btnProofViewFullSize.Name = "btnProofViewFullSize"
        Me.btnScanProductCode.Text = "Scan Product Code"
        Me.btnScanProductCode.AutoSize = True
        Me.btnScanProductCode.Name = "btnScanProductCode"
        Me.btnScanSerial.Text = "Scan Serial"
        Me.btnScanSerial.AutoSize = True
        Me.btnScanSerial.Name = "btnScanSerial"
        Me.btnSearchCustomer.Text = "Search Customer"
        Me.btnSearchCustomer.AutoSize = True
        Me.btnSearchCustomer.Name = "btnSearchCustomer"
        Me.btnTariffBrowse.Text = "Tariff Browse"
        Me.btnTariffBrowse.AutoSize = True
        Me.btnTariffBrowse.Name = "btnTariffBrowse"
        Me.btnTransactionHistory.Text = "Transaction History"
        Me.btnTransactionHistory.AutoSize = True
        Me.btnTransactionHistory.Name = "btnTransactionHistory"
        Me.btnViewCustomer.Text = "View Customer"
        Me.btnViewCustomer.AutoSize = True
        Me.btnViewCustomer.Name = "btnViewCustomer"
        Me.btnViewInsurance.Text = "View Insurance"
        Me.btnViewInsurance.AutoSize = True
        Me.btnViewInsurance.Name = "btnViewInsurance"
        Me.chkManualCreditCheckWithoutConnect.Text = "Manual Credit Check Without Connect"
        Me.chkManualCreditCheckWithoutConnect.AutoSize = True
        Me.chkManualCreditCheckWithoutConnect.Name = "chkManualCreditCheckWithoutConnect"
        Me.chkOverrideHTRestrictions.Text = "Override HTRestrictions"
        Me.chkOverrideHTRestrictions.AutoSize = True
        Me.chkOverrideHTRestrictions.Name = "chkOverrideHTRestrictions"
        Me.chkProofShowPrevious.Text = "Proof Show Previous"
        Me.chkProofShowPrevious.AutoSize = True
        Me.chkProofShowPrevious.Name = "chkProofShowPrevious"
        Me.chkRegisterConAuto.Text = "Register Con Auto"
        Me.chkRegisterConAuto.AutoSize = True
        Me.chkRegisterConAuto.Name = "chkRegisterConAuto"
        Me.chkRomingAuth.Text = "Roming Auth"
        Me.chkRomingAuth.AutoSize = True
        Me.chkRomingAuth.Name = "chkRomingAuth"
        Me.chkServices.Name = "chkServices"
        Me.chkTariffOptions.Name = "chkTariffOptions"
        Me.cmbCreditStatus.Name = "cmbCreditStatus"
        Me.cmbInsurance.Name = "cmbInsurance"
        Me.cmbMultipleAddress.Name = "cmbMultipleAddress"
        Me.cmbPhoneSearch.Name = "cmbPhoneSearch"
        Me.cmbProofCategory.Name = "cmbProofCategory"
        Me.cmbProofCategoryFilter.Name = "cmbProofCategoryFilter"
        Me.cmbProofType.Name = "cmbProofType"
        Me.cmbSIM.Name = "cmbSIM"
        Me.cmbTariffSearch.Name = "cmbTariffSearch"
        Me.cmbTariffType.Name = "cmbTariffType"
        Me.cmdOtherNetworks.Name = "cmdOtherNetworks"
        Me.dgvProof.Name = "dgvProof"
        Me.dgvProofField.Name = "dgvProofField"
        Me.dtpConnectionDate.Name = "dtpConnectionDate"
        Me.dtpConnectionRenewalDate.Name = "dtpConnectionRenewalDate"
        Me.dtpEstimatedActivationDate.Name = "dtpEstimatedActivationDate"
        Me.dtpPACExpiryDate.Name = "dtpPACExpiryDate"
        Me.dtpProofValidTill.Name = "dtpProofValidTill"
        Me.flpConDtls.Name = "flpConDtls"
        Me.gbMultipleAddress.Text = "gb Multiple Address"
        Me.gbMultipleAddress.Name = "gbMultipleAddress"
        Me.lblAltReference.Text = "Alt Reference"
        Me.lblAltReference.AutoSize = True
        Me.lblAltReference.Name = "lblAltReference"
        Me.lblDealValue.Text = "Deal Value"
        Me.lblDealValue.AutoSize = True
        Me.lblDealValue.Name = "lblDealValue"
        Me.lblGP.Text = "GP"
        Me.lblGP.AutoSize = True
        Me.lblGP.Name = "lblGP"
        Me.lblMultipleAddress.Text = "Multiple Address"
        Me.lblMultipleAddress.AutoSize = True
        Me.lblMultipleAddress.Name = "lblMultipleAddress"
        Me.lblReference.Text = "Reference"
        Me.lblReference.AutoSize = True
        Me.lblReference.Name = "lblReference"
        Me.lnkSrchPrevious.Text = "Srch Previous"
        Me.lnkSrchPrevious.AutoSize = True
        Me.lnkSrchPrevious.Name = "lnkSrchPrevious"
        Me.optDirectDebit.Text = "Direct Debit"
        Me.optDirectDebit.AutoSize = True
        Me.optDirectDebit.Name = "optDirectDebit"
        Me.optInvoice.Text = "Invoice"
        Me.optInvoice.AutoSize = True
        Me.optInvoice.Name = "optInvoice"
        Me.picProofPreview.Name = "picProofPreview"
        Me.pnlCreditCheck.Name = "pnlCreditCheck"
        Me.pnlCustomerSearch.Name = "pnlCustomerSearch"
        Me.pnlCustomerView.Name = "pnlCustomerView"
        Me.pnlEditSearch.Name = "pnlEditSearch"
        Me.pnlPaymentMethod.Name = "pnlPaymentMethod"
        Me.pnlPhoneNumber.Name = "pnlPhoneNumber"
        Me.pnlProofSearch.Name = "pnlProofSearch"
        Me.pnlSIM.Name = "pnlSIM"
        Me.pnlServices.Name = "pnlServices"
        Me.pnlTariffOptions.Name = "pnlTariffOptions"
        Me.pnlTrackableNumbers.Name = "pnlTrackableNumbers"
        Me.pnlproof.Name = "pnlproof"
        Me.tcConectionWizard.Name = "tcConectionWizard"
        Me.tcFotter.Name = "tcFotter"
        Me.tpgBoltons.Text = "Bolt-ons"
        Me.tpgBoltons.Name = "tpgBoltons"
        Me.tpgConDetails.Text = "Connection Details"
        Me.tpgConDetails.Name = "tpgConDetails"
        Me.tpgCreditCheck.Text = "Credit Check"
        Me.tpgCreditCheck.Name = "tpgCreditCheck"
        Me.tpgCustomer.Text = "Customer"
        Me.tpgCustomer.Name = "tpgCustomer"
        Me.tpgNumberPorting.Text = "Number Porting"
        Me.tpgNumberPorting.Name = "tpgNumberPorting"
        Me.tpgProduct.Text = "Deal / Package"
        Me.tpgProduct.Name = "tpgProduct"
        Me.tpgProofs.Text = "Proofs"
        Me.tpgProofs.Name = "tpgProofs"
        Me.txtAgreementReferenceNo.Name = "txtAgreementReferenceNo"
        Me.txtAlternativeAgreementReferenceNo.Name = "txtAlternativeAgreementReferenceNo"
        Me.txtCreditLimt.Name = "txtCreditLimt"
        Me.txtCreditReference.Name = "txtCreditReference"
        Me.txtDepAmt.Name = "txtDepAmt"
        Me.txtExistingPortPhoneNo.Name = "txtExistingPortPhoneNo"
        Me.txtMaxhandset.Name = "txtMaxhandset"
        Me.txtNotes.Name = "txtNotes"
        Me.txtNumberOfConnectionsRequired.Name = "txtNumberOfConnectionsRequired"
        Me.txtPACNumber.Name = "txtPACNumber"
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtProofName.Name = "txtProofName"
        Me.txtProofNameFilter.Name = "txtProofNameFilter"
        Me.txtRePhoneNo.Name = "txtRePhoneNo"
        Me.txtSacnProductCode.Name = "txtSacnProductCode"
        Me.txtScanSerial.Name = "txtScanSerial"
        Me.txtSelectedDevice.Name = "txtSelectedDevice"
        Me.txtSelectedSIM.Name = "txtSelectedSIM"
        Me.txtUserName.Name = "txtUserName"
        Me.txtreason.Name = "txtreason"
        Dim flppnlSIM As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.pnlSIM.Controls.Add(flppnlSIM)
        Me.pnlSIM.Size = New Size(900, 40)
        flppnlSIM.Controls.Add(New System.Windows.Forms.Label With {.Text = "SIM", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlSIM.Controls.Add(Me.cmbSIM)
        flppnlSIM.Controls.Add(New System.Windows.Forms.Label With {.Text = "Selected SIM", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlSIM.Controls.Add(Me.txtSelectedSIM)
        flppnlSIM.Controls.Add(Me.btnClearSIM)
        Dim flppnlTrackableNumbers As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.pnlTrackableNumbers.Controls.Add(flppnlTrackableNumbers)
        Me.pnlTrackableNumbers.Size = New Size(900, 40)
        flppnlTrackableNumbers.Controls.Add(New System.Windows.Forms.Label With {.Text = "Scan Serial", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlTrackableNumbers.Controls.Add(Me.txtScanSerial)
        flppnlTrackableNumbers.Controls.Add(Me.btnScanSerial)
        flppnlTrackableNumbers.Controls.Add(New System.Windows.Forms.Label With {.Text = "Sacn Product Code", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlTrackableNumbers.Controls.Add(Me.txtSacnProductCode)
        flppnlTrackableNumbers.Controls.Add(Me.btnScanProductCode)
        Dim flppnlPhoneNumber As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.pnlPhoneNumber.Controls.Add(flppnlPhoneNumber)
        Me.pnlPhoneNumber.Size = New Size(900, 40)
        flppnlPhoneNumber.Controls.Add(New System.Windows.Forms.Label With {.Text = "Phone No", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlPhoneNumber.Controls.Add(Me.txtPhoneNo)
        flppnlPhoneNumber.Controls.Add(New System.Windows.Forms.Label With {.Text = "Re Phone No", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlPhoneNumber.Controls.Add(Me.txtRePhoneNo)
        Dim flppnlCreditCheck As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.pnlCreditCheck.Controls.Add(flppnlCreditCheck)
        Me.pnlCreditCheck.Size = New Size(900, 150)
        flppnlCreditCheck.Controls.Add(New System.Windows.Forms.Label With {.Text = "Number Of Connections Required", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlCreditCheck.Controls.Add(Me.txtNumberOfConnectionsRequired)
        flppnlCreditCheck.Controls.Add(Me.chkRegisterConAuto)
        flppnlCreditCheck.Controls.Add(Me.chkManualCreditCheckWithoutConnect)
        flppnlCreditCheck.Controls.Add(Me.btnCreditCheck)
        flppnlCreditCheck.Controls.Add(New System.Windows.Forms.Label With {.Text = "Credit Status", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlCreditCheck.Controls.Add(Me.cmbCreditStatus)
        flppnlCreditCheck.Controls.Add(New System.Windows.Forms.Label With {.Text = "Notes", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlCreditCheck.Controls.Add(Me.txtNotes)
        flppnlCreditCheck.Controls.Add(New System.Windows.Forms.Label With {.Text = "Credit Limt", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlCreditCheck.Controls.Add(Me.txtCreditLimt)
        flppnlCreditCheck.Controls.Add(New System.Windows.Forms.Label With {.Text = "Credit Reference", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlCreditCheck.Controls.Add(Me.txtCreditReference)
        flppnlCreditCheck.Controls.Add(New System.Windows.Forms.Label With {.Text = "Dep Amt", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlCreditCheck.Controls.Add(Me.txtDepAmt)
        flppnlCreditCheck.Controls.Add(New System.Windows.Forms.Label With {.Text = "Dep Ref", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlCreditCheck.Controls.Add(Me.DepRef)
        flppnlCreditCheck.Controls.Add(Me.chkRomingAuth)
        flppnlCreditCheck.Controls.Add(New System.Windows.Forms.Label With {.Text = "reason", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlCreditCheck.Controls.Add(Me.txtreason)
        flppnlCreditCheck.Controls.Add(New System.Windows.Forms.Label With {.Text = "Maxhandset", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlCreditCheck.Controls.Add(Me.txtMaxhandset)
        Dim flppnlPaymentMethod As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.pnlPaymentMethod.Controls.Add(flppnlPaymentMethod)
        Me.pnlPaymentMethod.Size = New Size(900, 40)
        flppnlPaymentMethod.Controls.Add(Me.optDirectDebit)
        flppnlPaymentMethod.Controls.Add(Me.optInvoice)
        Dim flppnlTariffOptions As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.pnlTariffOptions.Controls.Add(flppnlTariffOptions)
        Me.pnlTariffOptions.Size = New Size(900, 40)
        flppnlTariffOptions.Controls.Add(Me.chkTariffOptions)
        Dim flppnlServices As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.pnlServices.Controls.Add(flppnlServices)
        Me.pnlServices.Size = New Size(900, 40)
        flppnlServices.Controls.Add(Me.chkServices)
        Dim flppnlProofSearch As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.pnlProofSearch.Controls.Add(flppnlProofSearch)
        Me.pnlProofSearch.Size = New Size(900, 150)
        flppnlProofSearch.Controls.Add(New System.Windows.Forms.Label With {.Text = "Proof Category Filter", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlProofSearch.Controls.Add(Me.cmbProofCategoryFilter)
        flppnlProofSearch.Controls.Add(New System.Windows.Forms.Label With {.Text = "Proof Name Filter", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlProofSearch.Controls.Add(Me.txtProofNameFilter)
        flppnlProofSearch.Controls.Add(Me.btnProofFilter)
        flppnlProofSearch.Controls.Add(Me.chkProofShowPrevious)
        flppnlProofSearch.Controls.Add(Me.lnkSrchPrevious)
        flppnlProofSearch.Controls.Add(Me.dgvProof)
        flppnlProofSearch.Controls.Add(Me.btnProofSelect)
        Dim flppnlproof As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.pnlproof.Controls.Add(flppnlproof)
        Me.pnlproof.Size = New Size(900, 150)
        flppnlproof.Controls.Add(New System.Windows.Forms.Label With {.Text = "Proof Category", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlproof.Controls.Add(Me.cmbProofCategory)
        flppnlproof.Controls.Add(New System.Windows.Forms.Label With {.Text = "Proof Type", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlproof.Controls.Add(Me.cmbProofType)
        flppnlproof.Controls.Add(New System.Windows.Forms.Label With {.Text = "Proof Name", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlproof.Controls.Add(Me.txtProofName)
        flppnlproof.Controls.Add(New System.Windows.Forms.Label With {.Text = "Proof Valid Till", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flppnlproof.Controls.Add(Me.dtpProofValidTill)
        flppnlproof.Controls.Add(Me.btnProofAcquire)
        flppnlproof.Controls.Add(Me.btnProofSaveAdd)
        Dim flpgbMultipleAddress As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoSize = True}
        Me.gbMultipleAddress.Controls.Add(flpgbMultipleAddress)
        Me.gbMultipleAddress.AutoSize = True
        flpgbMultipleAddress.Controls.Add(Me.lblMultipleAddress)
        flpgbMultipleAddress.Controls.Add(New System.Windows.Forms.Label With {.Text = "Multiple Address", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flpgbMultipleAddress.Controls.Add(Me.cmbMultipleAddress)
        flpgbMultipleAddress.Controls.Add(Me.btnMultipleAddress)
        Me.pnlProofSearch.Size = New Size(900, 260)
        Me.dgvProof.Size = New Size(880, 180)
        Me.dgvProofField.Size = New Size(600, 120)
        Me.picProofPreview.Size = New Size(200, 120)
        Me.picProofPreview.SizeMode = PictureBoxSizeMode.Zoom
        Me.pnlTariffOptions.Size = New Size(440, 200)
        Me.pnlServices.Size = New Size(440, 200)
        Me.chkTariffOptions.Size = New Size(420, 180)
        Me.chkServices.Size = New Size(420, 180)
        Me.cmbTariffSearch.Width = 300
        Me.cmbPhoneSearch.Width = 300
        Me.txtSelectedDevice.Width = 300
        Me.txtNotes.Width = 300
        Me.flpConDtls.Size = New Size(900, 40)
        Me.UcCustomerPanel2.Visible = True
        Dim flptpgCustomer As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.tpgCustomer.Controls.Add(flptpgCustomer)
        flptpgCustomer.Controls.Add(Me.pnlCustomerSearch)
        flptpgCustomer.Controls.Add(Me.UcCustomerSearch1)
        flptpgCustomer.Controls.Add(Me.pnlCustomerView)
        If Me.wbCustomerVIew IsNot Nothing Then Me.wbCustomerVIew.Size = New Size(420, 160) : flptpgCustomer.Controls.Add(Me.wbCustomerVIew)
        flptpgCustomer.Controls.Add(Me.pnlEditSearch)
        flptpgCustomer.Controls.Add(Me.btnSearchCustomer)
        flptpgCustomer.Controls.Add(Me.btnEditCustomer)
        flptpgCustomer.Controls.Add(Me.btnViewCustomer)
        flptpgCustomer.Controls.Add(Me.btnTransactionHistory)
        flptpgCustomer.Controls.Add(Me.UcCustomerPanel2)
        flptpgCustomer.Controls.Add(Me.gbMultipleAddress)
        Dim flptpgProduct As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.tpgProduct.Controls.Add(flptpgProduct)
        flptpgProduct.Controls.Add(New System.Windows.Forms.Label With {.Text = "Tariff Type", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgProduct.Controls.Add(Me.cmbTariffType)
        flptpgProduct.Controls.Add(New System.Windows.Forms.Label With {.Text = "Other Networks", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgProduct.Controls.Add(Me.cmdOtherNetworks)
        flptpgProduct.Controls.Add(New System.Windows.Forms.Label With {.Text = "Tariff Search", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgProduct.Controls.Add(Me.cmbTariffSearch)
        flptpgProduct.Controls.Add(Me.btnTariffBrowse)
        flptpgProduct.Controls.Add(New System.Windows.Forms.Label With {.Text = "Phone Search", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgProduct.Controls.Add(Me.cmbPhoneSearch)
        flptpgProduct.Controls.Add(Me.btnPhoneBrowse)
        flptpgProduct.Controls.Add(New System.Windows.Forms.Label With {.Text = "Selected Device", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgProduct.Controls.Add(Me.txtSelectedDevice)
        flptpgProduct.Controls.Add(Me.btnClearDevice)
        flptpgProduct.Controls.Add(Me.chkOverrideHTRestrictions)
        flptpgProduct.Controls.Add(Me.pnlSIM)
        flptpgProduct.Controls.Add(Me.pnlTrackableNumbers)
        flptpgProduct.Controls.Add(Me.pnlPhoneNumber)
        flptpgProduct.Controls.Add(Me.lblGP)
        flptpgProduct.Controls.Add(Me.lblDealValue)
        flptpgProduct.Controls.Add(Me.flpConDtls)
        flptpgProduct.Controls.Add(Me.tcFotter)
        Dim flptpgConDetails As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.tpgConDetails.Controls.Add(flptpgConDetails)
        flptpgConDetails.Controls.Add(New System.Windows.Forms.Label With {.Text = "Connection Date", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgConDetails.Controls.Add(Me.dtpConnectionDate)
        flptpgConDetails.Controls.Add(New System.Windows.Forms.Label With {.Text = "Connection Renewal Date", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgConDetails.Controls.Add(Me.dtpConnectionRenewalDate)
        flptpgConDetails.Controls.Add(New System.Windows.Forms.Label With {.Text = "Estimated Activation Date", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgConDetails.Controls.Add(Me.dtpEstimatedActivationDate)
        flptpgConDetails.Controls.Add(Me.lblReference)
        flptpgConDetails.Controls.Add(New System.Windows.Forms.Label With {.Text = "Agreement Reference No", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgConDetails.Controls.Add(Me.txtAgreementReferenceNo)
        flptpgConDetails.Controls.Add(Me.lblAltReference)
        flptpgConDetails.Controls.Add(New System.Windows.Forms.Label With {.Text = "Alternative Agreement Reference No", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgConDetails.Controls.Add(Me.txtAlternativeAgreementReferenceNo)
        flptpgConDetails.Controls.Add(New System.Windows.Forms.Label With {.Text = "User Name", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgConDetails.Controls.Add(Me.txtUserName)
        flptpgConDetails.Controls.Add(New System.Windows.Forms.Label With {.Text = "Billing Date", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgConDetails.Controls.Add(Me.DtpBillingDate)
        Dim flptpgCreditCheck As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.tpgCreditCheck.Controls.Add(flptpgCreditCheck)
        flptpgCreditCheck.Controls.Add(Me.pnlCreditCheck)
        flptpgCreditCheck.Controls.Add(Me.pnlPaymentMethod)
        Dim flptpgBoltons As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.tpgBoltons.Controls.Add(flptpgBoltons)
        flptpgBoltons.Controls.Add(Me.pnlTariffOptions)
        flptpgBoltons.Controls.Add(Me.pnlServices)
        flptpgBoltons.Controls.Add(New System.Windows.Forms.Label With {.Text = "Insurance", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgBoltons.Controls.Add(Me.cmbInsurance)
        flptpgBoltons.Controls.Add(Me.btnViewInsurance)
        Dim flptpgProofs As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.tpgProofs.Controls.Add(flptpgProofs)
        flptpgProofs.Controls.Add(Me.pnlProofSearch)
        flptpgProofs.Controls.Add(Me.pnlproof)
        flptpgProofs.Controls.Add(Me.picProofPreview)
        flptpgProofs.Controls.Add(Me.btnProofViewFullSize)
        flptpgProofs.Controls.Add(Me.dgvProofField)
        Dim flptpgNumberPorting As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Me.tpgNumberPorting.Controls.Add(flptpgNumberPorting)
        flptpgNumberPorting.Controls.Add(New System.Windows.Forms.Label With {.Text = "Existing Port Phone No", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgNumberPorting.Controls.Add(Me.txtExistingPortPhoneNo)
        flptpgNumberPorting.Controls.Add(New System.Windows.Forms.Label With {.Text = "PACNumber", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgNumberPorting.Controls.Add(Me.txtPACNumber)
        flptpgNumberPorting.Controls.Add(New System.Windows.Forms.Label With {.Text = "PACExpiry Date", .AutoSize = True, .Margin = New Padding(3, 8, 0, 0)})
        flptpgNumberPorting.Controls.Add(Me.dtpPACExpiryDate)
        Me.tcFotter.Size = New Size(900, 120)
        Me.tcFotter.TabPages.Add(Me.tpgConDetails)
        Me.tcConectionWizard.Dock = DockStyle.Fill
        Me.tcConectionWizard.TabPages.AddRange(New TabPage() {Me.tpgCustomer, Me.tpgProduct, Me.tpgCreditCheck, Me.tpgBoltons, Me.tpgProofs, Me.tpgNumberPorting})
        Dim flpButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        flpButtons.Controls.AddRange(New Control() {Me.btnCancel, Me.btnOK, Me.btnCheckout, Me.btnNext, Me.btnPrevious})
        Me.Controls.Add(Me.tcConectionWizard)
        Me.Controls.Add(flpButtons)
        Me.ClientSize = New Size(1000, 700)
        Me.Name = "frmSaleConectionWizardNEW"
        Me.Text = "Connection Wizard"
        Me.StartPosition = FormStartPosition.CenterParent
        AddHandler Me.DtpBillingDate.ValueChanged, AddressOf DtpBillingDate_ValueChanged
        AddHandler Me.UcCustomerPanel2.CustomerSearch, AddressOf UcCustomerPanel2_CustomerSearch
        AddHandler Me.UcCustomerPanel2.HelpRequested, AddressOf UcCustomerPanel2_HelpRequested
        AddHandler Me.UcCustomerPanel2.MoreInfo, AddressOf UcCustomerPanel2_MoreInfo
        AddHandler Me.UcCustomerPanel2.NewCustomer, AddressOf UcCustomerPanel2_NewCustomer
        AddHandler Me.UcCustomerSearch1.CustomerSearch, AddressOf UcCustomerSearch1_CustomerSearch
        AddHandler Me.UcCustomerSearch1.Load, AddressOf UcCustomerSearch1_Load
        AddHandler Me.UcCustomerSearch1.NewCustomer, AddressOf UcCustomerSearch1_NewCustomer
        AddHandler Me.btnCancel.Click, AddressOf btnCancel_Click
        AddHandler Me.btnCheckout.Click, AddressOf btnCheckout_Click
        AddHandler Me.btnClearDevice.Click, AddressOf btnClearDevice_Click
        AddHandler Me.btnClearSIM.Click, AddressOf btnClearSIM_Click
        AddHandler Me.btnCreditCheck.Click, AddressOf btnCreditCheck_Click
        AddHandler Me.btnEditCustomer.Click, AddressOf btnEditCustomer_Click
        AddHandler Me.btnMultipleAddress.Click, AddressOf btnMultipleAddress_Click
        AddHandler Me.btnNext.Click, AddressOf btnNext_Click
        AddHandler Me.btnOK.Click, AddressOf btnOK_Click
        AddHandler Me.btnPhoneBrowse.Click, AddressOf btnPhoneBrowse_Click
        AddHandler Me.btnPrevious.Click, AddressOf btnPrevious_Click
        AddHandler Me.btnProofAcquire.Click, AddressOf btnProofAcquire_Click
        AddHandler Me.btnProofFilter.Click, AddressOf btnProofFilter_Click
        AddHandler Me.btnProofSaveAdd.Click, AddressOf btnProofSaveAdd_Click
        AddHandler Me.btnProofViewFullSize.Click, AddressOf btnProofViewFullSize_Click
        AddHandler Me.btnScanProductCode.Click, AddressOf btnScanProductCode_Click
        AddHandler Me.btnScanSerial.Click, AddressOf btnScanSerial_Click
        AddHandler Me.btnSearchCustomer.Click, AddressOf btnSearchCustomer_Click
        AddHandler Me.btnTariffBrowse.Click, AddressOf btnTariffBrowse_Click
        AddHandler Me.btnTransactionHistory.Click, AddressOf btnTransactionHistory_Click
        AddHandler Me.btnViewCustomer.Click, AddressOf btnViewCustomer_Click
        AddHandler Me.btnViewInsurance.Click, AddressOf btnViewInsurance_Click
        AddHandler Me.chkManualCreditCheckWithoutConnect.CheckedChanged, AddressOf chkManualCreditCheckWithoutConnect_CheckedChanged
        AddHandler Me.chkOverrideHTRestrictions.CheckedChanged, AddressOf chkOverrideHTRestrictions_CheckedChanged
        AddHandler Me.chkProofShowPrevious.CheckedChanged, AddressOf chkProofShowPrevious_CheckedChanged
        AddHandler Me.chkRegisterConAuto.CheckedChanged, AddressOf chkRegisterConAuto_CheckedChanged
        AddHandler Me.chkServices.ItemCheck, AddressOf chkServices_ItemCheck
        AddHandler Me.chkServices.MouseLeave, AddressOf chkServices_MouseLeave
        AddHandler Me.chkTariffOptions.ItemCheck, AddressOf chkTariffOptions_ItemCheck
        AddHandler Me.chkTariffOptions.MouseClick, AddressOf chkTariffOptions_MouseClick
        AddHandler Me.chkTariffOptions.MouseLeave, AddressOf chkTariffOptions_MouseLeave
        AddHandler Me.cmbInsurance.SelectedIndexChanged, AddressOf cmbInsurance_SelectedIndexChanged
        AddHandler Me.cmbMultipleAddress.SelectedIndexChanged, AddressOf cmbMultipleAddress_SelectedIndexChanged
        AddHandler Me.cmbPhoneSearch.DropDownClosed, AddressOf cmbPhoneSearch_DropDownClosed
        AddHandler Me.cmbPhoneSearch.KeyDown, AddressOf cmbPhoneSearch_KeyDown
        AddHandler Me.cmbPhoneSearch.SelectedIndexChanged, AddressOf cmbPhoneSearch_SelectedIndexChanged
        AddHandler Me.cmbProofCategory.SelectedIndexChanged, AddressOf cmbProofCategory_SelectedIndexChanged
        AddHandler Me.cmbProofType.SelectedIndexChanged, AddressOf cmbProofType_SelectedIndexChanged
        AddHandler Me.cmbSIM.DropDownClosed, AddressOf cmbSIM_DropDownClosed
        AddHandler Me.cmbSIM.DropDownStyleChanged, AddressOf cmbSIM_DropDownStyleChanged
        AddHandler Me.cmbSIM.Enter, AddressOf cmbSIM_Enter
        AddHandler Me.cmbSIM.HelpRequested, AddressOf cmbSIM_HelpRequested
        AddHandler Me.cmbSIM.KeyDown, AddressOf cmbSIM_KeyDown
        AddHandler Me.cmbSIM.KeyPress, AddressOf cmbSIM_KeyPress
        AddHandler Me.cmbSIM.SelectedIndexChanged, AddressOf cmbSIM_SelectedIndexChanged
        AddHandler Me.cmbSIM.SelectedValueChanged, AddressOf cmbSIM_SelectedValueChanged
        AddHandler Me.cmbSIM.TextChanged, AddressOf cmbSIM_TextChanged
        AddHandler Me.cmbTariffSearch.DropDownClosed, AddressOf cmbTariffSearch_DropDownClosed
        AddHandler Me.cmbTariffSearch.KeyDown, AddressOf cmbTariffSearch_KeyDown
        AddHandler Me.cmbTariffSearch.LostFocus, AddressOf cmbTariffSearch_LostFocus
        AddHandler Me.cmbTariffSearch.SelectedIndexChanged, AddressOf cmbTariffSearch_SelectedIndexChanged
        AddHandler Me.dgvProof.CellContentClick, AddressOf dgvProof_CellContentClick
        AddHandler Me.dgvProof.CurrentCellDirtyStateChanged, AddressOf dgvProof_CurrentCellDirtyStateChanged
        AddHandler Me.dgvProof.DataBindingComplete, AddressOf dgvProof_DataBindingComplete
        AddHandler Me.dgvProof.DataError, AddressOf dgvProof_DataError
        AddHandler Me.dgvProof.DataSourceChanged, AddressOf dgvProof_DataSourceChanged
        AddHandler Me.dgvProof.MouseUp, AddressOf dgvProof_MouseUp
        AddHandler Me.dgvProofField.CellBeginEdit, AddressOf dgvProofField_CellBeginEdit
        AddHandler Me.dgvProofField.CellValidating, AddressOf dgvProofField_CellValidating
        AddHandler Me.dgvProofField.EditingControlShowing, AddressOf dgvProofField_EditingControlShowing
        AddHandler Me.dtpConnectionRenewalDate.MouseDown, AddressOf dtpConnectionRenewalDate_MouseDown
        AddHandler Me.FormClosing, AddressOf frmSaleConectionWizardNEW_FormClosing
        AddHandler Me.Load, AddressOf frmSaleConectionWizardNEW_Load
        AddHandler Me.lnkSrchPrevious.LinkClicked, AddressOf lnkSrchPrevious_LinkClicked
        AddHandler Me.optDirectDebit.CheckedChanged, AddressOf optDirectDebit_CheckedChanged
        AddHandler Me.optInvoice.CheckedChanged, AddressOf optInvoice_CheckedChanged
        AddHandler Me.tcConectionWizard.SelectedIndexChanged, AddressOf tcConectionWizard_SelectedIndexChanged
        AddHandler Me.tcConectionWizard.Selecting, AddressOf tcConectionWizard_Selecting
        AddHandler Me.txtExistingPortPhoneNo.TextChanged, AddressOf txtExistingPortPhoneNo_TextChanged
        AddHandler Me.txtNumberOfConnectionsRequired.TextChanged, AddressOf txtNumberOfConnectionsRequired_TextChanged
        AddHandler Me.txtPhoneNo.KeyPress, AddressOf txtPhoneNo_KeyPress
        AddHandler Me.txtPhoneNo.Validating, AddressOf txtPhoneNo_Validating
        AddHandler Me.txtSacnProductCode.KeyUp, AddressOf txtSacnProductCode_KeyUp
        AddHandler Me.txtScanSerial.KeyUp, AddressOf txtScanSerial_KeyUp
        If Me.wbCustomerVIew IsNot Nothing Then AddHandler Me.wbCustomerVIew.DocumentCompleted, AddressOf wbCustomerVIew_DocumentCompleted
        Me.ResumeLayout(False)
    End Sub

End Class
