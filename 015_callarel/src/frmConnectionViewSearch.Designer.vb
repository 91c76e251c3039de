<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionViewSearch
    Inherits callarel.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectionViewSearch))
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.btnClearSalePersonDealerManager = New System.Windows.Forms.Button
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pnlData = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgResult = New System.Windows.Forms.DataGridView
        Me.pnlSearchStatus = New System.Windows.Forms.Panel
        Me.lnkShowAll = New System.Windows.Forms.LinkLabel
        Me.lblSearchResults = New System.Windows.Forms.Label
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel
        Me.pnlAdvance = New System.Windows.Forms.Panel
        Me.dtpReNewDateTo = New System.Windows.Forms.DateTimePicker
        Me.dtpReNewDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbConStatus = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtSaleReference = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtReference = New System.Windows.Forms.TextBox
        Me.cmbSite = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblNetworkDealer = New System.Windows.Forms.Label
        Me.txtTarrifName = New System.Windows.Forms.TextBox
        Me.cmbNetwork = New System.Windows.Forms.ComboBox
        Me.lblDealerName = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.txtDealerName = New System.Windows.Forms.TextBox
        Me.lblNote = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblCount = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSelect = New System.Windows.Forms.Button
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.btnSalePersonDealerManager = New System.Windows.Forms.Button
        Me.lblSalePersonDealerManager = New System.Windows.Forms.Label
        Me.txtSalePersonDealerManager = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPostCode = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCustomerName = New System.Windows.Forms.TextBox
        Me.lblAdvance = New System.Windows.Forms.LinkLabel
        Me.dtpDisconectDateTo = New System.Windows.Forms.DateTimePicker
        Me.dtpDisconectDateFrom = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker
        Me.txtIMEI = New System.Windows.Forms.TextBox
        Me.txtPhoneNO = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlData.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearchStatus.SuspendLayout()
        Me.pnlAdvance.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClearSalePersonDealerManager
        '
        Me.btnClearSalePersonDealerManager.BackgroundImage = CType(resources.GetObject("btnClearSalePersonDealerManager.BackgroundImage"), System.Drawing.Image)
        Me.btnClearSalePersonDealerManager.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClearSalePersonDealerManager.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClearSalePersonDealerManager.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearSalePersonDealerManager.Image = WinResourceFile.undo_24x24
        Me.btnClearSalePersonDealerManager.Location = New System.Drawing.Point(836, 55)
        Me.btnClearSalePersonDealerManager.Name = "btnClearSalePersonDealerManager"
        Me.btnClearSalePersonDealerManager.Size = New System.Drawing.Size(32, 27)
        Me.btnClearSalePersonDealerManager.TabIndex = 234
        Me.btnClearSalePersonDealerManager.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnClearSalePersonDealerManager, "Clear")
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSearch.Image = WinResourceFile.ss_sub_find
        Me.btnSearch.Location = New System.Drawing.Point(808, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 8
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
        Me.pnlData.Location = New System.Drawing.Point(10, 234)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(900, 211)
        Me.pnlData.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.dgResult)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(900, 180)
        Me.Panel1.TabIndex = 43
        '
        'dgResult
        '
        Me.dgResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgResult.Location = New System.Drawing.Point(0, 0)
        Me.dgResult.Name = "dgResult"
        Me.dgResult.RowHeadersWidth = 22
        Me.dgResult.Size = New System.Drawing.Size(900, 180)
        Me.dgResult.TabIndex = 0
        '
        'pnlSearchStatus
        '
        Me.pnlSearchStatus.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearchStatus.Controls.Add(Me.lnkShowAll)
        Me.pnlSearchStatus.Controls.Add(Me.lblSearchResults)
        Me.pnlSearchStatus.Controls.Add(Me.lnkSelectNone)
        Me.pnlSearchStatus.Controls.Add(Me.lnkSelectAll)
        Me.pnlSearchStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSearchStatus.Location = New System.Drawing.Point(0, 180)
        Me.pnlSearchStatus.Name = "pnlSearchStatus"
        Me.pnlSearchStatus.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.pnlSearchStatus.Size = New System.Drawing.Size(900, 31)
        Me.pnlSearchStatus.TabIndex = 42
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
        'lnkSelectNone
        '
        Me.lnkSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkSelectNone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSelectNone.Location = New System.Drawing.Point(49, 0)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(72, 17)
        Me.lnkSelectNone.TabIndex = 1
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkSelectAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSelectAll.Location = New System.Drawing.Point(0, 0)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(54, 17)
        Me.lnkSelectAll.TabIndex = 0
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'pnlAdvance
        '
        Me.pnlAdvance.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvance.Controls.Add(Me.dtpReNewDateTo)
        Me.pnlAdvance.Controls.Add(Me.dtpReNewDateFrom)
        Me.pnlAdvance.Controls.Add(Me.Label14)
        Me.pnlAdvance.Controls.Add(Me.Label15)
        Me.pnlAdvance.Controls.Add(Me.cmbConStatus)
        Me.pnlAdvance.Controls.Add(Me.Label13)
        Me.pnlAdvance.Controls.Add(Me.Label12)
        Me.pnlAdvance.Controls.Add(Me.txtSaleReference)
        Me.pnlAdvance.Controls.Add(Me.Label1)
        Me.pnlAdvance.Controls.Add(Me.Label9)
        Me.pnlAdvance.Controls.Add(Me.txtReference)
        Me.pnlAdvance.Controls.Add(Me.cmbSite)
        Me.pnlAdvance.Controls.Add(Me.Label6)
        Me.pnlAdvance.Controls.Add(Me.lblNetworkDealer)
        Me.pnlAdvance.Controls.Add(Me.txtTarrifName)
        Me.pnlAdvance.Controls.Add(Me.cmbNetwork)
        Me.pnlAdvance.Controls.Add(Me.lblDealerName)
        Me.pnlAdvance.Controls.Add(Me.txtNote)
        Me.pnlAdvance.Controls.Add(Me.txtDealerName)
        Me.pnlAdvance.Controls.Add(Me.lblNote)
        Me.pnlAdvance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvance.Location = New System.Drawing.Point(10, 114)
        Me.pnlAdvance.Name = "pnlAdvance"
        Me.pnlAdvance.Size = New System.Drawing.Size(900, 120)
        Me.pnlAdvance.TabIndex = 1
        Me.pnlAdvance.Visible = False
        '
        'dtpReNewDateTo
        '
        Me.dtpReNewDateTo.Checked = False
        Me.dtpReNewDateTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpReNewDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpReNewDateTo.Location = New System.Drawing.Point(138, 36)
        Me.dtpReNewDateTo.Name = "dtpReNewDateTo"
        Me.dtpReNewDateTo.ShowCheckBox = True
        Me.dtpReNewDateTo.Size = New System.Drawing.Size(176, 21)
        Me.dtpReNewDateTo.TabIndex = 1
        '
        'dtpReNewDateFrom
        '
        Me.dtpReNewDateFrom.Checked = False
        Me.dtpReNewDateFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpReNewDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpReNewDateFrom.Location = New System.Drawing.Point(138, 10)
        Me.dtpReNewDateFrom.Name = "dtpReNewDateFrom"
        Me.dtpReNewDateFrom.ShowCheckBox = True
        Me.dtpReNewDateFrom.Size = New System.Drawing.Size(176, 21)
        Me.dtpReNewDateFrom.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 38)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(116, 17)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Renewal Date To:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(10, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(133, 17)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Renewal Date From:"
        '
        'cmbConStatus
        '
        Me.cmbConStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConStatus.FormattingEnabled = True
        Me.cmbConStatus.Location = New System.Drawing.Point(734, 60)
        Me.cmbConStatus.Name = "cmbConStatus"
        Me.cmbConStatus.Size = New System.Drawing.Size(157, 21)
        Me.cmbConStatus.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(633, 65)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Connection Status :"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(10, 88)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(123, 17)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Sale Order Reference:"
        '
        'txtSaleReference
        '
        Me.txtSaleReference.Location = New System.Drawing.Point(139, 86)
        Me.txtSaleReference.Name = "txtSaleReference"
        Me.txtSaleReference.Size = New System.Drawing.Size(175, 21)
        Me.txtSaleReference.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Connection Reference:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(633, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Site:"
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(138, 61)
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(176, 21)
        Me.txtReference.TabIndex = 2
        '
        'cmbSite
        '
        Me.cmbSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSite.FormattingEnabled = True
        Me.cmbSite.Location = New System.Drawing.Point(734, 35)
        Me.cmbSite.Name = "cmbSite"
        Me.cmbSite.Size = New System.Drawing.Size(157, 21)
        Me.cmbSite.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(338, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Tariff Name:"
        '
        'lblNetworkDealer
        '
        Me.lblNetworkDealer.AutoSize = True
        Me.lblNetworkDealer.Location = New System.Drawing.Point(633, 13)
        Me.lblNetworkDealer.Name = "lblNetworkDealer"
        Me.lblNetworkDealer.Size = New System.Drawing.Size(89, 13)
        Me.lblNetworkDealer.TabIndex = 19
        Me.lblNetworkDealer.Text = "Service Provider:"
        '
        'txtTarrifName
        '
        Me.txtTarrifName.Location = New System.Drawing.Point(438, 11)
        Me.txtTarrifName.Name = "txtTarrifName"
        Me.txtTarrifName.Size = New System.Drawing.Size(180, 21)
        Me.txtTarrifName.TabIndex = 4
        '
        'cmbNetwork
        '
        Me.cmbNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNetwork.FormattingEnabled = True
        Me.cmbNetwork.Location = New System.Drawing.Point(734, 11)
        Me.cmbNetwork.Name = "cmbNetwork"
        Me.cmbNetwork.Size = New System.Drawing.Size(157, 21)
        Me.cmbNetwork.TabIndex = 7
        '
        'lblDealerName
        '
        Me.lblDealerName.AutoSize = True
        Me.lblDealerName.Location = New System.Drawing.Point(338, 38)
        Me.lblDealerName.Name = "lblDealerName"
        Me.lblDealerName.Size = New System.Drawing.Size(72, 13)
        Me.lblDealerName.TabIndex = 6
        Me.lblDealerName.Text = "Dealer Name:"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(438, 61)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(180, 21)
        Me.txtNote.TabIndex = 6
        '
        'txtDealerName
        '
        Me.txtDealerName.Location = New System.Drawing.Point(438, 36)
        Me.txtDealerName.Name = "txtDealerName"
        Me.txtDealerName.Size = New System.Drawing.Size(180, 21)
        Me.txtDealerName.TabIndex = 5
        '
        'lblNote
        '
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Location = New System.Drawing.Point(338, 63)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(80, 17)
        Me.lblNote.TabIndex = 10
        Me.lblNote.Text = "Note:"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.GroupBox1)
        Me.pnlFooter.Controls.Add(Me.lblCount)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnSelect)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(10, 445)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(900, 55)
        Me.pnlFooter.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.ForeColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(900, 1)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCount.Location = New System.Drawing.Point(305, 40)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(260, 13)
        Me.lblCount.TabIndex = 324
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCount.Visible = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(807, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 3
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
        Me.btnSelect.Image = WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(712, 15)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 2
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
        Me.pnlHeader.Controls.Add(Me.Label11)
        Me.pnlHeader.Controls.Add(Me.txtPostCode)
        Me.pnlHeader.Controls.Add(Me.Label10)
        Me.pnlHeader.Controls.Add(Me.txtCustomerName)
        Me.pnlHeader.Controls.Add(Me.lblAdvance)
        Me.pnlHeader.Controls.Add(Me.dtpDisconectDateTo)
        Me.pnlHeader.Controls.Add(Me.dtpDisconectDateFrom)
        Me.pnlHeader.Controls.Add(Me.Label7)
        Me.pnlHeader.Controls.Add(Me.Label8)
        Me.pnlHeader.Controls.Add(Me.btnSearch)
        Me.pnlHeader.Controls.Add(Me.dtpDateTo)
        Me.pnlHeader.Controls.Add(Me.dtpDateFrom)
        Me.pnlHeader.Controls.Add(Me.txtIMEI)
        Me.pnlHeader.Controls.Add(Me.txtPhoneNO)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.Label5)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(10, 10)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(900, 104)
        Me.pnlHeader.TabIndex = 0
        '
        'btnSalePersonDealerManager
        '
        Me.btnSalePersonDealerManager.BackgroundImage = CType(resources.GetObject("btnSalePersonDealerManager.BackgroundImage"), System.Drawing.Image)
        Me.btnSalePersonDealerManager.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSalePersonDealerManager.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSalePersonDealerManager.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalePersonDealerManager.Image = WinResourceFile.ss_sub_sales_person
        Me.btnSalePersonDealerManager.Location = New System.Drawing.Point(801, 55)
        Me.btnSalePersonDealerManager.Name = "btnSalePersonDealerManager"
        Me.btnSalePersonDealerManager.Size = New System.Drawing.Size(32, 27)
        Me.btnSalePersonDealerManager.TabIndex = 233
        Me.btnSalePersonDealerManager.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblSalePersonDealerManager
        '
        Me.lblSalePersonDealerManager.Location = New System.Drawing.Point(546, 55)
        Me.lblSalePersonDealerManager.Name = "lblSalePersonDealerManager"
        Me.lblSalePersonDealerManager.Size = New System.Drawing.Size(116, 28)
        Me.lblSalePersonDealerManager.TabIndex = 232
        Me.lblSalePersonDealerManager.Text = "Sale Person/Account Manager:"
        '
        'txtSalePersonDealerManager
        '
        Me.txtSalePersonDealerManager.Location = New System.Drawing.Point(674, 54)
        Me.txtSalePersonDealerManager.Multiline = True
        Me.txtSalePersonDealerManager.Name = "txtSalePersonDealerManager"
        Me.txtSalePersonDealerManager.ReadOnly = True
        Me.txtSalePersonDealerManager.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSalePersonDealerManager.Size = New System.Drawing.Size(123, 28)
        Me.txtSalePersonDealerManager.TabIndex = 231
        Me.txtSalePersonDealerManager.Text = "All"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(321, 59)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Post Code:"
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(410, 55)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(123, 21)
        Me.txtPostCode.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 59)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(87, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Customer Name:"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Location = New System.Drawing.Point(130, 55)
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(180, 21)
        Me.txtCustomerName.TabIndex = 2
        '
        'lblAdvance
        '
        Me.lblAdvance.Location = New System.Drawing.Point(748, 84)
        Me.lblAdvance.Name = "lblAdvance"
        Me.lblAdvance.Size = New System.Drawing.Size(149, 17)
        Me.lblAdvance.TabIndex = 9
        Me.lblAdvance.TabStop = True
        Me.lblAdvance.Text = "<<  Advanced Search"
        Me.lblAdvance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtpDisconectDateTo
        '
        Me.dtpDisconectDateTo.Checked = False
        Me.dtpDisconectDateTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDisconectDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDisconectDateTo.Location = New System.Drawing.Point(674, 29)
        Me.dtpDisconectDateTo.Name = "dtpDisconectDateTo"
        Me.dtpDisconectDateTo.ShowCheckBox = True
        Me.dtpDisconectDateTo.Size = New System.Drawing.Size(123, 21)
        Me.dtpDisconectDateTo.TabIndex = 7
        '
        'dtpDisconectDateFrom
        '
        Me.dtpDisconectDateFrom.Checked = False
        Me.dtpDisconectDateFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDisconectDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDisconectDateFrom.Location = New System.Drawing.Point(674, 3)
        Me.dtpDisconectDateFrom.Name = "dtpDisconectDateFrom"
        Me.dtpDisconectDateFrom.ShowCheckBox = True
        Me.dtpDisconectDateFrom.Size = New System.Drawing.Size(123, 21)
        Me.dtpDisconectDateFrom.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(546, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 17)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Disconnected To:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(546, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(133, 17)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Disconnected Date From:"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Checked = False
        Me.dtpDateTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(410, 29)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.ShowCheckBox = True
        Me.dtpDateTo.Size = New System.Drawing.Size(123, 21)
        Me.dtpDateTo.TabIndex = 4
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateFrom.Location = New System.Drawing.Point(410, 3)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.ShowCheckBox = True
        Me.dtpDateFrom.Size = New System.Drawing.Size(123, 21)
        Me.dtpDateFrom.TabIndex = 3
        '
        'txtIMEI
        '
        Me.txtIMEI.Location = New System.Drawing.Point(130, 29)
        Me.txtIMEI.Name = "txtIMEI"
        Me.txtIMEI.Size = New System.Drawing.Size(180, 21)
        Me.txtIMEI.TabIndex = 1
        '
        'txtPhoneNO
        '
        Me.txtPhoneNO.Location = New System.Drawing.Point(130, 3)
        Me.txtPhoneNO.Name = "txtPhoneNO"
        Me.txtPhoneNO.Size = New System.Drawing.Size(180, 21)
        Me.txtPhoneNO.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(321, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Date To:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(321, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Date From:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(10, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "IMEI:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Phone Number:"
        '
        'frmConnectionViewSearch
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 510)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlAdvance)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.MinimumSize = New System.Drawing.Size(756, 376)
        Me.Name = "frmConnectionViewSearch"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "connection search"
        Me.pnlData.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearchStatus.ResumeLayout(False)
        Me.pnlSearchStatus.PerformLayout()
        Me.pnlAdvance.ResumeLayout(False)
        Me.pnlAdvance.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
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
    Friend WithEvents pnlAdvance As System.Windows.Forms.Panel
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents dgResult As System.Windows.Forms.DataGridView
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents lblAdvance As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSaleReference As System.Windows.Forms.TextBox
    Friend WithEvents cmbConStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dtpReNewDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpReNewDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblSalePersonDealerManager As System.Windows.Forms.Label
    Friend WithEvents txtSalePersonDealerManager As System.Windows.Forms.TextBox
    Friend WithEvents btnSalePersonDealerManager As System.Windows.Forms.Button
    Friend WithEvents btnClearSalePersonDealerManager As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchStatus As System.Windows.Forms.Panel
    Friend WithEvents lnkShowAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSearchResults As System.Windows.Forms.Label
End Class
