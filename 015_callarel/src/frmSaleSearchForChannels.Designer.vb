Partial Class frmSaleSearchForChannels
    Inherits frmBase
    
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleSearchForChannels))
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pnldata = New System.Windows.Forms.Panel
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.pnlSearchStatus = New System.Windows.Forms.Panel
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel
        Me.lblDisplayText = New System.Windows.Forms.Label
        Me.lnkShowAll = New System.Windows.Forms.LinkLabel
        Me.lblSearchResults = New System.Windows.Forms.Label
        Me.pnlCustomer = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtInvoiceRefCus = New System.Windows.Forms.TextBox
        Me.txtSaleRefCus = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cboCusSaleType = New System.Windows.Forms.ComboBox
        Me.lblCusSaleType = New System.Windows.Forms.Label
        Me.txtCustomerNote = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpCusFrom = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpCusTo = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCusTrackableDetail = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboCusStaff = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboCusSite = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbocusSaleStatus = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboCusChannel = New System.Windows.Forms.ComboBox
        Me.btnSearchForCustomer = New System.Windows.Forms.Button
        Me.pnlAdvanceSearch = New System.Windows.Forms.Panel
        Me.lblPOReference = New System.Windows.Forms.Label
        Me.txtPOReference = New System.Windows.Forms.TextBox
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboEmployee = New System.Windows.Forms.ComboBox
        Me.lblSite = New System.Windows.Forms.Label
        Me.cboSite = New System.Windows.Forms.ComboBox
        Me.lblDateTo = New System.Windows.Forms.Label
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker
        Me.lblPostCode = New System.Windows.Forms.Label
        Me.lblDateFrom = New System.Windows.Forms.Label
        Me.txtPostCode = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTrackableDetails = New System.Windows.Forms.TextBox
        Me.lblProductBarCode = New System.Windows.Forms.Label
        Me.lblSaleOrdertype = New System.Windows.Forms.Label
        Me.txtProductBarCode = New System.Windows.Forms.TextBox
        Me.cmbSaleordertype = New System.Windows.Forms.ComboBox
        Me.pnlBasicSearch = New System.Windows.Forms.Panel
        Me.chkStartWith = New System.Windows.Forms.CheckBox
        Me.cboBasicChannel = New System.Windows.Forms.ComboBox
        Me.lblBasicChannel = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.lblSupRes = New System.Windows.Forms.Label
        Me.cboSupResStatus = New System.Windows.Forms.ComboBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtDealerCode = New System.Windows.Forms.TextBox
        Me.lblDealerCode = New System.Windows.Forms.Label
        Me.lblCustomerRef = New System.Windows.Forms.Label
        Me.txtCustomerOrderRef = New System.Windows.Forms.TextBox
        Me.txtMobileNumber = New System.Windows.Forms.TextBox
        Me.txtCustomername = New System.Windows.Forms.TextBox
        Me.lblMobileNo = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.llAdvance = New System.Windows.Forms.LinkLabel
        Me.lblInvoice = New System.Windows.Forms.Label
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.txtInvoiceRef = New System.Windows.Forms.TextBox
        Me.lblCustomerName = New System.Windows.Forms.Label
        Me.txtSaleRef = New System.Windows.Forms.TextBox
        Me.lblSale = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSelect = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnldata.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchStatus.SuspendLayout()
        Me.pnlCustomer.SuspendLayout()
        Me.pnlAdvanceSearch.SuspendLayout()
        Me.pnlBasicSearch.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(720, 9)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 18
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnldata
        '
        Me.pnldata.BackColor = System.Drawing.Color.Transparent
        Me.pnldata.Controls.Add(Me.dgvDetails)
        Me.pnldata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnldata.Location = New System.Drawing.Point(10, 416)
        Me.pnldata.Name = "pnldata"
        Me.pnldata.Size = New System.Drawing.Size(907, 30)
        Me.pnldata.TabIndex = 40
        '
        'dgvDetails
        '
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(907, 30)
        Me.dgvDetails.TabIndex = 20
        '
        'pnlSearchStatus
        '
        Me.pnlSearchStatus.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchStatus.Controls.Add(Me.lnkSelectNone)
        Me.pnlSearchStatus.Controls.Add(Me.lnkSelectAll)
        Me.pnlSearchStatus.Controls.Add(Me.lblDisplayText)
        Me.pnlSearchStatus.Controls.Add(Me.lnkShowAll)
        Me.pnlSearchStatus.Controls.Add(Me.lblSearchResults)
        Me.pnlSearchStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSearchStatus.Location = New System.Drawing.Point(10, 446)
        Me.pnlSearchStatus.Name = "pnlSearchStatus"
        Me.pnlSearchStatus.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlSearchStatus.Size = New System.Drawing.Size(907, 31)
        Me.pnlSearchStatus.TabIndex = 38
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.AutoSize = True
        Me.lnkSelectNone.Dock = System.Windows.Forms.DockStyle.Left
        Me.lnkSelectNone.Location = New System.Drawing.Point(50, 2)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkSelectNone.TabIndex = 6
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.AutoSize = True
        Me.lnkSelectAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.lnkSelectAll.Location = New System.Drawing.Point(0, 2)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkSelectAll.TabIndex = 5
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'lblDisplayText
        '
        Me.lblDisplayText.AutoSize = True
        Me.lblDisplayText.Location = New System.Drawing.Point(231, 17)
        Me.lblDisplayText.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDisplayText.Name = "lblDisplayText"
        Me.lblDisplayText.Size = New System.Drawing.Size(250, 13)
        Me.lblDisplayText.TabIndex = 4
        Me.lblDisplayText.Text = "(Click ‘Show All’ to display the rest of the products)"
        Me.lblDisplayText.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lnkShowAll
        '
        Me.lnkShowAll.AutoSize = True
        Me.lnkShowAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.lnkShowAll.Location = New System.Drawing.Point(860, 2)
        Me.lnkShowAll.Name = "lnkShowAll"
        Me.lnkShowAll.Size = New System.Drawing.Size(47, 13)
        Me.lnkShowAll.TabIndex = 3
        Me.lnkShowAll.TabStop = True
        Me.lnkShowAll.Text = "Show All"
        '
        'lblSearchResults
        '
        Me.lblSearchResults.AutoSize = True
        Me.lblSearchResults.Location = New System.Drawing.Point(0, 17)
        Me.lblSearchResults.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSearchResults.Name = "lblSearchResults"
        Me.lblSearchResults.Size = New System.Drawing.Size(231, 13)
        Me.lblSearchResults.TabIndex = 2
        Me.lblSearchResults.Text = "250 product(s) found, 100 products displayed."
        Me.lblSearchResults.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlCustomer
        '
        Me.pnlCustomer.BackColor = System.Drawing.Color.Transparent
        Me.pnlCustomer.Controls.Add(Me.Label13)
        Me.pnlCustomer.Controls.Add(Me.txtInvoiceRefCus)
        Me.pnlCustomer.Controls.Add(Me.txtSaleRefCus)
        Me.pnlCustomer.Controls.Add(Me.Label12)
        Me.pnlCustomer.Controls.Add(Me.cboCusSaleType)
        Me.pnlCustomer.Controls.Add(Me.lblCusSaleType)
        Me.pnlCustomer.Controls.Add(Me.txtCustomerNote)
        Me.pnlCustomer.Controls.Add(Me.Label11)
        Me.pnlCustomer.Controls.Add(Me.dtpCusFrom)
        Me.pnlCustomer.Controls.Add(Me.Label8)
        Me.pnlCustomer.Controls.Add(Me.dtpCusTo)
        Me.pnlCustomer.Controls.Add(Me.Label9)
        Me.pnlCustomer.Controls.Add(Me.Label7)
        Me.pnlCustomer.Controls.Add(Me.txtCusTrackableDetail)
        Me.pnlCustomer.Controls.Add(Me.Label6)
        Me.pnlCustomer.Controls.Add(Me.cboCusStaff)
        Me.pnlCustomer.Controls.Add(Me.Label5)
        Me.pnlCustomer.Controls.Add(Me.cboCusSite)
        Me.pnlCustomer.Controls.Add(Me.Label3)
        Me.pnlCustomer.Controls.Add(Me.cbocusSaleStatus)
        Me.pnlCustomer.Controls.Add(Me.Label1)
        Me.pnlCustomer.Controls.Add(Me.cboCusChannel)
        Me.pnlCustomer.Controls.Add(Me.btnSearchForCustomer)
        Me.pnlCustomer.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCustomer.Location = New System.Drawing.Point(10, 275)
        Me.pnlCustomer.Name = "pnlCustomer"
        Me.pnlCustomer.Size = New System.Drawing.Size(907, 141)
        Me.pnlCustomer.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(356, 90)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 17)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "Invoice Reference:"
        '
        'txtInvoiceRefCus
        '
        Me.txtInvoiceRefCus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtInvoiceRefCus.Location = New System.Drawing.Point(476, 87)
        Me.txtInvoiceRefCus.Name = "txtInvoiceRefCus"
        Me.txtInvoiceRefCus.Size = New System.Drawing.Size(206, 21)
        Me.txtInvoiceRefCus.TabIndex = 34
        '
        'txtSaleRefCus
        '
        Me.txtSaleRefCus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtSaleRefCus.Location = New System.Drawing.Point(148, 87)
        Me.txtSaleRefCus.Name = "txtSaleRefCus"
        Me.txtSaleRefCus.Size = New System.Drawing.Size(206, 21)
        Me.txtSaleRefCus.TabIndex = 32
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(1, 90)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Order Reference:"
        '
        'cboCusSaleType
        '
        Me.cboCusSaleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCusSaleType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboCusSaleType.Location = New System.Drawing.Point(477, 114)
        Me.cboCusSaleType.MaxDropDownItems = 100
        Me.cboCusSaleType.Name = "cboCusSaleType"
        Me.cboCusSaleType.Size = New System.Drawing.Size(206, 21)
        Me.cboCusSaleType.TabIndex = 31
        '
        'lblCusSaleType
        '
        Me.lblCusSaleType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCusSaleType.Location = New System.Drawing.Point(357, 117)
        Me.lblCusSaleType.Name = "lblCusSaleType"
        Me.lblCusSaleType.Size = New System.Drawing.Size(115, 17)
        Me.lblCusSaleType.TabIndex = 31
        Me.lblCusSaleType.Text = "Sale Order Type:"
        '
        'txtCustomerNote
        '
        Me.txtCustomerNote.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCustomerNote.Location = New System.Drawing.Point(148, 114)
        Me.txtCustomerNote.Name = "txtCustomerNote"
        Me.txtCustomerNote.Size = New System.Drawing.Size(206, 21)
        Me.txtCustomerNote.TabIndex = 27
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(1, 117)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Note:"
        '
        'dtpCusFrom
        '
        Me.dtpCusFrom.Checked = False
        Me.dtpCusFrom.CustomFormat = "dd MMM yyyy"
        Me.dtpCusFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCusFrom.Location = New System.Drawing.Point(476, 33)
        Me.dtpCusFrom.Name = "dtpCusFrom"
        Me.dtpCusFrom.ShowCheckBox = True
        Me.dtpCusFrom.Size = New System.Drawing.Size(110, 21)
        Me.dtpCusFrom.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(357, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 17)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Date To:"
        '
        'dtpCusTo
        '
        Me.dtpCusTo.Checked = False
        Me.dtpCusTo.CustomFormat = "dd MMM yyyy"
        Me.dtpCusTo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpCusTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCusTo.Location = New System.Drawing.Point(476, 60)
        Me.dtpCusTo.Name = "dtpCusTo"
        Me.dtpCusTo.ShowCheckBox = True
        Me.dtpCusTo.Size = New System.Drawing.Size(110, 21)
        Me.dtpCusTo.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(356, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 17)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Date From:"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(356, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 18)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Trackable Details:"
        '
        'txtCusTrackableDetail
        '
        Me.txtCusTrackableDetail.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCusTrackableDetail.Location = New System.Drawing.Point(477, 6)
        Me.txtCusTrackableDetail.Name = "txtCusTrackableDetail"
        Me.txtCusTrackableDetail.Size = New System.Drawing.Size(206, 21)
        Me.txtCusTrackableDetail.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(1, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 17)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Sale Staff:"
        '
        'cboCusStaff
        '
        Me.cboCusStaff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCusStaff.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboCusStaff.Location = New System.Drawing.Point(148, 60)
        Me.cboCusStaff.MaxDropDownItems = 100
        Me.cboCusStaff.Name = "cboCusStaff"
        Me.cboCusStaff.Size = New System.Drawing.Size(206, 21)
        Me.cboCusStaff.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(620, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 17)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Site:"
        Me.Label5.Visible = False
        '
        'cboCusSite
        '
        Me.cboCusSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCusSite.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboCusSite.Location = New System.Drawing.Point(699, 56)
        Me.cboCusSite.MaxDropDownItems = 100
        Me.cboCusSite.Name = "cboCusSite"
        Me.cboCusSite.Size = New System.Drawing.Size(208, 21)
        Me.cboCusSite.TabIndex = 0
        Me.cboCusSite.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(1, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 17)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Status:"
        '
        'cbocusSaleStatus
        '
        Me.cbocusSaleStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbocusSaleStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cbocusSaleStatus.Location = New System.Drawing.Point(148, 33)
        Me.cbocusSaleStatus.MaxDropDownItems = 100
        Me.cbocusSaleStatus.Name = "cbocusSaleStatus"
        Me.cbocusSaleStatus.Size = New System.Drawing.Size(207, 21)
        Me.cbocusSaleStatus.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(1, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 17)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Channel:"
        '
        'cboCusChannel
        '
        Me.cboCusChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCusChannel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboCusChannel.Location = New System.Drawing.Point(148, 6)
        Me.cboCusChannel.MaxDropDownItems = 100
        Me.cboCusChannel.Name = "cboCusChannel"
        Me.cboCusChannel.Size = New System.Drawing.Size(207, 21)
        Me.cboCusChannel.TabIndex = 12
        '
        'btnSearchForCustomer
        '
        Me.btnSearchForCustomer.BackgroundImage = CType(resources.GetObject("btnSearchForCustomer.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchForCustomer.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearchForCustomer.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearchForCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearchForCustomer.Image = CType(resources.GetObject("btnSearchForCustomer.Image"), System.Drawing.Image)
        Me.btnSearchForCustomer.Location = New System.Drawing.Point(814, 3)
        Me.btnSearchForCustomer.Name = "btnSearchForCustomer"
        Me.btnSearchForCustomer.Size = New System.Drawing.Size(90, 38)
        Me.btnSearchForCustomer.TabIndex = 19
        Me.btnSearchForCustomer.Text = "Search"
        Me.btnSearchForCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlAdvanceSearch
        '
        Me.pnlAdvanceSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvanceSearch.Controls.Add(Me.lblPOReference)
        Me.pnlAdvanceSearch.Controls.Add(Me.txtPOReference)
        Me.pnlAdvanceSearch.Controls.Add(Me.dtpFromDate)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label4)
        Me.pnlAdvanceSearch.Controls.Add(Me.cboEmployee)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblSite)
        Me.pnlAdvanceSearch.Controls.Add(Me.cboSite)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblDateTo)
        Me.pnlAdvanceSearch.Controls.Add(Me.dtpToDate)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblPostCode)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblDateFrom)
        Me.pnlAdvanceSearch.Controls.Add(Me.txtPostCode)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label2)
        Me.pnlAdvanceSearch.Controls.Add(Me.txtTrackableDetails)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblProductBarCode)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblSaleOrdertype)
        Me.pnlAdvanceSearch.Controls.Add(Me.txtProductBarCode)
        Me.pnlAdvanceSearch.Controls.Add(Me.cmbSaleordertype)
        Me.pnlAdvanceSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvanceSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlAdvanceSearch.Location = New System.Drawing.Point(10, 168)
        Me.pnlAdvanceSearch.Name = "pnlAdvanceSearch"
        Me.pnlAdvanceSearch.Size = New System.Drawing.Size(907, 107)
        Me.pnlAdvanceSearch.TabIndex = 1
        Me.pnlAdvanceSearch.Visible = False
        '
        'lblPOReference
        '
        Me.lblPOReference.AutoSize = True
        Me.lblPOReference.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblPOReference.Location = New System.Drawing.Point(1, 85)
        Me.lblPOReference.Name = "lblPOReference"
        Me.lblPOReference.Size = New System.Drawing.Size(127, 13)
        Me.lblPOReference.TabIndex = 32
        Me.lblPOReference.Text = "Fulfilment PO Reference:"
        '
        'txtPOReference
        '
        Me.txtPOReference.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtPOReference.Location = New System.Drawing.Point(148, 82)
        Me.txtPOReference.Name = "txtPOReference"
        Me.txtPOReference.Size = New System.Drawing.Size(206, 21)
        Me.txtPOReference.TabIndex = 31
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Checked = False
        Me.dtpFromDate.CustomFormat = "dd MMM yyyy"
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(477, 4)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.ShowCheckBox = True
        Me.dtpFromDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpFromDate.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(1, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 17)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Sale Staff:"
        '
        'cboEmployee
        '
        Me.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmployee.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboEmployee.Location = New System.Drawing.Point(148, 56)
        Me.cboEmployee.MaxDropDownItems = 100
        Me.cboEmployee.Name = "cboEmployee"
        Me.cboEmployee.Size = New System.Drawing.Size(206, 21)
        Me.cboEmployee.TabIndex = 9
        '
        'lblSite
        '
        Me.lblSite.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblSite.Location = New System.Drawing.Point(617, 8)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(66, 17)
        Me.lblSite.TabIndex = 11
        Me.lblSite.Text = "Site:"
        Me.lblSite.Visible = False
        '
        'cboSite
        '
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboSite.Location = New System.Drawing.Point(699, 6)
        Me.cboSite.MaxDropDownItems = 100
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(201, 21)
        Me.cboSite.TabIndex = 1
        Me.cboSite.Visible = False
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateTo.Location = New System.Drawing.Point(357, 34)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(58, 17)
        Me.lblDateTo.TabIndex = 13
        Me.lblDateTo.Text = "Date To:"
        '
        'dtpToDate
        '
        Me.dtpToDate.Checked = False
        Me.dtpToDate.CustomFormat = "dd MMM yyyy"
        Me.dtpToDate.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDate.Location = New System.Drawing.Point(477, 30)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.ShowCheckBox = True
        Me.dtpToDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpToDate.TabIndex = 11
        '
        'lblPostCode
        '
        Me.lblPostCode.AutoSize = True
        Me.lblPostCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblPostCode.Location = New System.Drawing.Point(1, 34)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(89, 13)
        Me.lblPostCode.TabIndex = 11
        Me.lblPostCode.Text = "Dealer Postcode:"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateFrom.Location = New System.Drawing.Point(356, 7)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(82, 17)
        Me.lblDateFrom.TabIndex = 12
        Me.lblDateFrom.Text = "Date From:"
        '
        'txtPostCode
        '
        Me.txtPostCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtPostCode.Location = New System.Drawing.Point(148, 30)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(206, 21)
        Me.txtPostCode.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(1, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 18)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Trackable Details:"
        '
        'txtTrackableDetails
        '
        Me.txtTrackableDetails.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtTrackableDetails.Location = New System.Drawing.Point(148, 4)
        Me.txtTrackableDetails.Name = "txtTrackableDetails"
        Me.txtTrackableDetails.Size = New System.Drawing.Size(206, 21)
        Me.txtTrackableDetails.TabIndex = 7
        '
        'lblProductBarCode
        '
        Me.lblProductBarCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblProductBarCode.Location = New System.Drawing.Point(356, 60)
        Me.lblProductBarCode.Name = "lblProductBarCode"
        Me.lblProductBarCode.Size = New System.Drawing.Size(117, 18)
        Me.lblProductBarCode.TabIndex = 34
        Me.lblProductBarCode.Text = "Product Bar Code:"
        '
        'lblSaleOrdertype
        '
        Me.lblSaleOrdertype.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblSaleOrdertype.Location = New System.Drawing.Point(356, 60)
        Me.lblSaleOrdertype.Name = "lblSaleOrdertype"
        Me.lblSaleOrdertype.Size = New System.Drawing.Size(115, 17)
        Me.lblSaleOrdertype.TabIndex = 29
        Me.lblSaleOrdertype.Text = "Sale Order Type:"
        Me.lblSaleOrdertype.Visible = False
        '
        'txtProductBarCode
        '
        Me.txtProductBarCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtProductBarCode.Location = New System.Drawing.Point(477, 56)
        Me.txtProductBarCode.Name = "txtProductBarCode"
        Me.txtProductBarCode.Size = New System.Drawing.Size(206, 21)
        Me.txtProductBarCode.TabIndex = 33
        '
        'cmbSaleordertype
        '
        Me.cmbSaleordertype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSaleordertype.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbSaleordertype.Location = New System.Drawing.Point(477, 56)
        Me.cmbSaleordertype.MaxDropDownItems = 100
        Me.cmbSaleordertype.Name = "cmbSaleordertype"
        Me.cmbSaleordertype.Size = New System.Drawing.Size(206, 21)
        Me.cmbSaleordertype.TabIndex = 30
        Me.cmbSaleordertype.Visible = False
        '
        'pnlBasicSearch
        '
        Me.pnlBasicSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlBasicSearch.Controls.Add(Me.chkStartWith)
        Me.pnlBasicSearch.Controls.Add(Me.cboBasicChannel)
        Me.pnlBasicSearch.Controls.Add(Me.lblBasicChannel)
        Me.pnlBasicSearch.Controls.Add(Me.btnClear)
        Me.pnlBasicSearch.Controls.Add(Me.lblSupRes)
        Me.pnlBasicSearch.Controls.Add(Me.cboSupResStatus)
        Me.pnlBasicSearch.Controls.Add(Me.txtNote)
        Me.pnlBasicSearch.Controls.Add(Me.Label10)
        Me.pnlBasicSearch.Controls.Add(Me.txtDealerCode)
        Me.pnlBasicSearch.Controls.Add(Me.lblDealerCode)
        Me.pnlBasicSearch.Controls.Add(Me.lblCustomerRef)
        Me.pnlBasicSearch.Controls.Add(Me.txtCustomerOrderRef)
        Me.pnlBasicSearch.Controls.Add(Me.txtMobileNumber)
        Me.pnlBasicSearch.Controls.Add(Me.txtCustomername)
        Me.pnlBasicSearch.Controls.Add(Me.lblMobileNo)
        Me.pnlBasicSearch.Controls.Add(Me.lblStatus)
        Me.pnlBasicSearch.Controls.Add(Me.llAdvance)
        Me.pnlBasicSearch.Controls.Add(Me.lblInvoice)
        Me.pnlBasicSearch.Controls.Add(Me.cboStatus)
        Me.pnlBasicSearch.Controls.Add(Me.txtInvoiceRef)
        Me.pnlBasicSearch.Controls.Add(Me.lblCustomerName)
        Me.pnlBasicSearch.Controls.Add(Me.btnSearch)
        Me.pnlBasicSearch.Controls.Add(Me.txtSaleRef)
        Me.pnlBasicSearch.Controls.Add(Me.lblSale)
        Me.pnlBasicSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBasicSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlBasicSearch.Location = New System.Drawing.Point(10, 10)
        Me.pnlBasicSearch.Name = "pnlBasicSearch"
        Me.pnlBasicSearch.Size = New System.Drawing.Size(907, 158)
        Me.pnlBasicSearch.TabIndex = 0
        '
        'chkStartWith
        '
        Me.chkStartWith.AutoSize = True
        Me.chkStartWith.Checked = True
        Me.chkStartWith.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStartWith.Location = New System.Drawing.Point(477, 64)
        Me.chkStartWith.Name = "chkStartWith"
        Me.chkStartWith.Size = New System.Drawing.Size(80, 17)
        Me.chkStartWith.TabIndex = 96
        Me.chkStartWith.Text = "Starts With"
        Me.chkStartWith.UseVisualStyleBackColor = True
        '
        'cboBasicChannel
        '
        Me.cboBasicChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBasicChannel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboBasicChannel.Location = New System.Drawing.Point(148, 115)
        Me.cboBasicChannel.MaxDropDownItems = 100
        Me.cboBasicChannel.Name = "cboBasicChannel"
        Me.cboBasicChannel.Size = New System.Drawing.Size(207, 21)
        Me.cboBasicChannel.TabIndex = 29
        '
        'lblBasicChannel
        '
        Me.lblBasicChannel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblBasicChannel.Location = New System.Drawing.Point(4, 119)
        Me.lblBasicChannel.Name = "lblBasicChannel"
        Me.lblBasicChannel.Size = New System.Drawing.Size(64, 17)
        Me.lblBasicChannel.TabIndex = 95
        Me.lblBasicChannel.Text = "Channel:"
        '
        'btnClear
        '
        Me.btnClear.BackgroundImage = CType(resources.GetObject("btnClear.BackgroundImage"), System.Drawing.Image)
        Me.btnClear.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClear.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.Location = New System.Drawing.Point(814, 9)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(90, 38)
        Me.btnClear.TabIndex = 94
        Me.btnClear.Text = "Clear"
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblSupRes
        '
        Me.lblSupRes.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblSupRes.Location = New System.Drawing.Point(356, 117)
        Me.lblSupRes.Name = "lblSupRes"
        Me.lblSupRes.Size = New System.Drawing.Size(115, 17)
        Me.lblSupRes.TabIndex = 28
        Me.lblSupRes.Text = "Supplier Response:"
        Me.lblSupRes.Visible = False
        '
        'cboSupResStatus
        '
        Me.cboSupResStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupResStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboSupResStatus.Location = New System.Drawing.Point(477, 114)
        Me.cboSupResStatus.MaxDropDownItems = 100
        Me.cboSupResStatus.Name = "cboSupResStatus"
        Me.cboSupResStatus.Size = New System.Drawing.Size(206, 21)
        Me.cboSupResStatus.TabIndex = 27
        Me.cboSupResStatus.Visible = False
        '
        'txtNote
        '
        Me.txtNote.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtNote.Location = New System.Drawing.Point(148, 88)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(206, 21)
        Me.txtNote.TabIndex = 25
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(4, 91)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Note:"
        '
        'txtDealerCode
        '
        Me.txtDealerCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtDealerCode.Location = New System.Drawing.Point(477, 87)
        Me.txtDealerCode.Name = "txtDealerCode"
        Me.txtDealerCode.Size = New System.Drawing.Size(206, 21)
        Me.txtDealerCode.TabIndex = 5
        '
        'lblDealerCode
        '
        Me.lblDealerCode.AutoSize = True
        Me.lblDealerCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDealerCode.Location = New System.Drawing.Point(357, 90)
        Me.lblDealerCode.Name = "lblDealerCode"
        Me.lblDealerCode.Size = New System.Drawing.Size(70, 13)
        Me.lblDealerCode.TabIndex = 24
        Me.lblDealerCode.Text = "Dealer Code:"
        '
        'lblCustomerRef
        '
        Me.lblCustomerRef.AutoSize = True
        Me.lblCustomerRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCustomerRef.Location = New System.Drawing.Point(4, 13)
        Me.lblCustomerRef.Name = "lblCustomerRef"
        Me.lblCustomerRef.Size = New System.Drawing.Size(97, 13)
        Me.lblCustomerRef.TabIndex = 22
        Me.lblCustomerRef.Text = "Dealer Order Ref.:"
        '
        'txtCustomerOrderRef
        '
        Me.txtCustomerOrderRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCustomerOrderRef.Location = New System.Drawing.Point(148, 9)
        Me.txtCustomerOrderRef.Name = "txtCustomerOrderRef"
        Me.txtCustomerOrderRef.Size = New System.Drawing.Size(206, 21)
        Me.txtCustomerOrderRef.TabIndex = 0
        '
        'txtMobileNumber
        '
        Me.txtMobileNumber.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtMobileNumber.Location = New System.Drawing.Point(477, 87)
        Me.txtMobileNumber.Name = "txtMobileNumber"
        Me.txtMobileNumber.Size = New System.Drawing.Size(206, 21)
        Me.txtMobileNumber.TabIndex = 5
        '
        'txtCustomername
        '
        Me.txtCustomername.Location = New System.Drawing.Point(477, 35)
        Me.txtCustomername.Name = "txtCustomername"
        Me.txtCustomername.Size = New System.Drawing.Size(206, 21)
        Me.txtCustomername.TabIndex = 4
        '
        'lblMobileNo
        '
        Me.lblMobileNo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblMobileNo.Location = New System.Drawing.Point(356, 90)
        Me.lblMobileNo.Name = "lblMobileNo"
        Me.lblMobileNo.Size = New System.Drawing.Size(95, 18)
        Me.lblMobileNo.TabIndex = 20
        Me.lblMobileNo.Text = "Mobile Number:"
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblStatus.Location = New System.Drawing.Point(356, 12)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(64, 17)
        Me.lblStatus.TabIndex = 12
        Me.lblStatus.Text = "Status:"
        '
        'llAdvance
        '
        Me.llAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llAdvance.Location = New System.Drawing.Point(3, 138)
        Me.llAdvance.Name = "llAdvance"
        Me.llAdvance.Size = New System.Drawing.Size(177, 18)
        Me.llAdvance.TabIndex = 6
        Me.llAdvance.TabStop = True
        Me.llAdvance.Text = SHOWADVANCE
        '
        'lblInvoice
        '
        Me.lblInvoice.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblInvoice.Location = New System.Drawing.Point(4, 38)
        Me.lblInvoice.Name = "lblInvoice"
        Me.lblInvoice.Size = New System.Drawing.Size(112, 17)
        Me.lblInvoice.TabIndex = 18
        Me.lblInvoice.Text = "Invoice Reference:"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboStatus.Location = New System.Drawing.Point(477, 9)
        Me.cboStatus.MaxDropDownItems = 100
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(206, 21)
        Me.cboStatus.TabIndex = 3
        '
        'txtInvoiceRef
        '
        Me.txtInvoiceRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtInvoiceRef.Location = New System.Drawing.Point(148, 35)
        Me.txtInvoiceRef.Name = "txtInvoiceRef"
        Me.txtInvoiceRef.Size = New System.Drawing.Size(206, 21)
        Me.txtInvoiceRef.TabIndex = 1
        '
        'lblCustomerName
        '
        Me.lblCustomerName.AutoSize = True
        Me.lblCustomerName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCustomerName.Location = New System.Drawing.Point(356, 38)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(72, 13)
        Me.lblCustomerName.TabIndex = 11
        Me.lblCustomerName.Text = "Dealer Name:"
        '
        'txtSaleRef
        '
        Me.txtSaleRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtSaleRef.Location = New System.Drawing.Point(148, 61)
        Me.txtSaleRef.Name = "txtSaleRef"
        Me.txtSaleRef.Size = New System.Drawing.Size(206, 21)
        Me.txtSaleRef.TabIndex = 2
        '
        'lblSale
        '
        Me.lblSale.AutoSize = True
        Me.lblSale.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblSale.Location = New System.Drawing.Point(4, 65)
        Me.lblSale.Name = "lblSale"
        Me.lblSale.Size = New System.Drawing.Size(92, 13)
        Me.lblSale.TabIndex = 18
        Me.lblSale.Text = "Order Reference:"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.GroupBox1)
        Me.pnlFooter.Controls.Add(Me.btnSelect)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlFooter.Location = New System.Drawing.Point(10, 477)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(907, 53)
        Me.pnlFooter.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(1, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(906, 1)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(720, 14)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 21
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(815, 14)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmSaleSearchForChannels
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 540)
        Me.Controls.Add(Me.pnldata)
        Me.Controls.Add(Me.pnlSearchStatus)
        Me.Controls.Add(Me.pnlCustomer)
        Me.Controls.Add(Me.pnlAdvanceSearch)
        Me.Controls.Add(Me.pnlBasicSearch)
        Me.Controls.Add(Me.pnlFooter)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(935, 517)
        Me.Name = "frmSaleSearchForChannels"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmSaleSearchForChannels"
        Me.pnldata.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchStatus.ResumeLayout(False)
        Me.pnlSearchStatus.PerformLayout()
        Me.pnlCustomer.ResumeLayout(False)
        Me.pnlCustomer.PerformLayout()
        Me.pnlAdvanceSearch.ResumeLayout(False)
        Me.pnlAdvanceSearch.PerformLayout()
        Me.pnlBasicSearch.ResumeLayout(False)
        Me.pnlBasicSearch.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
