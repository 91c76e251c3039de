<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddressNew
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddressNew))
        Me.pnlInvoiceAddress = New System.Windows.Forms.Panel
        Me.txtHouseName = New System.Windows.Forms.TextBox
        Me.lblHouseName = New System.Windows.Forms.Label
        Me.btnAddressValidation = New System.Windows.Forms.Button
        Me.lblCityMandotory = New System.Windows.Forms.Label
        Me.btnPostCode = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtAddressLine5 = New System.Windows.Forms.TextBox
        Me.txtAddressLine4 = New System.Windows.Forms.TextBox
        Me.txtAddressLine3 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboCountry = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtPostCode = New System.Windows.Forms.TextBox
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox
        Me.lblCountryID = New System.Windows.Forms.Label
        Me.lblPostCode = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.lblCity = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblBuildingNo = New System.Windows.Forms.Label
        Me.lblFlatSubPremise = New System.Windows.Forms.Label
        Me.lblSubStreetName = New System.Windows.Forms.Label
        Me.pnlName = New System.Windows.Forms.Panel
        Me.txtPhoneNo = New System.Windows.Forms.TextBox
        Me.txtCustName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CustomerName = New System.Windows.Forms.Label
        Me.pnlInvoiceAddress.SuspendLayout()
        Me.pnlName.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlInvoiceAddress
        '
        Me.pnlInvoiceAddress.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlInvoiceAddress.Controls.Add(Me.txtHouseName)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblHouseName)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnAddressValidation)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblCityMandotory)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnPostCode)
        Me.pnlInvoiceAddress.Controls.Add(Me.GroupBox3)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnOK)
        Me.pnlInvoiceAddress.Controls.Add(Me.btnCancel)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtAddressLine5)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtAddressLine4)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtAddressLine3)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label4)
        Me.pnlInvoiceAddress.Controls.Add(Me.cboCountry)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label7)
        Me.pnlInvoiceAddress.Controls.Add(Me.Label6)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtState)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtCity)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtPostCode)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtAddressLine2)
        Me.pnlInvoiceAddress.Controls.Add(Me.txtAddressLine1)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblCountryID)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblPostCode)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblState)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblCity)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblAddress)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblBuildingNo)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblFlatSubPremise)
        Me.pnlInvoiceAddress.Controls.Add(Me.lblSubStreetName)
        Me.pnlInvoiceAddress.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInvoiceAddress.Location = New System.Drawing.Point(10, 75)
        Me.pnlInvoiceAddress.Name = "pnlInvoiceAddress"
        Me.pnlInvoiceAddress.Size = New System.Drawing.Size(320, 321)
        Me.pnlInvoiceAddress.TabIndex = 1
        '
        'txtHouseName
        '
        Me.txtHouseName.Location = New System.Drawing.Point(110, 36)
        Me.txtHouseName.MaxLength = 50
        Me.txtHouseName.Name = "txtHouseName"
        Me.txtHouseName.Size = New System.Drawing.Size(197, 21)
        Me.txtHouseName.TabIndex = 5
        '
        'lblHouseName
        '
        Me.lblHouseName.Location = New System.Drawing.Point(3, 38)
        Me.lblHouseName.Name = "lblHouseName"
        Me.lblHouseName.Size = New System.Drawing.Size(104, 16)
        Me.lblHouseName.TabIndex = 4
        Me.lblHouseName.Text = "Building Name:"
        '
        'btnAddressValidation
        '
        Me.btnAddressValidation.BackgroundImage = CType(resources.GetObject("btnAddressValidation.BackgroundImage"), System.Drawing.Image)
        Me.btnAddressValidation.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddressValidation.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddressValidation.Image = WinResourceFile.ss_sub_find_16
        Me.btnAddressValidation.Location = New System.Drawing.Point(282, 143)
        Me.btnAddressValidation.Name = "btnAddressValidation"
        Me.btnAddressValidation.Size = New System.Drawing.Size(25, 22)
        Me.btnAddressValidation.TabIndex = 15
        '
        'lblCityMandotory
        '
        Me.lblCityMandotory.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityMandotory.ForeColor = System.Drawing.Color.Red
        Me.lblCityMandotory.Location = New System.Drawing.Point(306, 196)
        Me.lblCityMandotory.Name = "lblCityMandotory"
        Me.lblCityMandotory.Size = New System.Drawing.Size(11, 17)
        Me.lblCityMandotory.TabIndex = 20
        Me.lblCityMandotory.Text = "*"
        Me.lblCityMandotory.Visible = False
        '
        'btnPostCode
        '
        Me.btnPostCode.BackgroundImage = CType(resources.GetObject("btnPostCode.BackgroundImage"), System.Drawing.Image)
        Me.btnPostCode.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPostCode.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPostCode.Image = WinResourceFile.ss_sub_find_16
        Me.btnPostCode.Location = New System.Drawing.Point(221, 9)
        Me.btnPostCode.Name = "btnPostCode"
        Me.btnPostCode.Size = New System.Drawing.Size(25, 22)
        Me.btnPostCode.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(0, 276)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(356, 1)
        Me.GroupBox3.TabIndex = 25
        Me.GroupBox3.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(134, 283)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 26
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
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(229, 283)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 27
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtAddressLine5
        '
        Me.txtAddressLine5.Location = New System.Drawing.Point(110, 167)
        Me.txtAddressLine5.MaxLength = 50
        Me.txtAddressLine5.Name = "txtAddressLine5"
        Me.txtAddressLine5.Size = New System.Drawing.Size(197, 21)
        Me.txtAddressLine5.TabIndex = 17
        '
        'txtAddressLine4
        '
        Me.txtAddressLine4.Location = New System.Drawing.Point(110, 141)
        Me.txtAddressLine4.MaxLength = 50
        Me.txtAddressLine4.Name = "txtAddressLine4"
        Me.txtAddressLine4.Size = New System.Drawing.Size(167, 21)
        Me.txtAddressLine4.TabIndex = 14
        '
        'txtAddressLine3
        '
        Me.txtAddressLine3.Location = New System.Drawing.Point(110, 115)
        Me.txtAddressLine3.MaxLength = 50
        Me.txtAddressLine3.Name = "txtAddressLine3"
        Me.txtAddressLine3.Size = New System.Drawing.Size(197, 21)
        Me.txtAddressLine3.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(250, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "*"
        '
        'cboCountry
        '
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.Location = New System.Drawing.Point(110, 246)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(197, 21)
        Me.cboCountry.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(306, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 17)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "*"
        Me.Label7.Visible = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(306, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 17)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "*"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(110, 219)
        Me.txtState.MaxLength = 50
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(197, 21)
        Me.txtState.TabIndex = 22
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(110, 193)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(197, 21)
        Me.txtCity.TabIndex = 19
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(110, 9)
        Me.txtPostCode.MaxLength = 20
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(106, 21)
        Me.txtPostCode.TabIndex = 1
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.Location = New System.Drawing.Point(110, 89)
        Me.txtAddressLine2.MaxLength = 50
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(197, 21)
        Me.txtAddressLine2.TabIndex = 10
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Location = New System.Drawing.Point(110, 63)
        Me.txtAddressLine1.MaxLength = 50
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(197, 21)
        Me.txtAddressLine1.TabIndex = 7
        '
        'lblCountryID
        '
        Me.lblCountryID.Location = New System.Drawing.Point(3, 248)
        Me.lblCountryID.Name = "lblCountryID"
        Me.lblCountryID.Size = New System.Drawing.Size(104, 16)
        Me.lblCountryID.TabIndex = 23
        Me.lblCountryID.Text = "Country:"
        '
        'lblPostCode
        '
        Me.lblPostCode.Location = New System.Drawing.Point(3, 9)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(82, 21)
        Me.lblPostCode.TabIndex = 0
        Me.lblPostCode.Text = "Post Code:"
        '
        'lblState
        '
        Me.lblState.Location = New System.Drawing.Point(3, 221)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(104, 16)
        Me.lblState.TabIndex = 21
        Me.lblState.Text = "County/State:"
        '
        'lblCity
        '
        Me.lblCity.Location = New System.Drawing.Point(3, 195)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(104, 16)
        Me.lblCity.TabIndex = 18
        Me.lblCity.Text = "City:"
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(3, 65)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(101, 16)
        Me.lblAddress.TabIndex = 6
        Me.lblAddress.Text = "Building Number: "
        '
        'lblBuildingNo
        '
        Me.lblBuildingNo.Location = New System.Drawing.Point(3, 91)
        Me.lblBuildingNo.Name = "lblBuildingNo"
        Me.lblBuildingNo.Size = New System.Drawing.Size(101, 16)
        Me.lblBuildingNo.TabIndex = 9
        Me.lblBuildingNo.Text = "Flat/ Sub Premise: "
        '
        'lblFlatSubPremise
        '
        Me.lblFlatSubPremise.Location = New System.Drawing.Point(3, 117)
        Me.lblFlatSubPremise.Name = "lblFlatSubPremise"
        Me.lblFlatSubPremise.Size = New System.Drawing.Size(101, 16)
        Me.lblFlatSubPremise.TabIndex = 11
        Me.lblFlatSubPremise.Text = "Sub Street Name: "
        '
        'lblSubStreetName
        '
        Me.lblSubStreetName.Location = New System.Drawing.Point(3, 143)
        Me.lblSubStreetName.Name = "lblSubStreetName"
        Me.lblSubStreetName.Size = New System.Drawing.Size(101, 16)
        Me.lblSubStreetName.TabIndex = 13
        Me.lblSubStreetName.Text = "Street Name: "
        '
        'pnlName
        '
        Me.pnlName.BackColor = System.Drawing.Color.Transparent
        Me.pnlName.Controls.Add(Me.txtPhoneNo)
        Me.pnlName.Controls.Add(Me.txtCustName)
        Me.pnlName.Controls.Add(Me.Label1)
        Me.pnlName.Controls.Add(Me.CustomerName)
        Me.pnlName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlName.Location = New System.Drawing.Point(10, 10)
        Me.pnlName.Name = "pnlName"
        Me.pnlName.Size = New System.Drawing.Size(320, 65)
        Me.pnlName.TabIndex = 0
        Me.pnlName.Visible = False
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Location = New System.Drawing.Point(110, 38)
        Me.txtPhoneNo.MaxLength = 50
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(197, 21)
        Me.txtPhoneNo.TabIndex = 3
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(110, 12)
        Me.txtCustName.MaxLength = 50
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.Size = New System.Drawing.Size(197, 21)
        Me.txtCustName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Phone No:"
        '
        'CustomerName
        '
        Me.CustomerName.Location = New System.Drawing.Point(-1, 12)
        Me.CustomerName.Name = "CustomerName"
        Me.CustomerName.Size = New System.Drawing.Size(105, 19)
        Me.CustomerName.TabIndex = 0
        Me.CustomerName.Text = "Consignee Name:"
        '
        'frmAddressNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 406)
        Me.Controls.Add(Me.pnlName)
        Me.Controls.Add(Me.pnlInvoiceAddress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmAddressNew"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmAddressNew"
        Me.pnlInvoiceAddress.ResumeLayout(False)
        Me.pnlInvoiceAddress.PerformLayout()
        Me.pnlName.ResumeLayout(False)
        Me.pnlName.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlInvoiceAddress As System.Windows.Forms.Panel
    Friend WithEvents btnPostCode As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtAddressLine5 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine3 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents lblCountryID As System.Windows.Forms.Label
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents pnlName As System.Windows.Forms.Panel
    Friend WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents CustomerName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCityMandotory As System.Windows.Forms.Label
    Friend WithEvents lblBuildingNo As System.Windows.Forms.Label
    Friend WithEvents lblFlatSubPremise As System.Windows.Forms.Label
    Friend WithEvents lblSubStreetName As System.Windows.Forms.Label
    Friend WithEvents btnAddressValidation As System.Windows.Forms.Button
    Friend WithEvents txtHouseName As System.Windows.Forms.TextBox
    Friend WithEvents lblHouseName As System.Windows.Forms.Label
End Class
