<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDealerSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerSearch))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlSearchStatus = New System.Windows.Forms.Panel()
        Me.lnkShowAll = New System.Windows.Forms.LinkLabel()
        Me.lblSearchResults = New System.Windows.Forms.Label()
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlAdvanceSearch = New System.Windows.Forms.Panel()
        Me.chkOnlyDeleted = New System.Windows.Forms.CheckBox()
        Me.cmbSource = New System.Windows.Forms.ComboBox()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtVatNumber = New System.Windows.Forms.TextBox()
        Me.txtDealerNetworkCode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPhoneNo = New System.Windows.Forms.TextBox()
        Me.txtAlternativeDRef = New System.Windows.Forms.TextBox()
        Me.cmbAccountManager = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtContactName = New System.Windows.Forms.TextBox()
        Me.cmbDealerCategory = New System.Windows.Forms.ComboBox()
        Me.pnlBasicSearch = New System.Windows.Forms.Panel()
        Me.cmbApproved = New System.Windows.Forms.ComboBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.chkApproved = New System.Windows.Forms.CheckBox()
        Me.llAdvance = New System.Windows.Forms.LinkLabel()
        Me.lblDealerRef = New System.Windows.Forms.Label()
        Me.txtDealerRef = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.pnlSearchStatus.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlAdvanceSearch.SuspendLayout()
        Me.pnlBasicSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.pnlData)
        Me.Panel1.Controls.Add(Me.pnlFooter)
        Me.Panel1.Controls.Add(Me.pnlAdvanceSearch)
        Me.Panel1.Controls.Add(Me.pnlBasicSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(867, 468)
        Me.Panel1.TabIndex = 0
        '
        'pnlData
        '
        Me.pnlData.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlData.Controls.Add(Me.Panel3)
        Me.pnlData.Controls.Add(Me.Panel2)
        Me.pnlData.Controls.Add(Me.pnlSearchStatus)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlData.Location = New System.Drawing.Point(0, 209)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(867, 205)
        Me.pnlData.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.dgvDetails)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 16)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(867, 157)
        Me.Panel3.TabIndex = 3
        '
        'dgvDetails
        '
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersWidth = 22
        Me.dgvDetails.Size = New System.Drawing.Size(867, 157)
        Me.dgvDetails.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(867, 16)
        Me.Panel2.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(0, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(872, 1)
        Me.GroupBox2.TabIndex = 231
        Me.GroupBox2.TabStop = False
        '
        'pnlSearchStatus
        '
        Me.pnlSearchStatus.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchStatus.Controls.Add(Me.lnkShowAll)
        Me.pnlSearchStatus.Controls.Add(Me.lblSearchResults)
        Me.pnlSearchStatus.Controls.Add(Me.lnkSelectNone)
        Me.pnlSearchStatus.Controls.Add(Me.lnkSelectAll)
        Me.pnlSearchStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSearchStatus.Location = New System.Drawing.Point(0, 173)
        Me.pnlSearchStatus.Name = "pnlSearchStatus"
        Me.pnlSearchStatus.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlSearchStatus.Size = New System.Drawing.Size(867, 32)
        Me.pnlSearchStatus.TabIndex = 39
        '
        'lnkShowAll
        '
        Me.lnkShowAll.AutoSize = True
        Me.lnkShowAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.lnkShowAll.Location = New System.Drawing.Point(820, 2)
        Me.lnkShowAll.Name = "lnkShowAll"
        Me.lnkShowAll.Size = New System.Drawing.Size(47, 13)
        Me.lnkShowAll.TabIndex = 8
        Me.lnkShowAll.TabStop = True
        Me.lnkShowAll.Text = "Show All"
        '
        'lblSearchResults
        '
        Me.lblSearchResults.AutoSize = True
        Me.lblSearchResults.Location = New System.Drawing.Point(1, 18)
        Me.lblSearchResults.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSearchResults.Name = "lblSearchResults"
        Me.lblSearchResults.Size = New System.Drawing.Size(231, 13)
        Me.lblSearchResults.TabIndex = 7
        Me.lblSearchResults.Text = "250 product(s) found, 100 products displayed."
        Me.lblSearchResults.TextAlign = System.Drawing.ContentAlignment.BottomLeft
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
        'pnlFooter
        '
        Me.pnlFooter.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFooter.Controls.Add(Me.GroupBox1)
        Me.pnlFooter.Controls.Add(Me.btnNew)
        Me.pnlFooter.Controls.Add(Me.btnSelect)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlFooter.Location = New System.Drawing.Point(0, 414)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(867, 54)
        Me.pnlFooter.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(-3, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(872, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(0, 15)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "New "
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(681, 15)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 0
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(777, 15)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlAdvanceSearch
        '
        Me.pnlAdvanceSearch.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlAdvanceSearch.Controls.Add(Me.chkOnlyDeleted)
        Me.pnlAdvanceSearch.Controls.Add(Me.cmbSource)
        Me.pnlAdvanceSearch.Controls.Add(Me.lblSource)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label3)
        Me.pnlAdvanceSearch.Controls.Add(Me.txtVatNumber)
        Me.pnlAdvanceSearch.Controls.Add(Me.txtDealerNetworkCode)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label2)
        Me.pnlAdvanceSearch.Controls.Add(Me.txtPhoneNo)
        Me.pnlAdvanceSearch.Controls.Add(Me.txtAlternativeDRef)
        Me.pnlAdvanceSearch.Controls.Add(Me.cmbAccountManager)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label8)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label7)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label5)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label4)
        Me.pnlAdvanceSearch.Controls.Add(Me.Label55)
        Me.pnlAdvanceSearch.Controls.Add(Me.txtContactName)
        Me.pnlAdvanceSearch.Controls.Add(Me.cmbDealerCategory)
        Me.pnlAdvanceSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvanceSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlAdvanceSearch.Location = New System.Drawing.Point(0, 79)
        Me.pnlAdvanceSearch.Name = "pnlAdvanceSearch"
        Me.pnlAdvanceSearch.Size = New System.Drawing.Size(867, 130)
        Me.pnlAdvanceSearch.TabIndex = 1
        Me.pnlAdvanceSearch.Visible = False
        '
        'chkOnlyDeleted
        '
        Me.chkOnlyDeleted.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOnlyDeleted.Location = New System.Drawing.Point(0, 110)
        Me.chkOnlyDeleted.Name = "chkOnlyDeleted"
        Me.chkOnlyDeleted.Size = New System.Drawing.Size(175, 18)
        Me.chkOnlyDeleted.TabIndex = 125
        Me.chkOnlyDeleted.Text = "Only Deleted Dealers:            "
        Me.chkOnlyDeleted.UseVisualStyleBackColor = True
        '
        'cmbSource
        '
        Me.cmbSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSource.Location = New System.Drawing.Point(545, 82)
        Me.cmbSource.Name = "cmbSource"
        Me.cmbSource.Size = New System.Drawing.Size(209, 21)
        Me.cmbSource.TabIndex = 121
        '
        'lblSource
        '
        Me.lblSource.Location = New System.Drawing.Point(420, 85)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(93, 17)
        Me.lblSource.TabIndex = 122
        Me.lblSource.Text = "Source:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "VAT Number:"
        '
        'txtVatNumber
        '
        Me.txtVatNumber.Location = New System.Drawing.Point(160, 83)
        Me.txtVatNumber.Name = "txtVatNumber"
        Me.txtVatNumber.Size = New System.Drawing.Size(209, 21)
        Me.txtVatNumber.TabIndex = 81
        '
        'txtDealerNetworkCode
        '
        Me.txtDealerNetworkCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtDealerNetworkCode.Location = New System.Drawing.Point(544, 55)
        Me.txtDealerNetworkCode.Name = "txtDealerNetworkCode"
        Me.txtDealerNetworkCode.Size = New System.Drawing.Size(209, 21)
        Me.txtDealerNetworkCode.TabIndex = 80
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(420, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 17)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "Dealer Network Code:"
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Location = New System.Drawing.Point(544, 4)
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(209, 21)
        Me.txtPhoneNo.TabIndex = 3
        '
        'txtAlternativeDRef
        '
        Me.txtAlternativeDRef.Location = New System.Drawing.Point(160, 30)
        Me.txtAlternativeDRef.Name = "txtAlternativeDRef"
        Me.txtAlternativeDRef.Size = New System.Drawing.Size(209, 21)
        Me.txtAlternativeDRef.TabIndex = 1
        '
        'cmbAccountManager
        '
        Me.cmbAccountManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccountManager.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbAccountManager.Location = New System.Drawing.Point(544, 30)
        Me.cmbAccountManager.MaxDropDownItems = 100
        Me.cmbAccountManager.Name = "cmbAccountManager"
        Me.cmbAccountManager.Size = New System.Drawing.Size(209, 21)
        Me.cmbAccountManager.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 78
        Me.Label8.Text = "Contact Name:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(420, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 13)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "Account Manager:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(151, 13)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "Alternative Dealer Reference:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(420, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 13)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "Phone/Mobile Number:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(3, 60)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(90, 13)
        Me.Label55.TabIndex = 5
        Me.Label55.Text = "Dealer Category:"
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(160, 4)
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(209, 21)
        Me.txtContactName.TabIndex = 0
        '
        'cmbDealerCategory
        '
        Me.cmbDealerCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDealerCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbDealerCategory.Location = New System.Drawing.Point(160, 56)
        Me.cmbDealerCategory.MaxDropDownItems = 100
        Me.cmbDealerCategory.Name = "cmbDealerCategory"
        Me.cmbDealerCategory.Size = New System.Drawing.Size(209, 21)
        Me.cmbDealerCategory.TabIndex = 2
        '
        'pnlBasicSearch
        '
        Me.pnlBasicSearch.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlBasicSearch.Controls.Add(Me.cmbApproved)
        Me.pnlBasicSearch.Controls.Add(Me.chkActive)
        Me.pnlBasicSearch.Controls.Add(Me.chkApproved)
        Me.pnlBasicSearch.Controls.Add(Me.llAdvance)
        Me.pnlBasicSearch.Controls.Add(Me.lblDealerRef)
        Me.pnlBasicSearch.Controls.Add(Me.txtDealerRef)
        Me.pnlBasicSearch.Controls.Add(Me.btnSearch)
        Me.pnlBasicSearch.Controls.Add(Me.txtName)
        Me.pnlBasicSearch.Controls.Add(Me.lblName)
        Me.pnlBasicSearch.Controls.Add(Me.Label1)
        Me.pnlBasicSearch.Controls.Add(Me.txtPostCode)
        Me.pnlBasicSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBasicSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.pnlBasicSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlBasicSearch.Name = "pnlBasicSearch"
        Me.pnlBasicSearch.Size = New System.Drawing.Size(867, 79)
        Me.pnlBasicSearch.TabIndex = 0
        '
        'cmbApproved
        '
        Me.cmbApproved.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbApproved.FormattingEnabled = True
        Me.cmbApproved.Items.AddRange(New Object() {"<< All >>", "Approved", "Pending Approval", "Rejected", "On Stop"})
        Me.cmbApproved.Location = New System.Drawing.Point(545, 29)
        Me.cmbApproved.Name = "cmbApproved"
        Me.cmbApproved.Size = New System.Drawing.Size(137, 21)
        Me.cmbApproved.TabIndex = 20
        '
        'chkActive
        '
        Me.chkActive.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(419, 56)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(141, 19)
        Me.chkActive.TabIndex = 4
        Me.chkActive.Text = "Active:"
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'chkApproved
        '
        Me.chkApproved.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.chkApproved.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkApproved.Checked = True
        Me.chkApproved.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkApproved.Location = New System.Drawing.Point(419, 27)
        Me.chkApproved.Name = "chkApproved"
        Me.chkApproved.Size = New System.Drawing.Size(141, 19)
        Me.chkApproved.TabIndex = 3
        Me.chkApproved.Text = "Status:"
        Me.chkApproved.UseVisualStyleBackColor = False
        '
        'llAdvance
        '
        Me.llAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.llAdvance.Location = New System.Drawing.Point(3, 59)
        Me.llAdvance.Name = "llAdvance"
        Me.llAdvance.Size = New System.Drawing.Size(137, 18)
        Me.llAdvance.TabIndex = 5
        Me.llAdvance.TabStop = True
        Me.llAdvance.Text = "Advanced >>"
        '
        'lblDealerRef
        '
        Me.lblDealerRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDealerRef.Location = New System.Drawing.Point(3, 29)
        Me.lblDealerRef.Name = "lblDealerRef"
        Me.lblDealerRef.Size = New System.Drawing.Size(101, 16)
        Me.lblDealerRef.TabIndex = 18
        Me.lblDealerRef.Text = "Dealer Reference:"
        '
        'txtDealerRef
        '
        Me.txtDealerRef.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtDealerRef.Location = New System.Drawing.Point(160, 26)
        Me.txtDealerRef.Name = "txtDealerRef"
        Me.txtDealerRef.Size = New System.Drawing.Size(209, 21)
        Me.txtDealerRef.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(764, 0)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtName.Location = New System.Drawing.Point(160, 0)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(209, 21)
        Me.txtName.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblName.Location = New System.Drawing.Point(3, 1)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(100, 18)
        Me.lblName.TabIndex = 18
        Me.lblName.Text = "Name:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(420, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 17)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Post Code:"
        '
        'txtPostCode
        '
        Me.txtPostCode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtPostCode.Location = New System.Drawing.Point(545, 2)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(209, 21)
        Me.txtPostCode.TabIndex = 2
        '
        'frmDealerSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(887, 488)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmDealerSearch"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "dealer search"
        Me.Panel1.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.pnlSearchStatus.ResumeLayout(False)
        Me.pnlSearchStatus.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlAdvanceSearch.ResumeLayout(False)
        Me.pnlAdvanceSearch.PerformLayout()
        Me.pnlBasicSearch.ResumeLayout(False)
        Me.pnlBasicSearch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlAdvanceSearch As System.Windows.Forms.Panel
    Friend WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents txtAlternativeDRef As System.Windows.Forms.TextBox
    Friend WithEvents cmbAccountManager As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtContactName As System.Windows.Forms.TextBox
    Friend WithEvents cmbDealerCategory As System.Windows.Forms.ComboBox
    Friend WithEvents pnlBasicSearch As System.Windows.Forms.Panel
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkApproved As System.Windows.Forms.CheckBox
    Friend WithEvents llAdvance As System.Windows.Forms.LinkLabel
    Friend WithEvents lblDealerRef As System.Windows.Forms.Label
    Friend WithEvents txtDealerRef As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbApproved As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDealerNetworkCode As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtVatNumber As System.Windows.Forms.TextBox
    Friend WithEvents pnlSearchStatus As System.Windows.Forms.Panel
    Friend WithEvents cmbSource As System.Windows.Forms.ComboBox
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Public WithEvents chkOnlyDeleted As System.Windows.Forms.CheckBox
    Friend WithEvents lblSearchResults As System.Windows.Forms.Label
    Friend WithEvents lnkShowAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
End Class
