Partial Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucCustomerPanel))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cboTitle = New System.Windows.Forms.ComboBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label64 = New System.Windows.Forms.Label
        Me.lblLastName = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.pnlEmail = New System.Windows.Forms.Panel
        Me.lblEmailMandetory = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtComunicationType2 = New System.Windows.Forms.TextBox
        Me.pnlGender = New System.Windows.Forms.Panel
        Me.lblSex = New System.Windows.Forms.Label
        Me.cboSex = New System.Windows.Forms.ComboBox
        Me.lblSexMandetory = New System.Windows.Forms.Label
        Me.pnlDOB = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpBirthDate = New System.Windows.Forms.DateTimePicker
        Me.lblDOBMandetory = New System.Windows.Forms.Label
        Me.pnlMaritialStatus = New System.Windows.Forms.Panel
        Me.cmbMaritalStatus = New System.Windows.Forms.ComboBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.lblMarialStatus = New System.Windows.Forms.Label
        Me.pnlResidentialStatus = New System.Windows.Forms.Panel
        Me.lblResidentialStatus = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.cmbResidentialStatus = New System.Windows.Forms.ComboBox
        Me.flpEmploymentDetails = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlEmploymentType = New System.Windows.Forms.Panel
        Me.lblEMPType = New System.Windows.Forms.Label
        Me.cmbEmploymentType = New System.Windows.Forms.ComboBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.pnlEmploymentStatus = New System.Windows.Forms.Panel
        Me.cmbEmploymentStatus = New System.Windows.Forms.ComboBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.lblEMPStatus = New System.Windows.Forms.Label
        Me.pnlDurationEmployer = New System.Windows.Forms.Panel
        Me.txtYearsEmp = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.lblDurationMandetory = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.txtMonthsEmp = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.pnlPhone = New System.Windows.Forms.Panel
        Me.lblPhoneMandetory = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.pnlNetworkReference = New System.Windows.Forms.Panel
        Me.txtNetworkReferenceNo = New System.Windows.Forms.TextBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.PnlEENewBankDuration = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtEEMonthsBank = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtEEYearBank = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.flpMarketingDetails = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlSource = New System.Windows.Forms.Panel
        Me.lblSourceMan = New System.Windows.Forms.Label
        Me.cboSource = New System.Windows.Forms.ComboBox
        Me.lblSource = New System.Windows.Forms.Label
        Me.pnlMarketingAllowed = New System.Windows.Forms.Panel
        Me.lblValMktAllowed = New System.Windows.Forms.Label
        Me.cmbMarketing = New System.Windows.Forms.ComboBox
        Me.lblMarketingAllowed = New System.Windows.Forms.Label
        Me.chkMarketingAllowed = New System.Windows.Forms.CheckBox
        Me.PnlMarketingPreferences = New System.Windows.Forms.Panel
        Me.chkViaUsageInfo = New System.Windows.Forms.CheckBox
        Me.chkEEviaEmail = New System.Windows.Forms.CheckBox
        Me.chkEEViaText = New System.Windows.Forms.CheckBox
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.flpButtons = New System.Windows.Forms.FlowLayoutPanel
        Me.btnCustomerEdit2 = New System.Windows.Forms.Button
        Me.btnCustomerSearch = New System.Windows.Forms.Button
        Me.chkExistingCustomer = New System.Windows.Forms.CheckBox
        Me.pnlOwnsCreditCard = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbOwnsCreditCard = New System.Windows.Forms.ComboBox
        Me.Label92 = New System.Windows.Forms.Label
        Me.pnlExistingMobile = New System.Windows.Forms.Panel
        Me.lblExMobile = New System.Windows.Forms.Label
        Me.txtExistingPhone = New System.Windows.Forms.TextBox
        Me.Label96 = New System.Windows.Forms.Label
        Me.Panel30 = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpAddressDetails = New System.Windows.Forms.TabPage
        Me.grpAddress = New System.Windows.Forms.GroupBox
        Me.UcAddressPanel1 = New Calritro.View.UserControls.ucAddressPanel
        Me.flpAddressTypes = New System.Windows.Forms.FlowLayoutPanel
        Me.lnkOlder = New System.Windows.Forms.LinkLabel
        Me.lnkPreviousAdd = New System.Windows.Forms.LinkLabel
        Me.lnkCurrent = New System.Windows.Forms.LinkLabel
        Me.tpBankDetails = New System.Windows.Forms.TabPage
        Me.grpBank = New System.Windows.Forms.GroupBox
        Me.flpBankDetails = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlSortCode = New System.Windows.Forms.Panel
        Me.lblValSortCode = New System.Windows.Forms.Label
        Me.btnBank = New System.Windows.Forms.Button
        Me.txtbankSortCode = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.btnBankEdit = New System.Windows.Forms.Button
        Me.pnlAccountNo = New System.Windows.Forms.Panel
        Me.lblValAccountNumber = New System.Windows.Forms.Label
        Me.txtBankAccountNumber = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.pnlBankName = New System.Windows.Forms.Panel
        Me.lblValBankName = New System.Windows.Forms.Label
        Me.txtBankName = New System.Windows.Forms.TextBox
        Me.Label88 = New System.Windows.Forms.Label
        Me.pnlBranchName = New System.Windows.Forms.Panel
        Me.txtBranchName = New System.Windows.Forms.TextBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.pnlHoldersName = New System.Windows.Forms.Panel
        Me.lblValHoldersName = New System.Windows.Forms.Label
        Me.txtAccountHolderName = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.pnlDurationBank = New System.Windows.Forms.Panel
        Me.lblDurationWithBank = New System.Windows.Forms.Label
        Me.txtMonthsBank = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.txtYearsBank = New System.Windows.Forms.TextBox
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label93 = New System.Windows.Forms.Label
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lnklblCustomerHistory = New System.Windows.Forms.LinkLabel
        Me.lnkMore = New System.Windows.Forms.LinkLabel
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlEmail.SuspendLayout()
        Me.pnlGender.SuspendLayout()
        Me.pnlDOB.SuspendLayout()
        Me.pnlMaritialStatus.SuspendLayout()
        Me.pnlResidentialStatus.SuspendLayout()
        Me.flpEmploymentDetails.SuspendLayout()
        Me.pnlEmploymentType.SuspendLayout()
        Me.pnlEmploymentStatus.SuspendLayout()
        Me.pnlDurationEmployer.SuspendLayout()
        Me.pnlPhone.SuspendLayout()
        Me.pnlNetworkReference.SuspendLayout()
        Me.PnlEENewBankDuration.SuspendLayout()
        Me.flpMarketingDetails.SuspendLayout()
        Me.pnlSource.SuspendLayout()
        Me.pnlMarketingAllowed.SuspendLayout()
        Me.PnlMarketingPreferences.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.flpButtons.SuspendLayout()
        Me.pnlOwnsCreditCard.SuspendLayout()
        Me.pnlExistingMobile.SuspendLayout()
        Me.Panel30.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpAddressDetails.SuspendLayout()
        Me.grpAddress.SuspendLayout()
        Me.flpAddressTypes.SuspendLayout()
        Me.tpBankDetails.SuspendLayout()
        Me.grpBank.SuspendLayout()
        Me.flpBankDetails.SuspendLayout()
        Me.pnlSortCode.SuspendLayout()
        Me.pnlAccountNo.SuspendLayout()
        Me.pnlBankName.SuspendLayout()
        Me.pnlBranchName.SuspendLayout()
        Me.pnlHoldersName.SuspendLayout()
        Me.pnlDurationBank.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlEmail)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlGender)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlDOB)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlMaritialStatus)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlResidentialStatus)
        Me.FlowLayoutPanel1.Controls.Add(Me.flpEmploymentDetails)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlPhone)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlNetworkReference)
        Me.FlowLayoutPanel1.Controls.Add(Me.PnlEENewBankDuration)
        Me.FlowLayoutPanel1.Controls.Add(Me.flpMarketingDetails)
        Me.FlowLayoutPanel1.Controls.Add(Me.PnlMarketingPreferences)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(1)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(424, 501)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboTitle)
        Me.Panel1.Controls.Add(Me.Label68)
        Me.Panel1.Controls.Add(Me.Label63)
        Me.Panel1.Location = New System.Drawing.Point(3, 1)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(297, 23)
        Me.Panel1.TabIndex = 0
        '
        'cboTitle
        '
        Me.cboTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTitle.FormattingEnabled = True
        Me.cboTitle.Items.AddRange(New Object() {"Mr.", "Mrs.", "Dr."})
        Me.cboTitle.Location = New System.Drawing.Point(124, 1)
        Me.cboTitle.Name = "cboTitle"
        Me.cboTitle.Size = New System.Drawing.Size(75, 21)
        Me.cboTitle.TabIndex = 1
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Red
        Me.Label68.Location = New System.Drawing.Point(281, 3)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(16, 17)
        Me.Label68.TabIndex = 2
        Me.Label68.Text = "*"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(4, 5)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(31, 13)
        Me.Label63.TabIndex = 0
        Me.Label63.Text = "Title:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txtFirstName)
        Me.Panel2.Controls.Add(Me.lblFirstName)
        Me.Panel2.Location = New System.Drawing.Point(3, 26)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(297, 23)
        Me.Panel2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(281, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "*"
        '
        'txtFirstName
        '
        Me.txtFirstName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstName.Location = New System.Drawing.Point(124, 1)
        Me.txtFirstName.MaxLength = 20
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(156, 21)
        Me.txtFirstName.TabIndex = 1
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstName.Location = New System.Drawing.Point(4, 5)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(62, 13)
        Me.lblFirstName.TabIndex = 0
        Me.lblFirstName.Text = "First Name:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label64)
        Me.Panel3.Controls.Add(Me.lblLastName)
        Me.Panel3.Controls.Add(Me.txtLastName)
        Me.Panel3.Location = New System.Drawing.Point(3, 51)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(297, 23)
        Me.Panel3.TabIndex = 2
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Red
        Me.Label64.Location = New System.Drawing.Point(281, 3)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(16, 17)
        Me.Label64.TabIndex = 2
        Me.Label64.Text = "*"
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastName.Location = New System.Drawing.Point(4, 5)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(53, 13)
        Me.lblLastName.TabIndex = 0
        Me.lblLastName.Text = "Surname:"
        '
        'txtLastName
        '
        Me.txtLastName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastName.Location = New System.Drawing.Point(124, 1)
        Me.txtLastName.MaxLength = 30
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(156, 21)
        Me.txtLastName.TabIndex = 1
        '
        'pnlEmail
        '
        Me.pnlEmail.Controls.Add(Me.lblEmailMandetory)
        Me.pnlEmail.Controls.Add(Me.Label14)
        Me.pnlEmail.Controls.Add(Me.txtComunicationType2)
        Me.pnlEmail.Location = New System.Drawing.Point(3, 76)
        Me.pnlEmail.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlEmail.Name = "pnlEmail"
        Me.pnlEmail.Size = New System.Drawing.Size(297, 23)
        Me.pnlEmail.TabIndex = 3
        '
        'lblEmailMandetory
        '
        Me.lblEmailMandetory.BackColor = System.Drawing.Color.Transparent
        Me.lblEmailMandetory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmailMandetory.ForeColor = System.Drawing.Color.Red
        Me.lblEmailMandetory.Location = New System.Drawing.Point(281, 3)
        Me.lblEmailMandetory.Name = "lblEmailMandetory"
        Me.lblEmailMandetory.Size = New System.Drawing.Size(16, 17)
        Me.lblEmailMandetory.TabIndex = 2
        Me.lblEmailMandetory.Text = "*"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(4, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Email:"
        '
        'txtComunicationType2
        '
        Me.txtComunicationType2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComunicationType2.Location = New System.Drawing.Point(124, 1)
        Me.txtComunicationType2.Name = "txtComunicationType2"
        Me.txtComunicationType2.Size = New System.Drawing.Size(156, 21)
        Me.txtComunicationType2.TabIndex = 1
        '
        'pnlGender
        '
        Me.pnlGender.Controls.Add(Me.lblSex)
        Me.pnlGender.Controls.Add(Me.cboSex)
        Me.pnlGender.Controls.Add(Me.lblSexMandetory)
        Me.pnlGender.Location = New System.Drawing.Point(3, 101)
        Me.pnlGender.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlGender.Name = "pnlGender"
        Me.pnlGender.Size = New System.Drawing.Size(297, 23)
        Me.pnlGender.TabIndex = 4
        '
        'lblSex
        '
        Me.lblSex.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSex.Location = New System.Drawing.Point(4, 3)
        Me.lblSex.Name = "lblSex"
        Me.lblSex.Size = New System.Drawing.Size(55, 17)
        Me.lblSex.TabIndex = 0
        Me.lblSex.Text = "Gender:"
        '
        'cboSex
        '
        Me.cboSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSex.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSex.Location = New System.Drawing.Point(124, 1)
        Me.cboSex.Name = "cboSex"
        Me.cboSex.Size = New System.Drawing.Size(156, 21)
        Me.cboSex.TabIndex = 1
        '
        'lblSexMandetory
        '
        Me.lblSexMandetory.BackColor = System.Drawing.Color.Transparent
        Me.lblSexMandetory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSexMandetory.ForeColor = System.Drawing.Color.Red
        Me.lblSexMandetory.Location = New System.Drawing.Point(281, 3)
        Me.lblSexMandetory.Name = "lblSexMandetory"
        Me.lblSexMandetory.Size = New System.Drawing.Size(16, 17)
        Me.lblSexMandetory.TabIndex = 2
        Me.lblSexMandetory.Text = "*"
        '
        'pnlDOB
        '
        Me.pnlDOB.Controls.Add(Me.Label2)
        Me.pnlDOB.Controls.Add(Me.dtpBirthDate)
        Me.pnlDOB.Controls.Add(Me.lblDOBMandetory)
        Me.pnlDOB.Location = New System.Drawing.Point(3, 126)
        Me.pnlDOB.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlDOB.Name = "pnlDOB"
        Me.pnlDOB.Size = New System.Drawing.Size(297, 23)
        Me.pnlDOB.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Date of Birth:"
        '
        'dtpBirthDate
        '
        Me.dtpBirthDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpBirthDate.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpBirthDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpBirthDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBirthDate.Location = New System.Drawing.Point(125, 1)
        Me.dtpBirthDate.Name = "dtpBirthDate"
        Me.dtpBirthDate.ShowCheckBox = True
        Me.dtpBirthDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpBirthDate.TabIndex = 2
        '
        'lblDOBMandetory
        '
        Me.lblDOBMandetory.BackColor = System.Drawing.Color.Transparent
        Me.lblDOBMandetory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDOBMandetory.ForeColor = System.Drawing.Color.Red
        Me.lblDOBMandetory.Location = New System.Drawing.Point(281, 3)
        Me.lblDOBMandetory.Name = "lblDOBMandetory"
        Me.lblDOBMandetory.Size = New System.Drawing.Size(16, 17)
        Me.lblDOBMandetory.TabIndex = 4
        Me.lblDOBMandetory.Text = "*"
        '
        'pnlMaritialStatus
        '
        Me.pnlMaritialStatus.Controls.Add(Me.cmbMaritalStatus)
        Me.pnlMaritialStatus.Controls.Add(Me.Label66)
        Me.pnlMaritialStatus.Controls.Add(Me.lblMarialStatus)
        Me.pnlMaritialStatus.Location = New System.Drawing.Point(3, 151)
        Me.pnlMaritialStatus.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlMaritialStatus.Name = "pnlMaritialStatus"
        Me.pnlMaritialStatus.Size = New System.Drawing.Size(297, 23)
        Me.pnlMaritialStatus.TabIndex = 6
        '
        'cmbMaritalStatus
        '
        Me.cmbMaritalStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaritalStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMaritalStatus.Location = New System.Drawing.Point(124, 1)
        Me.cmbMaritalStatus.Name = "cmbMaritalStatus"
        Me.cmbMaritalStatus.Size = New System.Drawing.Size(156, 21)
        Me.cmbMaritalStatus.TabIndex = 1
        '
        'Label66
        '
        Me.Label66.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(4, 3)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(78, 17)
        Me.Label66.TabIndex = 0
        Me.Label66.Text = "Marital Status:"
        '
        'lblMarialStatus
        '
        Me.lblMarialStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblMarialStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMarialStatus.ForeColor = System.Drawing.Color.Red
        Me.lblMarialStatus.Location = New System.Drawing.Point(281, 3)
        Me.lblMarialStatus.Name = "lblMarialStatus"
        Me.lblMarialStatus.Size = New System.Drawing.Size(16, 17)
        Me.lblMarialStatus.TabIndex = 2
        Me.lblMarialStatus.Text = "*"
        '
        'pnlResidentialStatus
        '
        Me.pnlResidentialStatus.Controls.Add(Me.lblResidentialStatus)
        Me.pnlResidentialStatus.Controls.Add(Me.Label59)
        Me.pnlResidentialStatus.Controls.Add(Me.cmbResidentialStatus)
        Me.pnlResidentialStatus.Location = New System.Drawing.Point(3, 176)
        Me.pnlResidentialStatus.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlResidentialStatus.Name = "pnlResidentialStatus"
        Me.pnlResidentialStatus.Size = New System.Drawing.Size(297, 23)
        Me.pnlResidentialStatus.TabIndex = 7
        '
        'lblResidentialStatus
        '
        Me.lblResidentialStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblResidentialStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResidentialStatus.ForeColor = System.Drawing.Color.Red
        Me.lblResidentialStatus.Location = New System.Drawing.Point(281, 3)
        Me.lblResidentialStatus.Name = "lblResidentialStatus"
        Me.lblResidentialStatus.Size = New System.Drawing.Size(16, 17)
        Me.lblResidentialStatus.TabIndex = 2
        Me.lblResidentialStatus.Text = "*"
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(4, 3)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(104, 17)
        Me.Label59.TabIndex = 0
        Me.Label59.Text = "Residential Status:"
        '
        'cmbResidentialStatus
        '
        Me.cmbResidentialStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidentialStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbResidentialStatus.Location = New System.Drawing.Point(124, 1)
        Me.cmbResidentialStatus.Name = "cmbResidentialStatus"
        Me.cmbResidentialStatus.Size = New System.Drawing.Size(156, 21)
        Me.cmbResidentialStatus.TabIndex = 1
        '
        'flpEmploymentDetails
        '
        Me.flpEmploymentDetails.AutoSize = True
        Me.flpEmploymentDetails.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpEmploymentDetails.Controls.Add(Me.pnlEmploymentType)
        Me.flpEmploymentDetails.Controls.Add(Me.pnlEmploymentStatus)
        Me.flpEmploymentDetails.Controls.Add(Me.pnlDurationEmployer)
        Me.flpEmploymentDetails.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpEmploymentDetails.Location = New System.Drawing.Point(1, 201)
        Me.flpEmploymentDetails.Margin = New System.Windows.Forms.Padding(1)
        Me.flpEmploymentDetails.Name = "flpEmploymentDetails"
        Me.flpEmploymentDetails.Size = New System.Drawing.Size(303, 75)
        Me.flpEmploymentDetails.TabIndex = 8
        '
        'pnlEmploymentType
        '
        Me.pnlEmploymentType.Controls.Add(Me.lblEMPType)
        Me.pnlEmploymentType.Controls.Add(Me.cmbEmploymentType)
        Me.pnlEmploymentType.Controls.Add(Me.Label60)
        Me.pnlEmploymentType.Location = New System.Drawing.Point(3, 1)
        Me.pnlEmploymentType.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlEmploymentType.Name = "pnlEmploymentType"
        Me.pnlEmploymentType.Size = New System.Drawing.Size(297, 23)
        Me.pnlEmploymentType.TabIndex = 0
        '
        'lblEMPType
        '
        Me.lblEMPType.BackColor = System.Drawing.Color.Transparent
        Me.lblEMPType.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEMPType.ForeColor = System.Drawing.Color.Red
        Me.lblEMPType.Location = New System.Drawing.Point(281, 2)
        Me.lblEMPType.Name = "lblEMPType"
        Me.lblEMPType.Size = New System.Drawing.Size(16, 17)
        Me.lblEMPType.TabIndex = 2
        Me.lblEMPType.Text = "*"
        '
        'cmbEmploymentType
        '
        Me.cmbEmploymentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmploymentType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEmploymentType.Location = New System.Drawing.Point(124, 1)
        Me.cmbEmploymentType.Name = "cmbEmploymentType"
        Me.cmbEmploymentType.Size = New System.Drawing.Size(156, 21)
        Me.cmbEmploymentType.TabIndex = 1
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(4, 3)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(96, 17)
        Me.Label60.TabIndex = 0
        Me.Label60.Text = "Employment Type:"
        '
        'pnlEmploymentStatus
        '
        Me.pnlEmploymentStatus.Controls.Add(Me.cmbEmploymentStatus)
        Me.pnlEmploymentStatus.Controls.Add(Me.Label65)
        Me.pnlEmploymentStatus.Controls.Add(Me.lblEMPStatus)
        Me.pnlEmploymentStatus.Location = New System.Drawing.Point(3, 26)
        Me.pnlEmploymentStatus.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlEmploymentStatus.Name = "pnlEmploymentStatus"
        Me.pnlEmploymentStatus.Size = New System.Drawing.Size(297, 23)
        Me.pnlEmploymentStatus.TabIndex = 1
        '
        'cmbEmploymentStatus
        '
        Me.cmbEmploymentStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmploymentStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEmploymentStatus.Location = New System.Drawing.Point(124, 1)
        Me.cmbEmploymentStatus.Name = "cmbEmploymentStatus"
        Me.cmbEmploymentStatus.Size = New System.Drawing.Size(156, 21)
        Me.cmbEmploymentStatus.TabIndex = 1
        '
        'Label65
        '
        Me.Label65.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(4, 3)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(104, 17)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "Employment Status:"
        '
        'lblEMPStatus
        '
        Me.lblEMPStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblEMPStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEMPStatus.ForeColor = System.Drawing.Color.Red
        Me.lblEMPStatus.Location = New System.Drawing.Point(281, 2)
        Me.lblEMPStatus.Name = "lblEMPStatus"
        Me.lblEMPStatus.Size = New System.Drawing.Size(16, 17)
        Me.lblEMPStatus.TabIndex = 2
        Me.lblEMPStatus.Text = "*"
        '
        'pnlDurationEmployer
        '
        Me.pnlDurationEmployer.Controls.Add(Me.txtYearsEmp)
        Me.pnlDurationEmployer.Controls.Add(Me.Label76)
        Me.pnlDurationEmployer.Controls.Add(Me.lblDurationMandetory)
        Me.pnlDurationEmployer.Controls.Add(Me.Label61)
        Me.pnlDurationEmployer.Controls.Add(Me.txtMonthsEmp)
        Me.pnlDurationEmployer.Controls.Add(Me.Label62)
        Me.pnlDurationEmployer.Location = New System.Drawing.Point(3, 51)
        Me.pnlDurationEmployer.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlDurationEmployer.Name = "pnlDurationEmployer"
        Me.pnlDurationEmployer.Size = New System.Drawing.Size(297, 23)
        Me.pnlDurationEmployer.TabIndex = 2
        '
        'txtYearsEmp
        '
        Me.txtYearsEmp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYearsEmp.Location = New System.Drawing.Point(162, 1)
        Me.txtYearsEmp.MaxLength = 2
        Me.txtYearsEmp.Name = "txtYearsEmp"
        Me.txtYearsEmp.Size = New System.Drawing.Size(33, 21)
        Me.txtYearsEmp.TabIndex = 2
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(121, 5)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(42, 13)
        Me.Label76.TabIndex = 1
        Me.Label76.Text = "(Years)"
        '
        'lblDurationMandetory
        '
        Me.lblDurationMandetory.BackColor = System.Drawing.Color.Transparent
        Me.lblDurationMandetory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationMandetory.ForeColor = System.Drawing.Color.Red
        Me.lblDurationMandetory.Location = New System.Drawing.Point(281, 3)
        Me.lblDurationMandetory.Name = "lblDurationMandetory"
        Me.lblDurationMandetory.Size = New System.Drawing.Size(16, 17)
        Me.lblDurationMandetory.TabIndex = 5
        Me.lblDurationMandetory.Text = "*"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(197, 5)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(50, 13)
        Me.Label61.TabIndex = 3
        Me.Label61.Text = "(Months)"
        '
        'txtMonthsEmp
        '
        Me.txtMonthsEmp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMonthsEmp.Location = New System.Drawing.Point(247, 1)
        Me.txtMonthsEmp.MaxLength = 2
        Me.txtMonthsEmp.Name = "txtMonthsEmp"
        Me.txtMonthsEmp.Size = New System.Drawing.Size(33, 21)
        Me.txtMonthsEmp.TabIndex = 4
        '
        'Label62
        '
        Me.Label62.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(4, 4)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(129, 15)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "Duration with Employer:"
        '
        'pnlPhone
        '
        Me.pnlPhone.Controls.Add(Me.lblPhoneMandetory)
        Me.pnlPhone.Controls.Add(Me.Label69)
        Me.pnlPhone.Controls.Add(Me.Label75)
        Me.pnlPhone.Controls.Add(Me.txtPhone)
        Me.pnlPhone.Location = New System.Drawing.Point(3, 278)
        Me.pnlPhone.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlPhone.Name = "pnlPhone"
        Me.pnlPhone.Size = New System.Drawing.Size(297, 23)
        Me.pnlPhone.TabIndex = 9
        '
        'lblPhoneMandetory
        '
        Me.lblPhoneMandetory.BackColor = System.Drawing.Color.Transparent
        Me.lblPhoneMandetory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhoneMandetory.ForeColor = System.Drawing.Color.Red
        Me.lblPhoneMandetory.Location = New System.Drawing.Point(281, 4)
        Me.lblPhoneMandetory.Name = "lblPhoneMandetory"
        Me.lblPhoneMandetory.Size = New System.Drawing.Size(16, 17)
        Me.lblPhoneMandetory.TabIndex = 3
        Me.lblPhoneMandetory.Text = "*"
        '
        'Label69
        '
        Me.Label69.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(4, 5)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(41, 13)
        Me.Label69.TabIndex = 0
        Me.Label69.Text = "Phone:"
        '
        'Label75
        '
        Me.Label75.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(223, 5)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(60, 13)
        Me.Label75.TabIndex = 2
        Me.Label75.Text = "(Land Line)"
        '
        'txtPhone
        '
        Me.txtPhone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(124, 1)
        Me.txtPhone.MaxLength = 15
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(100, 21)
        Me.txtPhone.TabIndex = 1
        '
        'pnlNetworkReference
        '
        Me.pnlNetworkReference.Controls.Add(Me.txtNetworkReferenceNo)
        Me.pnlNetworkReference.Controls.Add(Me.Label86)
        Me.pnlNetworkReference.Controls.Add(Me.Label87)
        Me.pnlNetworkReference.Location = New System.Drawing.Point(3, 303)
        Me.pnlNetworkReference.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlNetworkReference.Name = "pnlNetworkReference"
        Me.pnlNetworkReference.Size = New System.Drawing.Size(297, 23)
        Me.pnlNetworkReference.TabIndex = 10
        '
        'txtNetworkReferenceNo
        '
        Me.txtNetworkReferenceNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNetworkReferenceNo.Location = New System.Drawing.Point(124, 1)
        Me.txtNetworkReferenceNo.MaxLength = 30
        Me.txtNetworkReferenceNo.Name = "txtNetworkReferenceNo"
        Me.txtNetworkReferenceNo.Size = New System.Drawing.Size(156, EE_NETWORK_ID)
        Me.txtNetworkReferenceNo.TabIndex = 1
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(4, 4)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(120, 13)
        Me.Label86.TabIndex = 0
        Me.Label86.Text = "Network Reference No:"
        '
        'Label87
        '
        Me.Label87.BackColor = System.Drawing.Color.Transparent
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.ForeColor = System.Drawing.Color.Red
        Me.Label87.Location = New System.Drawing.Point(281, 3)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(16, 17)
        Me.Label87.TabIndex = 2
        Me.Label87.Text = "*"
        '
        'PnlEENewBankDuration
        '
        Me.PnlEENewBankDuration.Controls.Add(Me.Label4)
        Me.PnlEENewBankDuration.Controls.Add(Me.txtEEMonthsBank)
        Me.PnlEENewBankDuration.Controls.Add(Me.Label5)
        Me.PnlEENewBankDuration.Controls.Add(Me.txtEEYearBank)
        Me.PnlEENewBankDuration.Controls.Add(Me.Label6)
        Me.PnlEENewBankDuration.Controls.Add(Me.Label7)
        Me.PnlEENewBankDuration.Location = New System.Drawing.Point(3, 328)
        Me.PnlEENewBankDuration.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PnlEENewBankDuration.Name = "PnlEENewBankDuration"
        Me.PnlEENewBankDuration.Size = New System.Drawing.Size(332, 23)
        Me.PnlEENewBankDuration.TabIndex = 5
        Me.PnlEENewBankDuration.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(283, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "*"
        '
        'txtEEMonthsBank
        '
        Me.txtEEMonthsBank.Location = New System.Drawing.Point(248, 2)
        Me.txtEEMonthsBank.MaxLength = 2
        Me.txtEEMonthsBank.Name = "txtEEMonthsBank"
        Me.txtEEMonthsBank.Size = New System.Drawing.Size(33, 20)
        Me.txtEEMonthsBank.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Duration With Bank:"
        '
        'txtEEYearBank
        '
        Me.txtEEYearBank.Location = New System.Drawing.Point(163, 1)
        Me.txtEEYearBank.MaxLength = 2
        Me.txtEEYearBank.Name = "txtEEYearBank"
        Me.txtEEYearBank.Size = New System.Drawing.Size(33, 20)
        Me.txtEEYearBank.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(198, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "(Months)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(121, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "(Years)"
        '
        'flpMarketingDetails
        '
        Me.flpMarketingDetails.Controls.Add(Me.pnlSource)
        Me.flpMarketingDetails.Controls.Add(Me.pnlMarketingAllowed)
        Me.flpMarketingDetails.Location = New System.Drawing.Point(1, 353)
        Me.flpMarketingDetails.Margin = New System.Windows.Forms.Padding(1)
        Me.flpMarketingDetails.Name = "flpMarketingDetails"
        Me.flpMarketingDetails.Size = New System.Drawing.Size(297, 55)
        Me.flpMarketingDetails.TabIndex = 11
        '
        'pnlSource
        '
        Me.pnlSource.Controls.Add(Me.lblSourceMan)
        Me.pnlSource.Controls.Add(Me.cboSource)
        Me.pnlSource.Controls.Add(Me.lblSource)
        Me.pnlSource.Location = New System.Drawing.Point(3, 1)
        Me.pnlSource.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlSource.Name = "pnlSource"
        Me.pnlSource.Size = New System.Drawing.Size(298, 25)
        Me.pnlSource.TabIndex = 0
        '
        'lblSourceMan
        '
        Me.lblSourceMan.BackColor = System.Drawing.Color.Transparent
        Me.lblSourceMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourceMan.ForeColor = System.Drawing.Color.Red
        Me.lblSourceMan.Location = New System.Drawing.Point(281, 4)
        Me.lblSourceMan.Name = "lblSourceMan"
        Me.lblSourceMan.Size = New System.Drawing.Size(16, 17)
        Me.lblSourceMan.TabIndex = 2
        Me.lblSourceMan.Text = "*"
        Me.lblSourceMan.Visible = False
        '
        'cboSource
        '
        Me.cboSource.BackColor = System.Drawing.Color.White
        Me.cboSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSource.Location = New System.Drawing.Point(124, 2)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(155, 21)
        Me.cboSource.TabIndex = 1
        '
        'lblSource
        '
        Me.lblSource.BackColor = System.Drawing.Color.Transparent
        Me.lblSource.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSource.Location = New System.Drawing.Point(4, 4)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(104, 17)
        Me.lblSource.TabIndex = 0
        Me.lblSource.Text = "Source:"
        '
        'pnlMarketingAllowed
        '
        Me.pnlMarketingAllowed.Controls.Add(Me.lblValMktAllowed)
        Me.pnlMarketingAllowed.Controls.Add(Me.cmbMarketing)
        Me.pnlMarketingAllowed.Controls.Add(Me.lblMarketingAllowed)
        Me.pnlMarketingAllowed.Controls.Add(Me.chkMarketingAllowed)
        Me.pnlMarketingAllowed.Location = New System.Drawing.Point(3, 28)
        Me.pnlMarketingAllowed.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlMarketingAllowed.Name = "pnlMarketingAllowed"
        Me.pnlMarketingAllowed.Size = New System.Drawing.Size(297, 25)
        Me.pnlMarketingAllowed.TabIndex = 1
        '
        'lblValMktAllowed
        '
        Me.lblValMktAllowed.BackColor = System.Drawing.Color.Transparent
        Me.lblValMktAllowed.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValMktAllowed.ForeColor = System.Drawing.Color.Red
        Me.lblValMktAllowed.Location = New System.Drawing.Point(281, 3)
        Me.lblValMktAllowed.Name = "lblValMktAllowed"
        Me.lblValMktAllowed.Size = New System.Drawing.Size(16, 17)
        Me.lblValMktAllowed.TabIndex = 3
        Me.lblValMktAllowed.Text = "*"
        Me.lblValMktAllowed.Visible = False
        '
        'cmbMarketing
        '
        Me.cmbMarketing.BackColor = System.Drawing.Color.White
        Me.cmbMarketing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarketing.Location = New System.Drawing.Point(124, 2)
        Me.cmbMarketing.Name = "cmbMarketing"
        Me.cmbMarketing.Size = New System.Drawing.Size(155, 21)
        Me.cmbMarketing.TabIndex = 3
        '
        'lblMarketingAllowed
        '
        Me.lblMarketingAllowed.AutoSize = True
        Me.lblMarketingAllowed.Location = New System.Drawing.Point(3, 7)
        Me.lblMarketingAllowed.Name = "lblMarketingAllowed"
        Me.lblMarketingAllowed.Size = New System.Drawing.Size(97, 13)
        Me.lblMarketingAllowed.TabIndex = 1
        Me.lblMarketingAllowed.Text = "Marketing Allowed:"
        '
        'chkMarketingAllowed
        '
        Me.chkMarketingAllowed.BackColor = System.Drawing.Color.Transparent
        Me.chkMarketingAllowed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMarketingAllowed.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarketingAllowed.Location = New System.Drawing.Point(143, 2)
        Me.chkMarketingAllowed.Name = "chkMarketingAllowed"
        Me.chkMarketingAllowed.Size = New System.Drawing.Size(136, 18)
        Me.chkMarketingAllowed.TabIndex = 0
        Me.chkMarketingAllowed.Text = "Marketing Allowed:"
        Me.chkMarketingAllowed.UseVisualStyleBackColor = False
        '
        'PnlMarketingPreferences
        '
        Me.PnlMarketingPreferences.Controls.Add(Me.chkViaUsageInfo)
        Me.PnlMarketingPreferences.Controls.Add(Me.chkEEviaEmail)
        Me.PnlMarketingPreferences.Controls.Add(Me.chkEEViaText)
        Me.PnlMarketingPreferences.Location = New System.Drawing.Point(3, 412)
        Me.PnlMarketingPreferences.Name = "PnlMarketingPreferences"
        Me.PnlMarketingPreferences.Size = New System.Drawing.Size(418, 86)
        Me.PnlMarketingPreferences.TabIndex = 1
        '
        'chkViaUsageInfo
        '
        Me.chkViaUsageInfo.AutoSize = True
        Me.chkViaUsageInfo.Location = New System.Drawing.Point(17, 68)
        Me.chkViaUsageInfo.Name = "chkViaUsageInfo"
        Me.chkViaUsageInfo.Size = New System.Drawing.Size(321, 17)
        Me.chkViaUsageInfo.TabIndex = 2
        Me.chkViaUsageInfo.Text = "Allow EE to communicate to customer using Usage Information"
        Me.chkViaUsageInfo.UseVisualStyleBackColor = True
        '
        'chkEEviaEmail
        '
        Me.chkEEviaEmail.AutoSize = True
        Me.chkEEviaEmail.Location = New System.Drawing.Point(17, 46)
        Me.chkEEviaEmail.Name = "chkEEviaEmail"
        Me.chkEEviaEmail.Size = New System.Drawing.Size(259, 17)
        Me.chkEEviaEmail.TabIndex = 1
        Me.chkEEviaEmail.Text = "Allow EE to communicate to customer using email"
        Me.chkEEviaEmail.UseVisualStyleBackColor = True
        '
        'chkEEViaText
        '
        Me.chkEEViaText.AutoSize = True
        Me.chkEEViaText.Location = New System.Drawing.Point(17, 24)
        Me.chkEEViaText.Name = "chkEEViaText"
        Me.chkEEViaText.Size = New System.Drawing.Size(252, 17)
        Me.chkEEViaText.TabIndex = 0
        Me.chkEEViaText.Text = "Allow EE to communicate to customer using text"
        Me.chkEEViaText.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.Panel16)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlOwnsCreditCard)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnlExistingMobile)
        Me.FlowLayoutPanel2.Controls.Add(Me.Panel30)
        Me.FlowLayoutPanel2.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(307, 3)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(1)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(373, 425)
        Me.FlowLayoutPanel2.TabIndex = 0
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.flpButtons)
        Me.Panel16.Controls.Add(Me.chkExistingCustomer)
        Me.Panel16.Location = New System.Drawing.Point(3, 1)
        Me.Panel16.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(369, 48)
        Me.Panel16.TabIndex = 0
        '
        'flpButtons
        '
        Me.flpButtons.Controls.Add(Me.btnCustomerEdit2)
        Me.flpButtons.Controls.Add(Me.btnCustomerSearch)
        Me.flpButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpButtons.Location = New System.Drawing.Point(178, 0)
        Me.flpButtons.Name = "flpButtons"
        Me.flpButtons.Size = New System.Drawing.Size(192, 47)
        Me.flpButtons.TabIndex = 1
        '
        'btnCustomerEdit2
        '
        Me.btnCustomerEdit2.BackgroundImage = CType(resources.GetObject("btnCustomerEdit2.BackgroundImage"), System.Drawing.Image)
        Me.btnCustomerEdit2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCustomerEdit2.Image = My.Resources.Resources.ss_sub_new
        Me.btnCustomerEdit2.Location = New System.Drawing.Point(99, 3)
        Me.btnCustomerEdit2.Name = "btnCustomerEdit2"
        Me.btnCustomerEdit2.Size = New System.Drawing.Size(90, 38)
        Me.btnCustomerEdit2.TabIndex = 1
        Me.btnCustomerEdit2.Text = "New"
        Me.btnCustomerEdit2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCustomerSearch
        '
        Me.btnCustomerSearch.BackgroundImage = CType(resources.GetObject("btnCustomerSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnCustomerSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCustomerSearch.Image = My.Resources.Resources.ss_sub_find
        Me.btnCustomerSearch.Location = New System.Drawing.Point(3, 3)
        Me.btnCustomerSearch.Name = "btnCustomerSearch"
        Me.btnCustomerSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnCustomerSearch.TabIndex = 0
        Me.btnCustomerSearch.Text = "Customer Search"
        Me.btnCustomerSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkExistingCustomer
        '
        Me.chkExistingCustomer.AutoSize = True
        Me.chkExistingCustomer.Location = New System.Drawing.Point(1, 28)
        Me.chkExistingCustomer.Name = "chkExistingCustomer"
        Me.chkExistingCustomer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkExistingCustomer.Size = New System.Drawing.Size(164, 17)
        Me.chkExistingCustomer.TabIndex = 0
        Me.chkExistingCustomer.Text = "Existing Customer to Network"
        Me.chkExistingCustomer.UseVisualStyleBackColor = True
        '
        'pnlOwnsCreditCard
        '
        Me.pnlOwnsCreditCard.Controls.Add(Me.Label3)
        Me.pnlOwnsCreditCard.Controls.Add(Me.cmbOwnsCreditCard)
        Me.pnlOwnsCreditCard.Controls.Add(Me.Label92)
        Me.pnlOwnsCreditCard.Location = New System.Drawing.Point(3, 51)
        Me.pnlOwnsCreditCard.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlOwnsCreditCard.Name = "pnlOwnsCreditCard"
        Me.pnlOwnsCreditCard.Size = New System.Drawing.Size(369, 23)
        Me.pnlOwnsCreditCard.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(277, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "*"
        '
        'cmbOwnsCreditCard
        '
        Me.cmbOwnsCreditCard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOwnsCreditCard.FormattingEnabled = True
        Me.cmbOwnsCreditCard.Items.AddRange(New Object() {"<<Select>>", "Yes", "No"})
        Me.cmbOwnsCreditCard.Location = New System.Drawing.Point(150, 1)
        Me.cmbOwnsCreditCard.Name = "cmbOwnsCreditCard"
        Me.cmbOwnsCreditCard.Size = New System.Drawing.Size(121, 21)
        Me.cmbOwnsCreditCard.TabIndex = 1
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label92.Location = New System.Drawing.Point(3, 4)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(96, 13)
        Me.Label92.TabIndex = 0
        Me.Label92.Text = "Owns Credit Card:"
        '
        'pnlExistingMobile
        '
        Me.pnlExistingMobile.Controls.Add(Me.lblExMobile)
        Me.pnlExistingMobile.Controls.Add(Me.txtExistingPhone)
        Me.pnlExistingMobile.Controls.Add(Me.Label96)
        Me.pnlExistingMobile.Location = New System.Drawing.Point(3, 76)
        Me.pnlExistingMobile.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlExistingMobile.Name = "pnlExistingMobile"
        Me.pnlExistingMobile.Size = New System.Drawing.Size(369, 23)
        Me.pnlExistingMobile.TabIndex = 2
        '
        'lblExMobile
        '
        Me.lblExMobile.BackColor = System.Drawing.Color.Transparent
        Me.lblExMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExMobile.ForeColor = System.Drawing.Color.Red
        Me.lblExMobile.Location = New System.Drawing.Point(277, 3)
        Me.lblExMobile.Name = "lblExMobile"
        Me.lblExMobile.Size = New System.Drawing.Size(16, 17)
        Me.lblExMobile.TabIndex = 3
        Me.lblExMobile.Text = "*"
        Me.lblExMobile.Visible = False
        '
        'txtExistingPhone
        '
        Me.txtExistingPhone.Location = New System.Drawing.Point(150, 1)
        Me.txtExistingPhone.MaxLength = 15
        Me.txtExistingPhone.Name = "txtExistingPhone"
        Me.txtExistingPhone.Size = New System.Drawing.Size(121, 20)
        Me.txtExistingPhone.TabIndex = 0
        '
        'Label96
        '
        Me.Label96.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(2, 4)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(80, 13)
        Me.Label96.TabIndex = 0
        Me.Label96.Text = "Existing Mobile:"
        '
        'Panel30
        '
        Me.Panel30.Controls.Add(Me.TabControl1)
        Me.Panel30.Location = New System.Drawing.Point(3, 101)
        Me.Panel30.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(369, 300)
        Me.Panel30.TabIndex = 3
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpAddressDetails)
        Me.TabControl1.Controls.Add(Me.tpBankDetails)
        Me.TabControl1.Location = New System.Drawing.Point(6, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(357, 294)
        Me.TabControl1.TabIndex = 0
        '
        'tpAddressDetails
        '
        Me.tpAddressDetails.BackgroundImage = My.Resources.Resources.ss_inner_bg
        Me.tpAddressDetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpAddressDetails.Controls.Add(Me.grpAddress)
        Me.tpAddressDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpAddressDetails.Name = "tpAddressDetails"
        Me.tpAddressDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAddressDetails.Size = New System.Drawing.Size(349, 268)
        Me.tpAddressDetails.TabIndex = 0
        Me.tpAddressDetails.Text = "Address Details"
        Me.tpAddressDetails.UseVisualStyleBackColor = True
        '
        'grpAddress
        '
        Me.grpAddress.Controls.Add(Me.UcAddressPanel1)
        Me.grpAddress.Controls.Add(Me.flpAddressTypes)
        Me.grpAddress.Location = New System.Drawing.Point(0, -5)
        Me.grpAddress.Name = "grpAddress"
        Me.grpAddress.Size = New System.Drawing.Size(352, 274)
        Me.grpAddress.TabIndex = 0
        Me.grpAddress.TabStop = False
        '
        'UcAddressPanel1
        '
        Me.UcAddressPanel1.AddressLine1Visible = False
        Me.UcAddressPanel1.AddressLine2Visible = False
        Me.UcAddressPanel1.AddressLine3Visible = False
        Me.UcAddressPanel1.AddressLine4Visible = False
        Me.UcAddressPanel1.AddressLine5Visible = False
        Me.UcAddressPanel1.AddressTypeVisible = False
        Me.UcAddressPanel1.AutoSize = True
        Me.UcAddressPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UcAddressPanel1.BackColor = System.Drawing.Color.Transparent
        Me.UcAddressPanel1.CityVisible = False
        Me.UcAddressPanel1.CountryVisible = False
        Me.UcAddressPanel1.CountyStateVisible = False
        Me.UcAddressPanel1.HouseNameVisible = False
        Me.UcAddressPanel1.Location = New System.Drawing.Point(5, 4)
        Me.UcAddressPanel1.Margin = New System.Windows.Forms.Padding(1)
        Me.UcAddressPanel1.Name = "UcAddressPanel1"
        Me.UcAddressPanel1.PostCodeVisible = False
        Me.UcAddressPanel1.SetHouseNameLabel = "House Name:"
        Me.UcAddressPanel1.SetHouseNumberLabel = "House Number:"
        Me.UcAddressPanel1.Size = New System.Drawing.Size(6, 6)
        Me.UcAddressPanel1.TabIndex = 0
        Me.UcAddressPanel1.TimeWithAddressVisible = False
        '
        'flpAddressTypes
        '
        Me.flpAddressTypes.Controls.Add(Me.lnkOlder)
        Me.flpAddressTypes.Controls.Add(Me.lnkPreviousAdd)
        Me.flpAddressTypes.Controls.Add(Me.lnkCurrent)
        Me.flpAddressTypes.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.flpAddressTypes.Location = New System.Drawing.Point(22, 258)
        Me.flpAddressTypes.Margin = New System.Windows.Forms.Padding(1)
        Me.flpAddressTypes.Name = "flpAddressTypes"
        Me.flpAddressTypes.Size = New System.Drawing.Size(252, 16)
        Me.flpAddressTypes.TabIndex = 1
        '
        'lnkOlder
        '
        Me.lnkOlder.AutoSize = True
        Me.lnkOlder.Location = New System.Drawing.Point(208, 0)
        Me.lnkOlder.Name = "lnkOlder"
        Me.lnkOlder.Size = New System.Drawing.Size(41, 13)
        Me.lnkOlder.TabIndex = 2
        Me.lnkOlder.TabStop = True
        Me.lnkOlder.Text = "Older >"
        '
        'lnkPreviousAdd
        '
        Me.lnkPreviousAdd.AutoSize = True
        Me.lnkPreviousAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkPreviousAdd.Location = New System.Drawing.Point(143, 0)
        Me.lnkPreviousAdd.Name = "lnkPreviousAdd"
        Me.lnkPreviousAdd.Size = New System.Drawing.Size(59, 13)
        Me.lnkPreviousAdd.TabIndex = 1
        Me.lnkPreviousAdd.TabStop = True
        Me.lnkPreviousAdd.Text = "Previous >"
        '
        'lnkCurrent
        '
        Me.lnkCurrent.AutoSize = True
        Me.lnkCurrent.Location = New System.Drawing.Point(96, 0)
        Me.lnkCurrent.Name = "lnkCurrent"
        Me.lnkCurrent.Size = New System.Drawing.Size(41, 13)
        Me.lnkCurrent.TabIndex = 0
        Me.lnkCurrent.TabStop = True
        Me.lnkCurrent.Text = "Current"
        '
        'tpBankDetails
        '
        Me.tpBankDetails.BackgroundImage = My.Resources.Resources.ss_inner_bg
        Me.tpBankDetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tpBankDetails.Controls.Add(Me.grpBank)
        Me.tpBankDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpBankDetails.Name = "tpBankDetails"
        Me.tpBankDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBankDetails.Size = New System.Drawing.Size(349, 268)
        Me.tpBankDetails.TabIndex = 1
        Me.tpBankDetails.Text = "Bank Details"
        Me.tpBankDetails.UseVisualStyleBackColor = True
        '
        'grpBank
        '
        Me.grpBank.Controls.Add(Me.flpBankDetails)
        Me.grpBank.Location = New System.Drawing.Point(0, -4)
        Me.grpBank.Name = "grpBank"
        Me.grpBank.Size = New System.Drawing.Size(348, 272)
        Me.grpBank.TabIndex = 0
        Me.grpBank.TabStop = False
        '
        'flpBankDetails
        '
        Me.flpBankDetails.Controls.Add(Me.pnlSortCode)
        Me.flpBankDetails.Controls.Add(Me.pnlAccountNo)
        Me.flpBankDetails.Controls.Add(Me.pnlBankName)
        Me.flpBankDetails.Controls.Add(Me.pnlBranchName)
        Me.flpBankDetails.Controls.Add(Me.pnlHoldersName)
        Me.flpBankDetails.Controls.Add(Me.pnlDurationBank)
        Me.flpBankDetails.Controls.Add(Me.Panel10)
        Me.flpBankDetails.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpBankDetails.Location = New System.Drawing.Point(6, 17)
        Me.flpBankDetails.Margin = New System.Windows.Forms.Padding(1)
        Me.flpBankDetails.Name = "flpBankDetails"
        Me.flpBankDetails.Size = New System.Drawing.Size(336, 176)
        Me.flpBankDetails.TabIndex = 0
        '
        'pnlSortCode
        '
        Me.pnlSortCode.Controls.Add(Me.lblValSortCode)
        Me.pnlSortCode.Controls.Add(Me.btnBank)
        Me.pnlSortCode.Controls.Add(Me.txtbankSortCode)
        Me.pnlSortCode.Controls.Add(Me.Label51)
        Me.pnlSortCode.Controls.Add(Me.btnBankEdit)
        Me.pnlSortCode.Location = New System.Drawing.Point(3, 1)
        Me.pnlSortCode.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlSortCode.Name = "pnlSortCode"
        Me.pnlSortCode.Size = New System.Drawing.Size(332, 23)
        Me.pnlSortCode.TabIndex = 0
        '
        'lblValSortCode
        '
        Me.lblValSortCode.BackColor = System.Drawing.Color.Transparent
        Me.lblValSortCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValSortCode.ForeColor = System.Drawing.Color.Red
        Me.lblValSortCode.Location = New System.Drawing.Point(294, 2)
        Me.lblValSortCode.Name = "lblValSortCode"
        Me.lblValSortCode.Size = New System.Drawing.Size(16, 17)
        Me.lblValSortCode.TabIndex = 5
        Me.lblValSortCode.Text = "*"
        Me.lblValSortCode.Visible = False
        '
        'btnBank
        '
        Me.btnBank.BackgroundImage = CType(resources.GetObject("btnBank.BackgroundImage"), System.Drawing.Image)
        Me.btnBank.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBank.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBank.Image = CType(resources.GetObject("btnBank.Image"), System.Drawing.Image)
        Me.btnBank.Location = New System.Drawing.Point(232, 1)
        Me.btnBank.Name = "btnBank"
        Me.btnBank.Size = New System.Drawing.Size(25, 22)
        Me.btnBank.TabIndex = 2
        '
        'txtbankSortCode
        '
        Me.txtbankSortCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbankSortCode.Location = New System.Drawing.Point(114, 2)
        Me.txtbankSortCode.Name = "txtbankSortCode"
        Me.txtbankSortCode.Size = New System.Drawing.Size(112, 20)
        Me.txtbankSortCode.TabIndex = 1
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(3, 6)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(57, 13)
        Me.Label51.TabIndex = 0
        Me.Label51.Text = "Sort Code:"
        '
        'btnBankEdit
        '
        Me.btnBankEdit.BackgroundImage = CType(resources.GetObject("btnBankEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnBankEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBankEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBankEdit.Image = CType(resources.GetObject("btnBankEdit.Image"), System.Drawing.Image)
        Me.btnBankEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBankEdit.Location = New System.Drawing.Point(262, 1)
        Me.btnBankEdit.Name = "btnBankEdit"
        Me.btnBankEdit.Size = New System.Drawing.Size(25, 22)
        Me.btnBankEdit.TabIndex = 3
        Me.btnBankEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBankEdit.UseVisualStyleBackColor = True
        '
        'pnlAccountNo
        '
        Me.pnlAccountNo.Controls.Add(Me.lblValAccountNumber)
        Me.pnlAccountNo.Controls.Add(Me.txtBankAccountNumber)
        Me.pnlAccountNo.Controls.Add(Me.Label50)
        Me.pnlAccountNo.Location = New System.Drawing.Point(3, 26)
        Me.pnlAccountNo.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlAccountNo.Name = "pnlAccountNo"
        Me.pnlAccountNo.Size = New System.Drawing.Size(332, 23)
        Me.pnlAccountNo.TabIndex = 1
        '
        'lblValAccountNumber
        '
        Me.lblValAccountNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblValAccountNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValAccountNumber.ForeColor = System.Drawing.Color.Red
        Me.lblValAccountNumber.Location = New System.Drawing.Point(313, 2)
        Me.lblValAccountNumber.Name = "lblValAccountNumber"
        Me.lblValAccountNumber.Size = New System.Drawing.Size(16, 17)
        Me.lblValAccountNumber.TabIndex = 5
        Me.lblValAccountNumber.Text = "*"
        Me.lblValAccountNumber.Visible = False
        '
        'txtBankAccountNumber
        '
        Me.txtBankAccountNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankAccountNumber.Location = New System.Drawing.Point(114, 2)
        Me.txtBankAccountNumber.Name = "txtBankAccountNumber"
        Me.txtBankAccountNumber.Size = New System.Drawing.Size(196, 20)
        Me.txtBankAccountNumber.TabIndex = 1
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(3, 6)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(90, 13)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "Account Number:"
        '
        'pnlBankName
        '
        Me.pnlBankName.Controls.Add(Me.lblValBankName)
        Me.pnlBankName.Controls.Add(Me.txtBankName)
        Me.pnlBankName.Controls.Add(Me.Label88)
        Me.pnlBankName.Location = New System.Drawing.Point(3, 51)
        Me.pnlBankName.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlBankName.Name = "pnlBankName"
        Me.pnlBankName.Size = New System.Drawing.Size(332, 23)
        Me.pnlBankName.TabIndex = 2
        '
        'lblValBankName
        '
        Me.lblValBankName.BackColor = System.Drawing.Color.Transparent
        Me.lblValBankName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValBankName.ForeColor = System.Drawing.Color.Red
        Me.lblValBankName.Location = New System.Drawing.Point(313, 2)
        Me.lblValBankName.Name = "lblValBankName"
        Me.lblValBankName.Size = New System.Drawing.Size(16, 17)
        Me.lblValBankName.TabIndex = 5
        Me.lblValBankName.Text = "*"
        Me.lblValBankName.Visible = False
        '
        'txtBankName
        '
        Me.txtBankName.AcceptsReturn = True
        Me.txtBankName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankName.Location = New System.Drawing.Point(114, 2)
        Me.txtBankName.MaxLength = 50
        Me.txtBankName.Name = "txtBankName"
        Me.txtBankName.Size = New System.Drawing.Size(196, 20)
        Me.txtBankName.TabIndex = 1
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(3, 6)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(66, 13)
        Me.Label88.TabIndex = 0
        Me.Label88.Text = "Bank Name:"
        '
        'pnlBranchName
        '
        Me.pnlBranchName.Controls.Add(Me.txtBranchName)
        Me.pnlBranchName.Controls.Add(Me.Label89)
        Me.pnlBranchName.Location = New System.Drawing.Point(3, 76)
        Me.pnlBranchName.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlBranchName.Name = "pnlBranchName"
        Me.pnlBranchName.Size = New System.Drawing.Size(332, 23)
        Me.pnlBranchName.TabIndex = 3
        '
        'txtBranchName
        '
        Me.txtBranchName.BackColor = System.Drawing.Color.White
        Me.txtBranchName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBranchName.ForeColor = System.Drawing.Color.Black
        Me.txtBranchName.Location = New System.Drawing.Point(114, 2)
        Me.txtBranchName.MaxLength = 50
        Me.txtBranchName.Name = "txtBranchName"
        Me.txtBranchName.Size = New System.Drawing.Size(196, 20)
        Me.txtBranchName.TabIndex = 1
        Me.txtBranchName.TabStop = False
        '
        'Label89
        '
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(3, 5)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(91, 16)
        Me.Label89.TabIndex = 0
        Me.Label89.Text = "Branch Name:"
        '
        'pnlHoldersName
        '
        Me.pnlHoldersName.Controls.Add(Me.lblValHoldersName)
        Me.pnlHoldersName.Controls.Add(Me.txtAccountHolderName)
        Me.pnlHoldersName.Controls.Add(Me.Label48)
        Me.pnlHoldersName.Location = New System.Drawing.Point(3, 101)
        Me.pnlHoldersName.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlHoldersName.Name = "pnlHoldersName"
        Me.pnlHoldersName.Size = New System.Drawing.Size(332, 23)
        Me.pnlHoldersName.TabIndex = 4
        '
        'lblValHoldersName
        '
        Me.lblValHoldersName.BackColor = System.Drawing.Color.Transparent
        Me.lblValHoldersName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValHoldersName.ForeColor = System.Drawing.Color.Red
        Me.lblValHoldersName.Location = New System.Drawing.Point(313, 2)
        Me.lblValHoldersName.Name = "lblValHoldersName"
        Me.lblValHoldersName.Size = New System.Drawing.Size(16, 17)
        Me.lblValHoldersName.TabIndex = 5
        Me.lblValHoldersName.Text = "*"
        Me.lblValHoldersName.Visible = False
        '
        'txtAccountHolderName
        '
        Me.txtAccountHolderName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountHolderName.Location = New System.Drawing.Point(114, 2)
        Me.txtAccountHolderName.Name = "txtAccountHolderName"
        Me.txtAccountHolderName.Size = New System.Drawing.Size(196, 20)
        Me.txtAccountHolderName.TabIndex = 1
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(3, 6)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(77, 13)
        Me.Label48.TabIndex = 0
        Me.Label48.Text = "Holders Name:"
        '
        'pnlDurationBank
        '
        Me.pnlDurationBank.Controls.Add(Me.lblDurationWithBank)
        Me.pnlDurationBank.Controls.Add(Me.txtMonthsBank)
        Me.pnlDurationBank.Controls.Add(Me.Label49)
        Me.pnlDurationBank.Controls.Add(Me.txtYearsBank)
        Me.pnlDurationBank.Controls.Add(Me.Label94)
        Me.pnlDurationBank.Controls.Add(Me.Label93)
        Me.pnlDurationBank.Location = New System.Drawing.Point(3, 126)
        Me.pnlDurationBank.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.pnlDurationBank.Name = "pnlDurationBank"
        Me.pnlDurationBank.Size = New System.Drawing.Size(332, 23)
        Me.pnlDurationBank.TabIndex = 5
        '
        'lblDurationWithBank
        '
        Me.lblDurationWithBank.BackColor = System.Drawing.Color.Transparent
        Me.lblDurationWithBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationWithBank.ForeColor = System.Drawing.Color.Red
        Me.lblDurationWithBank.Location = New System.Drawing.Point(283, 4)
        Me.lblDurationWithBank.Name = "lblDurationWithBank"
        Me.lblDurationWithBank.Size = New System.Drawing.Size(16, 17)
        Me.lblDurationWithBank.TabIndex = 5
        Me.lblDurationWithBank.Text = "*"
        '
        'txtMonthsBank
        '
        Me.txtMonthsBank.Location = New System.Drawing.Point(244, 2)
        Me.txtMonthsBank.MaxLength = 2
        Me.txtMonthsBank.Name = "txtMonthsBank"
        Me.txtMonthsBank.Size = New System.Drawing.Size(33, 20)
        Me.txtMonthsBank.TabIndex = 4
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(2, 5)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(103, 13)
        Me.Label49.TabIndex = 0
        Me.Label49.Text = "Duration With Bank:"
        '
        'txtYearsBank
        '
        Me.txtYearsBank.Location = New System.Drawing.Point(159, 1)
        Me.txtYearsBank.MaxLength = 2
        Me.txtYearsBank.Name = "txtYearsBank"
        Me.txtYearsBank.Size = New System.Drawing.Size(33, 20)
        Me.txtYearsBank.TabIndex = 2
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(194, 5)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(48, 13)
        Me.Label94.TabIndex = 3
        Me.Label94.Text = "(Months)"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(111, 5)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(40, 13)
        Me.Label93.TabIndex = 1
        Me.Label93.Text = "(Years)"
        '
        'Panel10
        '
        Me.Panel10.Location = New System.Drawing.Point(3, 151)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(332, 23)
        Me.Panel10.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lnklblCustomerHistory)
        Me.Panel4.Controls.Add(Me.lnkMore)
        Me.Panel4.Location = New System.Drawing.Point(3, 405)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(367, 16)
        Me.Panel4.TabIndex = 4
        '
        'lnklblCustomerHistory
        '
        Me.lnklblCustomerHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnklblCustomerHistory.AutoSize = True
        Me.lnklblCustomerHistory.LinkColor = System.Drawing.Color.Red
        Me.lnklblCustomerHistory.Location = New System.Drawing.Point(189, -1)
        Me.lnklblCustomerHistory.Name = "lnklblCustomerHistory"
        Me.lnklblCustomerHistory.Size = New System.Drawing.Size(86, 13)
        Me.lnklblCustomerHistory.TabIndex = 298
        Me.lnklblCustomerHistory.TabStop = True
        Me.lnklblCustomerHistory.Text = "Customer History"
        Me.lnklblCustomerHistory.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnkMore
        '
        Me.lnkMore.AutoSize = True
        Me.lnkMore.LinkColor = System.Drawing.Color.Red
        Me.lnkMore.Location = New System.Drawing.Point(301, -1)
        Me.lnkMore.Name = "lnkMore"
        Me.lnkMore.Size = New System.Drawing.Size(61, 13)
        Me.lnkMore.TabIndex = 0
        Me.lnkMore.TabStop = True
        Me.lnkMore.Text = "More Info..."
        '
        'ucCustomerPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "ucCustomerPanel"
        Me.Size = New System.Drawing.Size(683, 430)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlEmail.ResumeLayout(False)
        Me.pnlEmail.PerformLayout()
        Me.pnlGender.ResumeLayout(False)
        Me.pnlDOB.ResumeLayout(False)
        Me.pnlDOB.PerformLayout()
        Me.pnlMaritialStatus.ResumeLayout(False)
        Me.pnlResidentialStatus.ResumeLayout(False)
        Me.flpEmploymentDetails.ResumeLayout(False)
        Me.pnlEmploymentType.ResumeLayout(False)
        Me.pnlEmploymentStatus.ResumeLayout(False)
        Me.pnlDurationEmployer.ResumeLayout(False)
        Me.pnlDurationEmployer.PerformLayout()
        Me.pnlPhone.ResumeLayout(False)
        Me.pnlPhone.PerformLayout()
        Me.pnlNetworkReference.ResumeLayout(False)
        Me.pnlNetworkReference.PerformLayout()
        Me.PnlEENewBankDuration.ResumeLayout(False)
        Me.PnlEENewBankDuration.PerformLayout()
        Me.flpMarketingDetails.ResumeLayout(False)
        Me.pnlSource.ResumeLayout(False)
        Me.pnlMarketingAllowed.ResumeLayout(False)
        Me.pnlMarketingAllowed.PerformLayout()
        Me.PnlMarketingPreferences.ResumeLayout(False)
        Me.PnlMarketingPreferences.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.flpButtons.ResumeLayout(False)
        Me.pnlOwnsCreditCard.ResumeLayout(False)
        Me.pnlOwnsCreditCard.PerformLayout()
        Me.pnlExistingMobile.ResumeLayout(False)
        Me.pnlExistingMobile.PerformLayout()
        Me.Panel30.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpAddressDetails.ResumeLayout(False)
        Me.grpAddress.ResumeLayout(False)
        Me.grpAddress.PerformLayout()
        Me.flpAddressTypes.ResumeLayout(False)
        Me.flpAddressTypes.PerformLayout()
        Me.tpBankDetails.ResumeLayout(False)
        Me.grpBank.ResumeLayout(False)
        Me.flpBankDetails.ResumeLayout(False)
        Me.pnlSortCode.ResumeLayout(False)
        Me.pnlSortCode.PerformLayout()
        Me.pnlAccountNo.ResumeLayout(False)
        Me.pnlAccountNo.PerformLayout()
        Me.pnlBankName.ResumeLayout(False)
        Me.pnlBankName.PerformLayout()
        Me.pnlBranchName.ResumeLayout(False)
        Me.pnlBranchName.PerformLayout()
        Me.pnlHoldersName.ResumeLayout(False)
        Me.pnlHoldersName.PerformLayout()
        Me.pnlDurationBank.ResumeLayout(False)
        Me.pnlDurationBank.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
