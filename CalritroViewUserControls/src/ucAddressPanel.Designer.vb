<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAddressPanel
    Inherits System.Windows.Forms.UserControl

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucAddressPanel))
        Me.lblAddressLine4Mandatory = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblCityMandatory = New System.Windows.Forms.Label()
        Me.txtAddressLine5 = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblAddressLine5Mandatory = New System.Windows.Forms.Label()
        Me.txtAddressLine3 = New System.Windows.Forms.TextBox()
        Me.txtAddressLine4 = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.pnlPostCode = New System.Windows.Forms.Panel()
        Me.lblValidationStatus = New System.Windows.Forms.Label()
        Me.btnPostCode = New System.Windows.Forms.Button()
        Me.lblPostCodeMandatory = New System.Windows.Forms.Label()
        Me.lblPostCode = New System.Windows.Forms.Label()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.lblCountyStateMandatory = New System.Windows.Forms.Label()
        Me.pnlAddressType = New System.Windows.Forms.Panel()
        Me.lblAddressType = New System.Windows.Forms.Label()
        Me.lblAddressTypeMandatory = New System.Windows.Forms.Label()
        Me.cboAddressType = New System.Windows.Forms.ComboBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblCountryMandatory = New System.Windows.Forms.Label()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtyearsAddress = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.txtMonthsAddress = New System.Windows.Forms.TextBox()
        Me.lblAddressLine3Mandatory = New System.Windows.Forms.Label()
        Me.lblCountryID = New System.Windows.Forms.Label()
        Me.pnlAddressLine1 = New System.Windows.Forms.Panel()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblAddressLine1Mandatory = New System.Windows.Forms.Label()
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox()
        Me.btnAddressValidation = New System.Windows.Forms.Button()
        Me.pnlAddressLine3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlHouseName = New System.Windows.Forms.Panel()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.txtHouseName = New System.Windows.Forms.TextBox()
        Me.pnlAddressLine2 = New System.Windows.Forms.Panel()
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblAddressLine2Mandatory = New System.Windows.Forms.Label()
        Me.pnlAddressLine4 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlAddressLine5 = New System.Windows.Forms.Panel()
        Me.pnlCity = New System.Windows.Forms.Panel()
        Me.pnlCountyState = New System.Windows.Forms.Panel()
        Me.pnlCountry = New System.Windows.Forms.Panel()
        Me.pnlTimePeriod = New System.Windows.Forms.Panel()
        Me.lblDurationAtAddress = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlPostCode.SuspendLayout()
        Me.pnlAddressType.SuspendLayout()
        Me.pnlAddressLine1.SuspendLayout()
        Me.pnlAddressLine3.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlHouseName.SuspendLayout()
        Me.pnlAddressLine2.SuspendLayout()
        Me.pnlAddressLine4.SuspendLayout()
        Me.pnlAddressLine5.SuspendLayout()
        Me.pnlCity.SuspendLayout()
        Me.pnlCountyState.SuspendLayout()
        Me.pnlCountry.SuspendLayout()
        Me.pnlTimePeriod.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAddressLine4Mandatory
        '
        Me.lblAddressLine4Mandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressLine4Mandatory.ForeColor = System.Drawing.Color.Red
        Me.lblAddressLine4Mandatory.Location = New System.Drawing.Point(316, 2)
        Me.lblAddressLine4Mandatory.Name = "lblAddressLine4Mandatory"
        Me.lblAddressLine4Mandatory.Size = New System.Drawing.Size(11, 17)
        Me.lblAddressLine4Mandatory.TabIndex = 1
        Me.lblAddressLine4Mandatory.Text = "*"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label40.Location = New System.Drawing.Point(108, 5)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(42, 13)
        Me.Label40.TabIndex = 1
        Me.Label40.Text = "(Years)"
        '
        'lblCityMandatory
        '
        Me.lblCityMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityMandatory.ForeColor = System.Drawing.Color.Red
        Me.lblCityMandatory.Location = New System.Drawing.Point(294, 2)
        Me.lblCityMandatory.Name = "lblCityMandatory"
        Me.lblCityMandatory.Size = New System.Drawing.Size(11, 17)
        Me.lblCityMandatory.TabIndex = 2
        Me.lblCityMandatory.Text = "*"
        '
        'txtAddressLine5
        '
        Me.txtAddressLine5.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtAddressLine5.Location = New System.Drawing.Point(96, 1)
        Me.txtAddressLine5.MaxLength = 50
        Me.txtAddressLine5.Name = "txtAddressLine5"
        Me.txtAddressLine5.Size = New System.Drawing.Size(196, 21)
        Me.txtAddressLine5.TabIndex = 0
        Me.txtAddressLine5.Tag = "address line 5"
        '
        'lblCity
        '
        Me.lblCity.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCity.Location = New System.Drawing.Point(3, 4)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(87, 16)
        Me.lblCity.TabIndex = 0
        Me.lblCity.Text = "City:"
        '
        'lblAddressLine5Mandatory
        '
        Me.lblAddressLine5Mandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressLine5Mandatory.ForeColor = System.Drawing.Color.Red
        Me.lblAddressLine5Mandatory.Location = New System.Drawing.Point(294, 3)
        Me.lblAddressLine5Mandatory.Name = "lblAddressLine5Mandatory"
        Me.lblAddressLine5Mandatory.Size = New System.Drawing.Size(11, 17)
        Me.lblAddressLine5Mandatory.TabIndex = 1
        Me.lblAddressLine5Mandatory.Text = "*"
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtAddressLine3.Location = New System.Drawing.Point(96, 1)
        Me.txtAddressLine3.MaxLength = 50
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.Size = New System.Drawing.Size(196, 21)
        Me.txtAddressLine3.TabIndex = 0
        Me.txtAddressLine3.Tag = "sub street"
        '
        'txtAddressLine4
        '
        Me.txtAddressLine4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtAddressLine4.Location = New System.Drawing.Point(96, 1)
        Me.txtAddressLine4.MaxLength = 50
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.Size = New System.Drawing.Size(196, 21)
        Me.txtAddressLine4.TabIndex = 0
        Me.txtAddressLine4.Tag = "street name"
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtCity.Location = New System.Drawing.Point(96, 1)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(196, 21)
        Me.txtCity.TabIndex = 1
        Me.txtCity.Tag = "city"
        '
        'pnlPostCode
        '
        Me.pnlPostCode.Controls.Add(Me.lblValidationStatus)
        Me.pnlPostCode.Controls.Add(Me.btnPostCode)
        Me.pnlPostCode.Controls.Add(Me.lblPostCodeMandatory)
        Me.pnlPostCode.Controls.Add(Me.lblPostCode)
        Me.pnlPostCode.Controls.Add(Me.txtPostCode)
        Me.pnlPostCode.Location = New System.Drawing.Point(1, 26)
        Me.pnlPostCode.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlPostCode.Name = "pnlPostCode"
        Me.pnlPostCode.Size = New System.Drawing.Size(331, 23)
        Me.pnlPostCode.TabIndex = 1
        '
        'lblValidationStatus
        '
        Me.lblValidationStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblValidationStatus.Location = New System.Drawing.Point(244, 4)
        Me.lblValidationStatus.Name = "lblValidationStatus"
        Me.lblValidationStatus.Size = New System.Drawing.Size(83, 16)
        Me.lblValidationStatus.TabIndex = 109
        Me.lblValidationStatus.Text = "Not Validated"
        Me.lblValidationStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblValidationStatus.Visible = False
        '
        'btnPostCode
        '
        Me.btnPostCode.BackgroundImage = CType(resources.GetObject("btnPostCode.BackgroundImage"), System.Drawing.Image)
        Me.btnPostCode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPostCode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPostCode.Image = My.Resources.Resources.ss_sub_find_16
        Me.btnPostCode.Location = New System.Drawing.Point(201, 0)
        Me.btnPostCode.Name = "btnPostCode"
        Me.btnPostCode.Size = New System.Drawing.Size(25, 22)
        Me.btnPostCode.TabIndex = 2
        '
        'lblPostCodeMandatory
        '
        Me.lblPostCodeMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostCodeMandatory.ForeColor = System.Drawing.Color.Red
        Me.lblPostCodeMandatory.Location = New System.Drawing.Point(225, 3)
        Me.lblPostCodeMandatory.Name = "lblPostCodeMandatory"
        Me.lblPostCodeMandatory.Size = New System.Drawing.Size(11, 17)
        Me.lblPostCodeMandatory.TabIndex = 108
        Me.lblPostCodeMandatory.Text = "*"
        '
        'lblPostCode
        '
        Me.lblPostCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblPostCode.Location = New System.Drawing.Point(3, 3)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(87, 16)
        Me.lblPostCode.TabIndex = 107
        Me.lblPostCode.Text = "Post Code:"
        '
        'txtPostCode
        '
        Me.txtPostCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtPostCode.Location = New System.Drawing.Point(96, 1)
        Me.txtPostCode.MaxLength = 20
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(103, 21)
        Me.txtPostCode.TabIndex = 1
        Me.txtPostCode.Tag = "post code"
        '
        'lblCountyStateMandatory
        '
        Me.lblCountyStateMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountyStateMandatory.ForeColor = System.Drawing.Color.Red
        Me.lblCountyStateMandatory.Location = New System.Drawing.Point(294, 3)
        Me.lblCountyStateMandatory.Name = "lblCountyStateMandatory"
        Me.lblCountyStateMandatory.Size = New System.Drawing.Size(11, 17)
        Me.lblCountyStateMandatory.TabIndex = 2
        Me.lblCountyStateMandatory.Text = "*"
        '
        'pnlAddressType
        '
        Me.pnlAddressType.Controls.Add(Me.lblAddressType)
        Me.pnlAddressType.Controls.Add(Me.lblAddressTypeMandatory)
        Me.pnlAddressType.Controls.Add(Me.cboAddressType)
        Me.pnlAddressType.Location = New System.Drawing.Point(1, 1)
        Me.pnlAddressType.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlAddressType.Name = "pnlAddressType"
        Me.pnlAddressType.Size = New System.Drawing.Size(331, 23)
        Me.pnlAddressType.TabIndex = 0
        '
        'lblAddressType
        '
        Me.lblAddressType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblAddressType.Location = New System.Drawing.Point(3, 4)
        Me.lblAddressType.Name = "lblAddressType"
        Me.lblAddressType.Size = New System.Drawing.Size(87, 16)
        Me.lblAddressType.TabIndex = 1
        Me.lblAddressType.Text = "Address  Type:"
        '
        'lblAddressTypeMandatory
        '
        Me.lblAddressTypeMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressTypeMandatory.ForeColor = System.Drawing.Color.Red
        Me.lblAddressTypeMandatory.Location = New System.Drawing.Point(294, 1)
        Me.lblAddressTypeMandatory.Name = "lblAddressTypeMandatory"
        Me.lblAddressTypeMandatory.Size = New System.Drawing.Size(11, 17)
        Me.lblAddressTypeMandatory.TabIndex = 2
        Me.lblAddressTypeMandatory.Text = "*"
        '
        'cboAddressType
        '
        Me.cboAddressType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddressType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboAddressType.Location = New System.Drawing.Point(96, 1)
        Me.cboAddressType.Name = "cboAddressType"
        Me.cboAddressType.Size = New System.Drawing.Size(196, 21)
        Me.cboAddressType.TabIndex = 1
        Me.cboAddressType.Tag = "address type"
        '
        'lblState
        '
        Me.lblState.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblState.Location = New System.Drawing.Point(3, 5)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(87, 16)
        Me.lblState.TabIndex = 0
        Me.lblState.Text = "County/State:"
        '
        'lblCountryMandatory
        '
        Me.lblCountryMandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountryMandatory.ForeColor = System.Drawing.Color.Red
        Me.lblCountryMandatory.Location = New System.Drawing.Point(294, 4)
        Me.lblCountryMandatory.Name = "lblCountryMandatory"
        Me.lblCountryMandatory.Size = New System.Drawing.Size(11, 17)
        Me.lblCountryMandatory.TabIndex = 2
        Me.lblCountryMandatory.Text = "*"
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboCountry.Location = New System.Drawing.Point(96, 1)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(196, 21)
        Me.cboCountry.TabIndex = 1
        Me.cboCountry.Tag = "country"
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label31.Location = New System.Drawing.Point(3, 3)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(99, 16)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Time with Address:"
        '
        'txtyearsAddress
        '
        Me.txtyearsAddress.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtyearsAddress.Location = New System.Drawing.Point(150, 1)
        Me.txtyearsAddress.MaxLength = 2
        Me.txtyearsAddress.Name = "txtyearsAddress"
        Me.txtyearsAddress.Size = New System.Drawing.Size(33, 21)
        Me.txtyearsAddress.TabIndex = 2
        Me.txtyearsAddress.Tag = "years address"
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(96, 1)
        Me.txtState.MaxLength = 50
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(196, 21)
        Me.txtState.TabIndex = 1
        Me.txtState.Tag = "county/state"
        '
        'txtMonthsAddress
        '
        Me.txtMonthsAddress.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtMonthsAddress.Location = New System.Drawing.Point(235, 1)
        Me.txtMonthsAddress.MaxLength = 2
        Me.txtMonthsAddress.Name = "txtMonthsAddress"
        Me.txtMonthsAddress.Size = New System.Drawing.Size(33, 21)
        Me.txtMonthsAddress.TabIndex = 4
        Me.txtMonthsAddress.Tag = "months address"
        '
        'lblAddressLine3Mandatory
        '
        Me.lblAddressLine3Mandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressLine3Mandatory.ForeColor = System.Drawing.Color.Red
        Me.lblAddressLine3Mandatory.Location = New System.Drawing.Point(294, 2)
        Me.lblAddressLine3Mandatory.Name = "lblAddressLine3Mandatory"
        Me.lblAddressLine3Mandatory.Size = New System.Drawing.Size(11, 17)
        Me.lblAddressLine3Mandatory.TabIndex = 1
        Me.lblAddressLine3Mandatory.Text = "*"
        '
        'lblCountryID
        '
        Me.lblCountryID.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCountryID.Location = New System.Drawing.Point(3, 4)
        Me.lblCountryID.Name = "lblCountryID"
        Me.lblCountryID.Size = New System.Drawing.Size(87, 16)
        Me.lblCountryID.TabIndex = 0
        Me.lblCountryID.Text = "Country:"
        '
        'pnlAddressLine1
        '
        Me.pnlAddressLine1.Controls.Add(Me.lblAddress)
        Me.pnlAddressLine1.Controls.Add(Me.lblAddressLine1Mandatory)
        Me.pnlAddressLine1.Controls.Add(Me.txtAddressLine1)
        Me.pnlAddressLine1.Location = New System.Drawing.Point(1, 76)
        Me.pnlAddressLine1.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlAddressLine1.Name = "pnlAddressLine1"
        Me.pnlAddressLine1.Size = New System.Drawing.Size(331, 23)
        Me.pnlAddressLine1.TabIndex = 3
        '
        'lblAddress
        '
        Me.lblAddress.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblAddress.Location = New System.Drawing.Point(3, 4)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(87, 16)
        Me.lblAddress.TabIndex = 0
        Me.lblAddress.Text = "House Number:"
        '
        'lblAddressLine1Mandatory
        '
        Me.lblAddressLine1Mandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressLine1Mandatory.ForeColor = System.Drawing.Color.Red
        Me.lblAddressLine1Mandatory.Location = New System.Drawing.Point(294, 4)
        Me.lblAddressLine1Mandatory.Name = "lblAddressLine1Mandatory"
        Me.lblAddressLine1Mandatory.Size = New System.Drawing.Size(11, 17)
        Me.lblAddressLine1Mandatory.TabIndex = 106
        Me.lblAddressLine1Mandatory.Text = "*"
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtAddressLine1.Location = New System.Drawing.Point(96, 1)
        Me.txtAddressLine1.MaxLength = 50
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(196, 21)
        Me.txtAddressLine1.TabIndex = 1
        Me.txtAddressLine1.Tag = "house number"
        '
        'btnAddressValidation
        '
        Me.btnAddressValidation.BackgroundImage = CType(resources.GetObject("btnAddressValidation.BackgroundImage"), System.Drawing.Image)
        Me.btnAddressValidation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddressValidation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddressValidation.Image = My.Resources.Resources.ss_sub_find_16
        Me.btnAddressValidation.Location = New System.Drawing.Point(293, 0)
        Me.btnAddressValidation.Name = "btnAddressValidation"
        Me.btnAddressValidation.Size = New System.Drawing.Size(25, 22)
        Me.btnAddressValidation.TabIndex = 2
        '
        'pnlAddressLine3
        '
        Me.pnlAddressLine3.Controls.Add(Me.txtAddressLine3)
        Me.pnlAddressLine3.Controls.Add(Me.Label2)
        Me.pnlAddressLine3.Controls.Add(Me.lblAddressLine3Mandatory)
        Me.pnlAddressLine3.Location = New System.Drawing.Point(1, 126)
        Me.pnlAddressLine3.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlAddressLine3.Name = "pnlAddressLine3"
        Me.pnlAddressLine3.Size = New System.Drawing.Size(331, 23)
        Me.pnlAddressLine3.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(3, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 16)
        Me.Label2.TabIndex = 108
        Me.Label2.Text = "Sub Street Name:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label39.Location = New System.Drawing.Point(185, 5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(50, 13)
        Me.Label39.TabIndex = 3
        Me.Label39.Text = "(Months)"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlAddressType)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlPostCode)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlHouseName)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlAddressLine1)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlAddressLine2)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlAddressLine3)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlAddressLine4)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlAddressLine5)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlCity)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlCountyState)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlCountry)
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlTimePeriod)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(333, 300)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'pnlHouseName
        '
        Me.pnlHouseName.Controls.Add(Me.Label177)
        Me.pnlHouseName.Controls.Add(Me.txtHouseName)
        Me.pnlHouseName.Location = New System.Drawing.Point(1, 51)
        Me.pnlHouseName.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlHouseName.Name = "pnlHouseName"
        Me.pnlHouseName.Size = New System.Drawing.Size(331, 23)
        Me.pnlHouseName.TabIndex = 2
        '
        'Label177
        '
        Me.Label177.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label177.Location = New System.Drawing.Point(3, 4)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(87, 16)
        Me.Label177.TabIndex = 0
        Me.Label177.Text = "House Name:"
        '
        'txtHouseName
        '
        Me.txtHouseName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtHouseName.Location = New System.Drawing.Point(96, 1)
        Me.txtHouseName.MaxLength = 50
        Me.txtHouseName.Name = "txtHouseName"
        Me.txtHouseName.Size = New System.Drawing.Size(196, 21)
        Me.txtHouseName.TabIndex = 1
        Me.txtHouseName.Tag = "house name"
        '
        'pnlAddressLine2
        '
        Me.pnlAddressLine2.Controls.Add(Me.txtAddressLine2)
        Me.pnlAddressLine2.Controls.Add(Me.Label1)
        Me.pnlAddressLine2.Controls.Add(Me.lblAddressLine2Mandatory)
        Me.pnlAddressLine2.Location = New System.Drawing.Point(1, 101)
        Me.pnlAddressLine2.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlAddressLine2.Name = "pnlAddressLine2"
        Me.pnlAddressLine2.Size = New System.Drawing.Size(331, 23)
        Me.pnlAddressLine2.TabIndex = 4
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtAddressLine2.Location = New System.Drawing.Point(96, 1)
        Me.txtAddressLine2.MaxLength = 50
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(196, 21)
        Me.txtAddressLine2.TabIndex = 0
        Me.txtAddressLine2.Tag = "flat/sub premise"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 16)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "Flat/Sub Premise:"
        '
        'lblAddressLine2Mandatory
        '
        Me.lblAddressLine2Mandatory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressLine2Mandatory.ForeColor = System.Drawing.Color.Red
        Me.lblAddressLine2Mandatory.Location = New System.Drawing.Point(294, 2)
        Me.lblAddressLine2Mandatory.Name = "lblAddressLine2Mandatory"
        Me.lblAddressLine2Mandatory.Size = New System.Drawing.Size(11, 17)
        Me.lblAddressLine2Mandatory.TabIndex = 1
        Me.lblAddressLine2Mandatory.Text = "*"
        '
        'pnlAddressLine4
        '
        Me.pnlAddressLine4.Controls.Add(Me.Label3)
        Me.pnlAddressLine4.Controls.Add(Me.btnAddressValidation)
        Me.pnlAddressLine4.Controls.Add(Me.lblAddressLine4Mandatory)
        Me.pnlAddressLine4.Controls.Add(Me.txtAddressLine4)
        Me.pnlAddressLine4.Location = New System.Drawing.Point(1, 151)
        Me.pnlAddressLine4.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlAddressLine4.Name = "pnlAddressLine4"
        Me.pnlAddressLine4.Size = New System.Drawing.Size(331, 23)
        Me.pnlAddressLine4.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(3, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 16)
        Me.Label3.TabIndex = 109
        Me.Label3.Text = "Street Name:"
        '
        'pnlAddressLine5
        '
        Me.pnlAddressLine5.Controls.Add(Me.lblAddressLine5Mandatory)
        Me.pnlAddressLine5.Controls.Add(Me.txtAddressLine5)
        Me.pnlAddressLine5.Location = New System.Drawing.Point(1, 176)
        Me.pnlAddressLine5.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlAddressLine5.Name = "pnlAddressLine5"
        Me.pnlAddressLine5.Size = New System.Drawing.Size(331, 23)
        Me.pnlAddressLine5.TabIndex = 7
        '
        'pnlCity
        '
        Me.pnlCity.Controls.Add(Me.lblCityMandatory)
        Me.pnlCity.Controls.Add(Me.lblCity)
        Me.pnlCity.Controls.Add(Me.txtCity)
        Me.pnlCity.Location = New System.Drawing.Point(1, 201)
        Me.pnlCity.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlCity.Name = "pnlCity"
        Me.pnlCity.Size = New System.Drawing.Size(331, 23)
        Me.pnlCity.TabIndex = 8
        '
        'pnlCountyState
        '
        Me.pnlCountyState.Controls.Add(Me.lblCountyStateMandatory)
        Me.pnlCountyState.Controls.Add(Me.lblState)
        Me.pnlCountyState.Controls.Add(Me.txtState)
        Me.pnlCountyState.Location = New System.Drawing.Point(1, 226)
        Me.pnlCountyState.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlCountyState.Name = "pnlCountyState"
        Me.pnlCountyState.Size = New System.Drawing.Size(331, 23)
        Me.pnlCountyState.TabIndex = 9
        '
        'pnlCountry
        '
        Me.pnlCountry.Controls.Add(Me.lblCountryMandatory)
        Me.pnlCountry.Controls.Add(Me.cboCountry)
        Me.pnlCountry.Controls.Add(Me.lblCountryID)
        Me.pnlCountry.Location = New System.Drawing.Point(1, 251)
        Me.pnlCountry.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlCountry.Name = "pnlCountry"
        Me.pnlCountry.Size = New System.Drawing.Size(331, 23)
        Me.pnlCountry.TabIndex = 10
        '
        'pnlTimePeriod
        '
        Me.pnlTimePeriod.Controls.Add(Me.lblDurationAtAddress)
        Me.pnlTimePeriod.Controls.Add(Me.txtMonthsAddress)
        Me.pnlTimePeriod.Controls.Add(Me.Label31)
        Me.pnlTimePeriod.Controls.Add(Me.txtyearsAddress)
        Me.pnlTimePeriod.Controls.Add(Me.Label40)
        Me.pnlTimePeriod.Controls.Add(Me.Label39)
        Me.pnlTimePeriod.Location = New System.Drawing.Point(1, 276)
        Me.pnlTimePeriod.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlTimePeriod.Name = "pnlTimePeriod"
        Me.pnlTimePeriod.Size = New System.Drawing.Size(331, 23)
        Me.pnlTimePeriod.TabIndex = 11
        '
        'lblDurationAtAddress
        '
        Me.lblDurationAtAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDurationAtAddress.ForeColor = System.Drawing.Color.Red
        Me.lblDurationAtAddress.Location = New System.Drawing.Point(274, 3)
        Me.lblDurationAtAddress.Name = "lblDurationAtAddress"
        Me.lblDurationAtAddress.Size = New System.Drawing.Size(11, 17)
        Me.lblDurationAtAddress.TabIndex = 5
        Me.lblDurationAtAddress.Text = "*"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'ToolTip2
        '
        Me.ToolTip2.IsBalloon = True
        '
        'ucAddressPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "ucAddressPanel"
        Me.Size = New System.Drawing.Size(339, 306)
        Me.pnlPostCode.ResumeLayout(False)
        Me.pnlPostCode.PerformLayout()
        Me.pnlAddressType.ResumeLayout(False)
        Me.pnlAddressLine1.ResumeLayout(False)
        Me.pnlAddressLine1.PerformLayout()
        Me.pnlAddressLine3.ResumeLayout(False)
        Me.pnlAddressLine3.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlHouseName.ResumeLayout(False)
        Me.pnlHouseName.PerformLayout()
        Me.pnlAddressLine2.ResumeLayout(False)
        Me.pnlAddressLine2.PerformLayout()
        Me.pnlAddressLine4.ResumeLayout(False)
        Me.pnlAddressLine4.PerformLayout()
        Me.pnlAddressLine5.ResumeLayout(False)
        Me.pnlAddressLine5.PerformLayout()
        Me.pnlCity.ResumeLayout(False)
        Me.pnlCity.PerformLayout()
        Me.pnlCountyState.ResumeLayout(False)
        Me.pnlCountyState.PerformLayout()
        Me.pnlCountry.ResumeLayout(False)
        Me.pnlTimePeriod.ResumeLayout(False)
        Me.pnlTimePeriod.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblAddressLine4Mandatory As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents lblCityMandatory As System.Windows.Forms.Label
    Public WithEvents txtAddressLine5 As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Public WithEvents lblAddressLine5Mandatory As System.Windows.Forms.Label
    Public WithEvents txtAddressLine3 As System.Windows.Forms.TextBox
    Public WithEvents txtAddressLine4 As System.Windows.Forms.TextBox
    Public WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents pnlPostCode As System.Windows.Forms.Panel
    Public WithEvents btnPostCode As System.Windows.Forms.Button
    Public WithEvents lblPostCodeMandatory As System.Windows.Forms.Label
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Public WithEvents txtPostCode As System.Windows.Forms.TextBox
    Public WithEvents lblCountyStateMandatory As System.Windows.Forms.Label
    Public WithEvents pnlAddressType As System.Windows.Forms.Panel
    Friend WithEvents lblAddressType As System.Windows.Forms.Label
    Public WithEvents lblAddressTypeMandatory As System.Windows.Forms.Label
    Public WithEvents cboAddressType As System.Windows.Forms.ComboBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Public WithEvents lblCountryMandatory As System.Windows.Forms.Label
    Public WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents txtyearsAddress As System.Windows.Forms.TextBox
    Public WithEvents txtState As System.Windows.Forms.TextBox
    Public WithEvents txtMonthsAddress As System.Windows.Forms.TextBox
    Public WithEvents lblAddressLine3Mandatory As System.Windows.Forms.Label
    Friend WithEvents lblCountryID As System.Windows.Forms.Label
    Friend WithEvents pnlAddressLine1 As System.Windows.Forms.Panel
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Public WithEvents lblAddressLine1Mandatory As System.Windows.Forms.Label
    Public WithEvents txtAddressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents pnlAddressLine3 As System.Windows.Forms.Panel
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlHouseName As System.Windows.Forms.Panel
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Public WithEvents txtHouseName As System.Windows.Forms.TextBox
    Friend WithEvents pnlAddressLine2 As System.Windows.Forms.Panel
    Public WithEvents lblAddressLine2Mandatory As System.Windows.Forms.Label
    Public WithEvents txtAddressLine2 As System.Windows.Forms.TextBox
    Friend WithEvents pnlAddressLine4 As System.Windows.Forms.Panel
    Friend WithEvents pnlAddressLine5 As System.Windows.Forms.Panel
    Friend WithEvents pnlCity As System.Windows.Forms.Panel
    Friend WithEvents pnlCountyState As System.Windows.Forms.Panel
    Friend WithEvents pnlCountry As System.Windows.Forms.Panel
    Friend WithEvents pnlTimePeriod As System.Windows.Forms.Panel
    Public WithEvents btnAddressValidation As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Public WithEvents lblDurationAtAddress As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblValidationStatus As System.Windows.Forms.Label

End Class
