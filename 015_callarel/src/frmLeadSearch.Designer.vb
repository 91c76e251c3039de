<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLeadSearch
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLeadSearch))
        Me.btnSearch = New System.Windows.Forms.Button
        Me.dgvResults = New System.Windows.Forms.DataGridView
        Me.pnlSearchResult = New System.Windows.Forms.Panel
        Me.pnlAdvanced = New System.Windows.Forms.Panel
        Me.txtCustomerRef = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtTown = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNetRef = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlAdvance = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTariff = New System.Windows.Forms.TextBox
        Me.txtHandset = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbLeadSource = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.pnlSearchCriteria = New System.Windows.Forms.Panel
        Me.pnlGeneral = New System.Windows.Forms.Panel
        Me.chkVerified = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtCompName = New System.Windows.Forms.TextBox
        Me.cboCustomerType = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkDeleted = New System.Windows.Forms.CheckBox
        Me.pnlSimple = New System.Windows.Forms.Panel
        Me.btnSearchMode = New System.Windows.Forms.LinkLabel
        Me.chkSusDup = New System.Windows.Forms.CheckBox
        Me.txtSatet = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtLeadRef = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtPostcode = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblUnShowAll = New System.Windows.Forms.LinkLabel
        Me.lblSearchResults = New System.Windows.Forms.Label
        Me.tsSaleOrder = New System.Windows.Forms.ToolStrip
        Me.tsSplitbtnNew = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmiNewSale = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiOpenSale = New System.Windows.Forms.ToolStripMenuItem
        Me.lblUnSetelect = New System.Windows.Forms.LinkLabel
        Me.lblSelectAll = New System.Windows.Forms.LinkLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchResult.SuspendLayout()
        Me.pnlAdvanced.SuspendLayout()
        Me.pnlAdvance.SuspendLayout()
        Me.pnlSearchCriteria.SuspendLayout()
        Me.pnlGeneral.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tsSaleOrder.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(678, 4)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dgvResults
        '
        Me.dgvResults.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 89)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.Size = New System.Drawing.Size(837, 236)
        Me.dgvResults.TabIndex = 41
        '
        'pnlSearchResult
        '
        Me.pnlSearchResult.AutoSize = True
        Me.pnlSearchResult.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchResult.Controls.Add(Me.dgvResults)
        Me.pnlSearchResult.Controls.Add(Me.pnlAdvanced)
        Me.pnlSearchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchResult.Location = New System.Drawing.Point(10, 196)
        Me.pnlSearchResult.Name = "pnlSearchResult"
        Me.pnlSearchResult.Size = New System.Drawing.Size(837, 325)
        Me.pnlSearchResult.TabIndex = 236
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvanced.Controls.Add(Me.txtCustomerRef)
        Me.pnlAdvanced.Controls.Add(Me.Label11)
        Me.pnlAdvanced.Controls.Add(Me.txtTown)
        Me.pnlAdvanced.Controls.Add(Me.Label10)
        Me.pnlAdvanced.Controls.Add(Me.txtNetRef)
        Me.pnlAdvanced.Controls.Add(Me.Label1)
        Me.pnlAdvanced.Controls.Add(Me.pnlAdvance)
        Me.pnlAdvanced.Controls.Add(Me.Label9)
        Me.pnlAdvanced.Controls.Add(Me.txtTariff)
        Me.pnlAdvanced.Controls.Add(Me.txtHandset)
        Me.pnlAdvanced.Controls.Add(Me.Label8)
        Me.pnlAdvanced.Controls.Add(Me.txtPhone)
        Me.pnlAdvanced.Controls.Add(Me.Label6)
        Me.pnlAdvanced.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvanced.Location = New System.Drawing.Point(0, 0)
        Me.pnlAdvanced.Name = "pnlAdvanced"
        Me.pnlAdvanced.Size = New System.Drawing.Size(837, 89)
        Me.pnlAdvanced.TabIndex = 42
        '
        'txtCustomerRef
        '
        Me.txtCustomerRef.AcceptsReturn = True
        Me.txtCustomerRef.Location = New System.Drawing.Point(537, 53)
        Me.txtCustomerRef.Name = "txtCustomerRef"
        Me.txtCustomerRef.Size = New System.Drawing.Size(132, 21)
        Me.txtCustomerRef.TabIndex = 248
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(392, 59)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 13)
        Me.Label11.TabIndex = 249
        Me.Label11.Text = "Customer Reference:"
        '
        'txtTown
        '
        Me.txtTown.Location = New System.Drawing.Point(537, 27)
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(132, 21)
        Me.txtTown.TabIndex = 247
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(393, 31)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 13)
        Me.Label10.TabIndex = 246
        Me.Label10.Text = "Town:"
        '
        'txtNetRef
        '
        Me.txtNetRef.Location = New System.Drawing.Point(150, 53)
        Me.txtNetRef.Name = "txtNetRef"
        Me.txtNetRef.Size = New System.Drawing.Size(132, 21)
        Me.txtNetRef.TabIndex = 245
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 244
        Me.Label1.Text = "Network Reference:"
        '
        'pnlAdvance
        '
        Me.pnlAdvance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAdvance.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvance.Controls.Add(Me.GroupBox2)
        Me.pnlAdvance.Location = New System.Drawing.Point(-3, 78)
        Me.pnlAdvance.Name = "pnlAdvance"
        Me.pnlAdvance.Size = New System.Drawing.Size(844, 10)
        Me.pnlAdvance.TabIndex = 243
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(827, 1)
        Me.GroupBox2.TabIndex = 240
        Me.GroupBox2.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(393, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 13)
        Me.Label9.TabIndex = 75
        Me.Label9.Text = "Tariff:"
        '
        'txtTariff
        '
        Me.txtTariff.Location = New System.Drawing.Point(537, 2)
        Me.txtTariff.Name = "txtTariff"
        Me.txtTariff.Size = New System.Drawing.Size(132, 21)
        Me.txtTariff.TabIndex = 74
        '
        'txtHandset
        '
        Me.txtHandset.Location = New System.Drawing.Point(150, 26)
        Me.txtHandset.Name = "txtHandset"
        Me.txtHandset.Size = New System.Drawing.Size(132, 21)
        Me.txtHandset.TabIndex = 73
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 72
        Me.Label8.Text = "Handset:"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(150, 0)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(132, 21)
        Me.txtPhone.TabIndex = 69
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 13)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "Phone Number:"
        '
        'cmbLeadSource
        '
        Me.cmbLeadSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLeadSource.FormattingEnabled = True
        Me.cmbLeadSource.Location = New System.Drawing.Point(151, 108)
        Me.cmbLeadSource.Name = "cmbLeadSource"
        Me.cmbLeadSource.Size = New System.Drawing.Size(132, 21)
        Me.cmbLeadSource.TabIndex = 251
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 110)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 13)
        Me.Label12.TabIndex = 250
        Me.Label12.Text = "Lead Source"
        '
        'pnlSearchCriteria
        '
        Me.pnlSearchCriteria.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchCriteria.Controls.Add(Me.pnlGeneral)
        Me.pnlSearchCriteria.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchCriteria.Location = New System.Drawing.Point(10, 10)
        Me.pnlSearchCriteria.Name = "pnlSearchCriteria"
        Me.pnlSearchCriteria.Size = New System.Drawing.Size(837, 186)
        Me.pnlSearchCriteria.TabIndex = 235
        '
        'pnlGeneral
        '
        Me.pnlGeneral.BackColor = System.Drawing.Color.Transparent
        Me.pnlGeneral.Controls.Add(Me.cmbLeadSource)
        Me.pnlGeneral.Controls.Add(Me.chkVerified)
        Me.pnlGeneral.Controls.Add(Me.Label12)
        Me.pnlGeneral.Controls.Add(Me.Label14)
        Me.pnlGeneral.Controls.Add(Me.txtCompName)
        Me.pnlGeneral.Controls.Add(Me.cboCustomerType)
        Me.pnlGeneral.Controls.Add(Me.Label13)
        Me.pnlGeneral.Controls.Add(Me.btnSearch)
        Me.pnlGeneral.Controls.Add(Me.GroupBox3)
        Me.pnlGeneral.Controls.Add(Me.chkDeleted)
        Me.pnlGeneral.Controls.Add(Me.pnlSimple)
        Me.pnlGeneral.Controls.Add(Me.btnSearchMode)
        Me.pnlGeneral.Controls.Add(Me.chkSusDup)
        Me.pnlGeneral.Controls.Add(Me.txtSatet)
        Me.pnlGeneral.Controls.Add(Me.Label5)
        Me.pnlGeneral.Controls.Add(Me.txtCity)
        Me.pnlGeneral.Controls.Add(Me.Label4)
        Me.pnlGeneral.Controls.Add(Me.txtLeadRef)
        Me.pnlGeneral.Controls.Add(Me.Label7)
        Me.pnlGeneral.Controls.Add(Me.txtMobile)
        Me.pnlGeneral.Controls.Add(Me.txtName)
        Me.pnlGeneral.Controls.Add(Me.txtPostcode)
        Me.pnlGeneral.Controls.Add(Me.lblName)
        Me.pnlGeneral.Controls.Add(Me.Label3)
        Me.pnlGeneral.Controls.Add(Me.Label2)
        Me.pnlGeneral.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGeneral.Location = New System.Drawing.Point(0, 0)
        Me.pnlGeneral.Name = "pnlGeneral"
        Me.pnlGeneral.Size = New System.Drawing.Size(837, 186)
        Me.pnlGeneral.TabIndex = 0
        '
        'chkVerified
        '
        Me.chkVerified.AutoSize = True
        Me.chkVerified.Location = New System.Drawing.Point(10, 135)
        Me.chkVerified.Name = "chkVerified"
        Me.chkVerified.Size = New System.Drawing.Size(131, 17)
        Me.chkVerified.TabIndex = 246
        Me.chkVerified.Text = "Include Verified Leads"
        Me.chkVerified.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(393, 86)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(61, 13)
        Me.Label14.TabIndex = 248
        Me.Label14.Text = "Lead Type:"
        '
        'txtCompName
        '
        Me.txtCompName.Location = New System.Drawing.Point(151, 28)
        Me.txtCompName.MaxLength = 40
        Me.txtCompName.Name = "txtCompName"
        Me.txtCompName.Size = New System.Drawing.Size(132, 21)
        Me.txtCompName.TabIndex = 247
        '
        'cboCustomerType
        '
        Me.cboCustomerType.BackColor = System.Drawing.Color.White
        Me.cboCustomerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomerType.Items.AddRange(New Object() {"All", "Personal", "Corporate"})
        Me.cboCustomerType.Location = New System.Drawing.Point(527, 77)
        Me.cboCustomerType.Margin = New System.Windows.Forms.Padding(5)
        Me.cboCustomerType.Name = "cboCustomerType"
        Me.cboCustomerType.Size = New System.Drawing.Size(132, 21)
        Me.cboCustomerType.TabIndex = 243
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(86, 13)
        Me.Label13.TabIndex = 246
        Me.Label13.Text = "Company Name:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.Location = New System.Drawing.Point(4, 179)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(853, 1)
        Me.GroupBox3.TabIndex = 240
        Me.GroupBox3.TabStop = False
        '
        'chkDeleted
        '
        Me.chkDeleted.AutoSize = True
        Me.chkDeleted.Location = New System.Drawing.Point(678, 104)
        Me.chkDeleted.Name = "chkDeleted"
        Me.chkDeleted.Size = New System.Drawing.Size(132, 17)
        Me.chkDeleted.TabIndex = 245
        Me.chkDeleted.Text = "Include Deleted Leads"
        Me.chkDeleted.UseVisualStyleBackColor = True
        '
        'pnlSimple
        '
        Me.pnlSimple.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSimple.BackColor = System.Drawing.Color.Transparent
        Me.pnlSimple.Location = New System.Drawing.Point(1, 101)
        Me.pnlSimple.Name = "pnlSimple"
        Me.pnlSimple.Size = New System.Drawing.Size(835, 1)
        Me.pnlSimple.TabIndex = 244
        '
        'btnSearchMode
        '
        Me.btnSearchMode.AutoSize = True
        Me.btnSearchMode.Location = New System.Drawing.Point(6, 162)
        Me.btnSearchMode.Name = "btnSearchMode"
        Me.btnSearchMode.Size = New System.Drawing.Size(74, 13)
        Me.btnSearchMode.TabIndex = 76
        Me.btnSearchMode.TabStop = True
        Me.btnSearchMode.Text = "Advanced >>"
        '
        'chkSusDup
        '
        Me.chkSusDup.AutoSize = True
        Me.chkSusDup.Location = New System.Drawing.Point(395, 108)
        Me.chkSusDup.Name = "chkSusDup"
        Me.chkSusDup.Size = New System.Drawing.Size(154, 17)
        Me.chkSusDup.TabIndex = 66
        Me.chkSusDup.Text = "Only Suspected Duplicated"
        Me.chkSusDup.UseVisualStyleBackColor = True
        '
        'txtSatet
        '
        Me.txtSatet.Location = New System.Drawing.Point(527, 52)
        Me.txtSatet.Name = "txtSatet"
        Me.txtSatet.Size = New System.Drawing.Size(132, 21)
        Me.txtSatet.TabIndex = 75
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(392, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 74
        Me.Label5.Text = "State:"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(150, 81)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(132, 21)
        Me.txtCity.TabIndex = 72
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "City:"
        '
        'txtLeadRef
        '
        Me.txtLeadRef.Location = New System.Drawing.Point(151, 54)
        Me.txtLeadRef.Name = "txtLeadRef"
        Me.txtLeadRef.Size = New System.Drawing.Size(132, 21)
        Me.txtLeadRef.TabIndex = 63
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 64
        Me.Label7.Text = "Lead Reference:"
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(527, 27)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(132, 21)
        Me.txtMobile.TabIndex = 58
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(151, 2)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(132, 21)
        Me.txtName.TabIndex = 56
        '
        'txtPostcode
        '
        Me.txtPostcode.Location = New System.Drawing.Point(527, 2)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(132, 21)
        Me.txtPostcode.TabIndex = 57
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(6, 7)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 59
        Me.lblName.Text = "Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(393, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = "Mobile Number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(393, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "Post Code:"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblUnShowAll)
        Me.Panel1.Controls.Add(Me.lblSearchResults)
        Me.Panel1.Controls.Add(Me.tsSaleOrder)
        Me.Panel1.Controls.Add(Me.lblUnSetelect)
        Me.Panel1.Controls.Add(Me.lblSelectAll)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 521)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(837, 86)
        Me.Panel1.TabIndex = 241
        '
        'lblUnShowAll
        '
        Me.lblUnShowAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnShowAll.AutoSize = True
        Me.lblUnShowAll.Location = New System.Drawing.Point(789, 7)
        Me.lblUnShowAll.Name = "lblUnShowAll"
        Me.lblUnShowAll.Size = New System.Drawing.Size(47, 13)
        Me.lblUnShowAll.TabIndex = 242
        Me.lblUnShowAll.TabStop = True
        Me.lblUnShowAll.Text = "Show All"
        '
        'lblSearchResults
        '
        Me.lblSearchResults.AutoSize = True
        Me.lblSearchResults.Location = New System.Drawing.Point(3, 24)
        Me.lblSearchResults.Name = "lblSearchResults"
        Me.lblSearchResults.Size = New System.Drawing.Size(463, 13)
        Me.lblSearchResults.TabIndex = 242
        Me.lblSearchResults.Text = "250 product(s) found, 100 products displayed. Click ‘Show All’ to display the res" & _
            "t of the results."
        Me.lblSearchResults.Visible = False
        '
        'tsSaleOrder
        '
        Me.tsSaleOrder.Dock = System.Windows.Forms.DockStyle.None
        Me.tsSaleOrder.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSaleOrder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsSplitbtnNew})
        Me.tsSaleOrder.Location = New System.Drawing.Point(3, 46)
        Me.tsSaleOrder.Margin = New System.Windows.Forms.Padding(3)
        Me.tsSaleOrder.Name = "tsSaleOrder"
        Me.tsSaleOrder.Size = New System.Drawing.Size(124, 41)
        Me.tsSaleOrder.TabIndex = 241
        Me.tsSaleOrder.Text = "ToolStrip2"
        '
        'tsSplitbtnNew
        '
        Me.tsSplitbtnNew.AutoSize = False
        Me.tsSplitbtnNew.AutoToolTip = False
        Me.tsSplitbtnNew.BackgroundImage = CType(resources.GetObject("tsSplitbtnNew.BackgroundImage"), System.Drawing.Image)
        Me.tsSplitbtnNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNewSale, Me.tsmiOpenSale})
        Me.tsSplitbtnNew.Image = WinResourceFile.ss_sub_new
        Me.tsSplitbtnNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsSplitbtnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSplitbtnNew.Name = "tsSplitbtnNew"
        Me.tsSplitbtnNew.Size = New System.Drawing.Size(90, 38)
        Me.tsSplitbtnNew.Text = "New"
        '
        'tsmiNewSale
        '
        Me.tsmiNewSale.Name = "tsmiNewSale"
        Me.tsmiNewSale.Size = New System.Drawing.Size(155, 22)
        Me.tsmiNewSale.Text = "Personal Lead"
        '
        'tsmiOpenSale
        '
        Me.tsmiOpenSale.Name = "tsmiOpenSale"
        Me.tsmiOpenSale.Size = New System.Drawing.Size(155, 22)
        Me.tsmiOpenSale.Text = "Corporate Lead"
        '
        'lblUnSetelect
        '
        Me.lblUnSetelect.AutoSize = True
        Me.lblUnSetelect.Location = New System.Drawing.Point(59, 5)
        Me.lblUnSetelect.Name = "lblUnSetelect"
        Me.lblUnSetelect.Size = New System.Drawing.Size(64, 13)
        Me.lblUnSetelect.TabIndex = 240
        Me.lblUnSetelect.TabStop = True
        Me.lblUnSetelect.Text = "Select None"
        '
        'lblSelectAll
        '
        Me.lblSelectAll.AutoSize = True
        Me.lblSelectAll.Location = New System.Drawing.Point(3, 5)
        Me.lblSelectAll.Name = "lblSelectAll"
        Me.lblSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lblSelectAll.TabIndex = 239
        Me.lblSelectAll.TabStop = True
        Me.lblSelectAll.Text = "Select All"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(833, 1)
        Me.GroupBox1.TabIndex = 233
        Me.GroupBox1.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(651, 41)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 237
        Me.btnOK.Text = "Select"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.BackgroundImage = CType(resources.GetObject("Button10.BackgroundImage"), System.Drawing.Image)
        Me.Button10.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button10.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Image = WinResourceFile.ss_sub_cancel
        Me.Button10.Location = New System.Drawing.Point(745, 41)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(90, 38)
        Me.Button10.TabIndex = 238
        Me.Button10.Text = "Cancel"
        Me.Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmLeadSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(857, 617)
        Me.Controls.Add(Me.pnlSearchResult)
        Me.Controls.Add(Me.pnlSearchCriteria)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmLeadSearch"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "lead search"
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchResult.ResumeLayout(False)
        Me.pnlAdvanced.ResumeLayout(False)
        Me.pnlAdvanced.PerformLayout()
        Me.pnlAdvance.ResumeLayout(False)
        Me.pnlSearchCriteria.ResumeLayout(False)
        Me.pnlGeneral.ResumeLayout(False)
        Me.pnlGeneral.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tsSaleOrder.ResumeLayout(False)
        Me.tsSaleOrder.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents dgvResults As System.Windows.Forms.DataGridView
    Friend WithEvents pnlSearchResult As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchCriteria As System.Windows.Forms.Panel
    Friend WithEvents pnlGeneral As System.Windows.Forms.Panel
    Friend WithEvents btnSearchMode As System.Windows.Forms.LinkLabel
    Friend WithEvents chkSusDup As System.Windows.Forms.CheckBox
    Friend WithEvents txtSatet As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLeadRef As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPostcode As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents pnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtTariff As System.Windows.Forms.TextBox
    Friend WithEvents txtHandset As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlAdvance As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlSimple As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblUnSetelect As System.Windows.Forms.LinkLabel
    Friend WithEvents txtNetRef As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTown As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerRef As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbLeadSource As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCompName As System.Windows.Forms.TextBox
    Friend WithEvents tsSaleOrder As System.Windows.Forms.ToolStrip
    Friend WithEvents tsSplitbtnNew As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiNewSale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpenSale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboCustomerType As System.Windows.Forms.ComboBox
    Friend WithEvents chkVerified As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeleted As System.Windows.Forms.CheckBox
    Friend WithEvents lblUnShowAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSearchResults As System.Windows.Forms.Label
End Class
