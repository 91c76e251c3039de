<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectionSearch))
        Me.ToolTip1 = New Calritro.View.Common.ToolTip()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgResult = New System.Windows.Forms.DataGridView()
        Me.pnlSearchStatus = New System.Windows.Forms.Panel()
        Me.lnkShowAll = New System.Windows.Forms.LinkLabel()
        Me.lblSearchResults = New System.Windows.Forms.Label()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.btnSalePersonDealerManager = New System.Windows.Forms.Button()
        Me.btnClearSalePersonDealerManager = New System.Windows.Forms.Button()
        Me.lblSalePersonDealerManager = New System.Windows.Forms.Label()
        Me.txtSalePersonDealerManager = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbSite = New System.Windows.Forms.ComboBox()
        Me.lblNetworkDealer = New System.Windows.Forms.Label()
        Me.cmbNetwork = New System.Windows.Forms.ComboBox()
        Me.dtpDisconectDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDisconectDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.txtTarrifName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDealerName = New System.Windows.Forms.TextBox()
        Me.lblDealerName = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.txtIMEI = New System.Windows.Forms.TextBox()
        Me.txtPhoneNO = New System.Windows.Forms.TextBox()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlData.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchStatus.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = CType(WinResourceFile.ss_sub_find, System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(808, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 5
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'pnlData
        '
        Me.pnlData.BackColor = System.Drawing.Color.Transparent
        Me.pnlData.Controls.Add(Me.Panel1)
        Me.pnlData.Controls.Add(Me.pnlSearchStatus)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(10, 184)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(900, 269)
        Me.pnlData.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.dgResult)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(900, 238)
        Me.Panel1.TabIndex = 44
        '
        'dgResult
        '
        Me.dgResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgResult.Location = New System.Drawing.Point(0, 0)
        Me.dgResult.Name = "dgResult"
        Me.dgResult.RowHeadersWidth = 22
        Me.dgResult.Size = New System.Drawing.Size(900, 238)
        Me.dgResult.TabIndex = 10
        '
        'pnlSearchStatus
        '
        Me.pnlSearchStatus.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchStatus.Controls.Add(Me.lnkShowAll)
        Me.pnlSearchStatus.Controls.Add(Me.lblSearchResults)
        Me.pnlSearchStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSearchStatus.Location = New System.Drawing.Point(0, 238)
        Me.pnlSearchStatus.Name = "pnlSearchStatus"
        Me.pnlSearchStatus.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlSearchStatus.Size = New System.Drawing.Size(900, 31)
        Me.pnlSearchStatus.TabIndex = 43
        '
        'lnkShowAll
        '
        Me.lnkShowAll.AutoSize = True
        Me.lnkShowAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.lnkShowAll.Location = New System.Drawing.Point(853, 2)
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
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.lblCount)
        Me.pnlFooter.Controls.Add(Me.GroupBox1)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnSelect)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(10, 453)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(900, 59)
        Me.pnlFooter.TabIndex = 2
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCount.Location = New System.Drawing.Point(4, 4)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(0, 13)
        Me.lblCount.TabIndex = 324
        Me.lblCount.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.ForeColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Location = New System.Drawing.Point(1, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(897, 1)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(807, 19)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelect.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.btnSelect.Location = New System.Drawing.Point(712, 19)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 6
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.Controls.Add(Me.btnSalePersonDealerManager)
        Me.pnlHeader.Controls.Add(Me.btnClearSalePersonDealerManager)
        Me.pnlHeader.Controls.Add(Me.lblSalePersonDealerManager)
        Me.pnlHeader.Controls.Add(Me.txtSalePersonDealerManager)
        Me.pnlHeader.Controls.Add(Me.Label9)
        Me.pnlHeader.Controls.Add(Me.cmbSite)
        Me.pnlHeader.Controls.Add(Me.lblNetworkDealer)
        Me.pnlHeader.Controls.Add(Me.cmbNetwork)
        Me.pnlHeader.Controls.Add(Me.dtpDisconectDateTo)
        Me.pnlHeader.Controls.Add(Me.dtpDisconectDateFrom)
        Me.pnlHeader.Controls.Add(Me.Label7)
        Me.pnlHeader.Controls.Add(Me.Label8)
        Me.pnlHeader.Controls.Add(Me.txtNote)
        Me.pnlHeader.Controls.Add(Me.lblNote)
        Me.pnlHeader.Controls.Add(Me.txtTarrifName)
        Me.pnlHeader.Controls.Add(Me.Label6)
        Me.pnlHeader.Controls.Add(Me.txtDealerName)
        Me.pnlHeader.Controls.Add(Me.lblDealerName)
        Me.pnlHeader.Controls.Add(Me.btnSearch)
        Me.pnlHeader.Controls.Add(Me.dtpDateTo)
        Me.pnlHeader.Controls.Add(Me.dtpDateFrom)
        Me.pnlHeader.Controls.Add(Me.txtIMEI)
        Me.pnlHeader.Controls.Add(Me.txtPhoneNO)
        Me.pnlHeader.Controls.Add(Me.txtReference)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.Label5)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(10, 10)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(900, 174)
        Me.pnlHeader.TabIndex = 0
        '
        'btnSalePersonDealerManager
        '
        Me.btnSalePersonDealerManager.BackgroundImage = CType(resources.GetObject("btnSalePersonDealerManager.BackgroundImage"), System.Drawing.Image)
        Me.btnSalePersonDealerManager.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSalePersonDealerManager.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSalePersonDealerManager.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalePersonDealerManager.Image = CType(WinResourceFile.ss_sub_sales_person, System.Drawing.Image)
        Me.btnSalePersonDealerManager.Location = New System.Drawing.Point(313, 139)
        Me.btnSalePersonDealerManager.Name = "btnSalePersonDealerManager"
        Me.btnSalePersonDealerManager.Size = New System.Drawing.Size(32, 27)
        Me.btnSalePersonDealerManager.TabIndex = 237
        Me.btnSalePersonDealerManager.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClearSalePersonDealerManager
        '
        Me.btnClearSalePersonDealerManager.BackgroundImage = CType(resources.GetObject("btnClearSalePersonDealerManager.BackgroundImage"), System.Drawing.Image)
        Me.btnClearSalePersonDealerManager.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClearSalePersonDealerManager.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClearSalePersonDealerManager.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearSalePersonDealerManager.Image = CType(WinResourceFile.undo_24x24, System.Drawing.Image)
        Me.btnClearSalePersonDealerManager.Location = New System.Drawing.Point(347, 139)
        Me.btnClearSalePersonDealerManager.Name = "btnClearSalePersonDealerManager"
        Me.btnClearSalePersonDealerManager.Size = New System.Drawing.Size(32, 27)
        Me.btnClearSalePersonDealerManager.TabIndex = 238
        Me.btnClearSalePersonDealerManager.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnClearSalePersonDealerManager, "Clear")
        '
        'lblSalePersonDealerManager
        '
        Me.lblSalePersonDealerManager.Location = New System.Drawing.Point(6, 139)
        Me.lblSalePersonDealerManager.Name = "lblSalePersonDealerManager"
        Me.lblSalePersonDealerManager.Size = New System.Drawing.Size(116, 28)
        Me.lblSalePersonDealerManager.TabIndex = 236
        Me.lblSalePersonDealerManager.Text = "Sale Person/Account Manager:"
        '
        'txtSalePersonDealerManager
        '
        Me.txtSalePersonDealerManager.Location = New System.Drawing.Point(130, 138)
        Me.txtSalePersonDealerManager.Multiline = True
        Me.txtSalePersonDealerManager.Name = "txtSalePersonDealerManager"
        Me.txtSalePersonDealerManager.ReadOnly = True
        Me.txtSalePersonDealerManager.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSalePersonDealerManager.Size = New System.Drawing.Size(180, 28)
        Me.txtSalePersonDealerManager.TabIndex = 235
        Me.txtSalePersonDealerManager.Text = "All"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(321, 115)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Site:"
        '
        'cmbSite
        '
        Me.cmbSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSite.FormattingEnabled = True
        Me.cmbSite.Location = New System.Drawing.Point(410, 112)
        Me.cmbSite.Name = "cmbSite"
        Me.cmbSite.Size = New System.Drawing.Size(180, 21)
        Me.cmbSite.TabIndex = 20
        '
        'lblNetworkDealer
        '
        Me.lblNetworkDealer.AutoSize = True
        Me.lblNetworkDealer.Location = New System.Drawing.Point(6, 115)
        Me.lblNetworkDealer.Name = "lblNetworkDealer"
        Me.lblNetworkDealer.Size = New System.Drawing.Size(89, 13)
        Me.lblNetworkDealer.TabIndex = 19
        Me.lblNetworkDealer.Text = "Service Provider:"
        '
        'cmbNetwork
        '
        Me.cmbNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetwork.FormattingEnabled = True
        Me.cmbNetwork.Location = New System.Drawing.Point(130, 112)
        Me.cmbNetwork.Name = "cmbNetwork"
        Me.cmbNetwork.Size = New System.Drawing.Size(180, 21)
        Me.cmbNetwork.TabIndex = 18
        '
        'dtpDisconectDateTo
        '
        Me.dtpDisconectDateTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDisconectDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDisconectDateTo.Location = New System.Drawing.Point(674, 33)
        Me.dtpDisconectDateTo.Name = "dtpDisconectDateTo"
        Me.dtpDisconectDateTo.ShowCheckBox = True
        Me.dtpDisconectDateTo.Size = New System.Drawing.Size(123, 21)
        Me.dtpDisconectDateTo.TabIndex = 15
        '
        'dtpDisconectDateFrom
        '
        Me.dtpDisconectDateFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDisconectDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDisconectDateFrom.Location = New System.Drawing.Point(674, 7)
        Me.dtpDisconectDateFrom.Name = "dtpDisconectDateFrom"
        Me.dtpDisconectDateFrom.ShowCheckBox = True
        Me.dtpDisconectDateFrom.Size = New System.Drawing.Size(123, 21)
        Me.dtpDisconectDateFrom.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(546, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 17)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Disconnected To :"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(546, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(133, 17)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Disconnected Date From :"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(410, 85)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(180, 21)
        Me.txtNote.TabIndex = 11
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Location = New System.Drawing.Point(321, 88)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(80, 17)
        Me.lblNote.TabIndex = 10
        Me.lblNote.Text = "Note :"
        '
        'txtTarrifName
        '
        Me.txtTarrifName.Location = New System.Drawing.Point(130, 85)
        Me.txtTarrifName.Name = "txtTarrifName"
        Me.txtTarrifName.Size = New System.Drawing.Size(180, 21)
        Me.txtTarrifName.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(6, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(123, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Tariff Name :"
        '
        'txtDealerName
        '
        Me.txtDealerName.Location = New System.Drawing.Point(410, 60)
        Me.txtDealerName.Name = "txtDealerName"
        Me.txtDealerName.Size = New System.Drawing.Size(180, 21)
        Me.txtDealerName.TabIndex = 7
        Me.txtDealerName.Visible = False
        '
        'lblDealerName
        '
        Me.lblDealerName.AutoSize = True
        Me.lblDealerName.Location = New System.Drawing.Point(321, 62)
        Me.lblDealerName.Name = "lblDealerName"
        Me.lblDealerName.Size = New System.Drawing.Size(72, 13)
        Me.lblDealerName.TabIndex = 6
        Me.lblDealerName.Text = "Dealer Name:"
        Me.lblDealerName.Visible = False
        '
        'dtpDateTo
        '
        Me.dtpDateTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(410, 33)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.ShowCheckBox = True
        Me.dtpDateTo.Size = New System.Drawing.Size(123, 21)
        Me.dtpDateTo.TabIndex = 4
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateFrom.Location = New System.Drawing.Point(410, 7)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.ShowCheckBox = True
        Me.dtpDateFrom.Size = New System.Drawing.Size(123, 21)
        Me.dtpDateFrom.TabIndex = 3
        '
        'txtIMEI
        '
        Me.txtIMEI.Location = New System.Drawing.Point(130, 59)
        Me.txtIMEI.Name = "txtIMEI"
        Me.txtIMEI.Size = New System.Drawing.Size(180, 21)
        Me.txtIMEI.TabIndex = 2
        '
        'txtPhoneNO
        '
        Me.txtPhoneNO.Location = New System.Drawing.Point(130, 33)
        Me.txtPhoneNO.Name = "txtPhoneNO"
        Me.txtPhoneNO.Size = New System.Drawing.Size(180, 21)
        Me.txtPhoneNO.TabIndex = 1
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(130, 7)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(180, 21)
        Me.txtReference.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(321, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Date To :"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(321, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Date From :"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(6, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "IMEI :"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(123, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Phone Number :"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Connection Reference :"
        '
        'frmConnectionSearch
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 522)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.MinimumSize = New System.Drawing.Size(756, 376)
        Me.Name = "frmConnectionSearch"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmConnectionSearch"
        Me.pnlData.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchStatus.ResumeLayout(False)
        Me.pnlSearchStatus.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtIMEI As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNO As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgResult As System.Windows.Forms.DataGridView
    Friend WithEvents txtDealerName As System.Windows.Forms.TextBox
    Friend WithEvents lblDealerName As System.Windows.Forms.Label
    Friend WithEvents txtTarrifName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents dtpDisconectDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDisconectDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblNetworkDealer As System.Windows.Forms.Label
    Friend WithEvents cmbNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbSite As System.Windows.Forms.ComboBox
    Friend WithEvents btnSalePersonDealerManager As System.Windows.Forms.Button
    Friend WithEvents btnClearSalePersonDealerManager As System.Windows.Forms.Button
    Friend WithEvents lblSalePersonDealerManager As System.Windows.Forms.Label
    Friend WithEvents txtSalePersonDealerManager As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchStatus As System.Windows.Forms.Panel
    Friend WithEvents lnkShowAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSearchResults As System.Windows.Forms.Label
End Class
