<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleReturnOptions
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleReturnOptions))
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtProductName = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkWithVAT = New System.Windows.Forms.CheckBox()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.itxtQty = New IntegerTextBox()
        Me.txtRANumber = New System.Windows.Forms.TextBox()
        Me.btnEditRestocking = New System.Windows.Forms.Button()
        Me.txtRestockingFee = New CurrencyTextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.cmbLocation = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblLocaion = New System.Windows.Forms.Label()
        Me.btnAdvance = New System.Windows.Forms.Button()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbSupReturnType = New System.Windows.Forms.ComboBox()
        Me.txtAutorisationRef = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbReturnReason = New System.Windows.Forms.ComboBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.cmbReturnDestination = New System.Windows.Forms.ComboBox()
        Me.pnlExchange = New System.Windows.Forms.Panel()
        Me.chkSwap = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnProductSearch = New System.Windows.Forms.Button()
        Me.btnScan = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnExchange = New System.Windows.Forms.Button()
        Me.txtExchangeProductName = New System.Windows.Forms.TextBox()
        Me.txtScan = New System.Windows.Forms.TextBox()
        Me.txtExchangeProductCode = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ToolTip = New Calritro.View.Common.ToolTip()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlExchange.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 16)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Return Item :"
        '
        'txtProductName
        '
        Me.txtProductName.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtProductName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProductName.Location = New System.Drawing.Point(124, 13)
        Me.txtProductName.Name = "txtProductName"
        Me.txtProductName.ReadOnly = True
        Me.txtProductName.Size = New System.Drawing.Size(368, 21)
        Me.txtProductName.TabIndex = 18
        Me.txtProductName.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtProductName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(501, 48)
        Me.Panel1.TabIndex = 19
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(528, 264)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 40)
        Me.btnOK.TabIndex = 20
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(405, 414)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 32)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel2.Controls.Add(Me.chkWithVAT)
        Me.Panel2.Controls.Add(Me.lblQty)
        Me.Panel2.Controls.Add(Me.itxtQty)
        Me.Panel2.Controls.Add(Me.txtRANumber)
        Me.Panel2.Controls.Add(Me.btnEditRestocking)
        Me.Panel2.Controls.Add(Me.txtRestockingFee)
        Me.Panel2.Controls.Add(Me.Label47)
        Me.Panel2.Controls.Add(Me.cmbLocation)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.lblLocaion)
        Me.Panel2.Controls.Add(Me.btnAdvance)
        Me.Panel2.Controls.Add(Me.btnReturn)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.cmbSupReturnType)
        Me.Panel2.Controls.Add(Me.txtAutorisationRef)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.cmbReturnReason)
        Me.Panel2.Controls.Add(Me.txtComment)
        Me.Panel2.Controls.Add(Me.cmbReturnDestination)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(0, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(501, 212)
        Me.Panel2.TabIndex = 0
        '
        'chkWithVAT
        '
        Me.chkWithVAT.AutoSize = True
        Me.chkWithVAT.Checked = True
        Me.chkWithVAT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWithVAT.Enabled = False
        Me.chkWithVAT.Location = New System.Drawing.Point(230, 116)
        Me.chkWithVAT.Name = "chkWithVAT"
        Me.chkWithVAT.Size = New System.Drawing.Size(70, 17)
        Me.chkWithVAT.TabIndex = 44
        Me.chkWithVAT.Text = "With VAT"
        Me.chkWithVAT.UseVisualStyleBackColor = True
        '
        'lblQty
        '
        Me.lblQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.Location = New System.Drawing.Point(8, 14)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(112, 16)
        Me.lblQty.TabIndex = 30
        Me.lblQty.Text = "Quantity :"
        Me.lblQty.Visible = False
        '
        'itxtQty
        '
        Me.itxtQty.Location = New System.Drawing.Point(124, 12)
        Me.itxtQty.Name = "itxtQty"
        Me.itxtQty.Size = New System.Drawing.Size(52, 21)
        Me.itxtQty.TabIndex = 0
        Me.itxtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.itxtQty.Visible = False
        '
        'txtRANumber
        '
        Me.txtRANumber.Location = New System.Drawing.Point(124, 183)
        Me.txtRANumber.Name = "txtRANumber"
        Me.txtRANumber.Size = New System.Drawing.Size(100, 21)
        Me.txtRANumber.TabIndex = 7
        '
        'btnEditRestocking
        '
        Me.btnEditRestocking.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnEditRestocking.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnEditRestocking.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnEditRestocking.Image = CType(resources.GetObject("btnEditRestocking.Image"), System.Drawing.Image)
        Me.btnEditRestocking.Location = New System.Drawing.Point(193, 113)
        Me.btnEditRestocking.Name = "btnEditRestocking"
        Me.btnEditRestocking.Size = New System.Drawing.Size(31, 23)
        Me.btnEditRestocking.TabIndex = 4
        Me.btnEditRestocking.UseVisualStyleBackColor = True
        '
        'txtRestockingFee
        '
        Me.txtRestockingFee.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtRestockingFee.Enabled = False
        Me.txtRestockingFee.Location = New System.Drawing.Point(124, 114)
        Me.txtRestockingFee.Name = "txtRestockingFee"
        Me.txtRestockingFee.Size = New System.Drawing.Size(64, 21)
        Me.txtRestockingFee.TabIndex = 3
        Me.txtRestockingFee.Text = "0.0"
        Me.txtRestockingFee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label47.Location = New System.Drawing.Point(124, 12)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(368, 4)
        Me.Label47.TabIndex = 6
        Me.Label47.Text = "Label47"
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.Enabled = False
        Me.cmbLocation.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLocation.Location = New System.Drawing.Point(124, 160)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(176, 21)
        Me.cmbLocation.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 15)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "Return Details"
        '
        'lblLocaion
        '
        Me.lblLocaion.Enabled = False
        Me.lblLocaion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocaion.Location = New System.Drawing.Point(8, 161)
        Me.lblLocaion.Name = "lblLocaion"
        Me.lblLocaion.Size = New System.Drawing.Size(83, 18)
        Me.lblLocaion.TabIndex = 43
        Me.lblLocaion.Text = "Location :"
        '
        'btnAdvance
        '
        Me.btnAdvance.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnAdvance.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnAdvance.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAdvance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdvance.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdvance.Location = New System.Drawing.Point(403, 113)
        Me.btnAdvance.Name = "btnAdvance"
        Me.btnAdvance.Size = New System.Drawing.Size(88, 23)
        Me.btnAdvance.TabIndex = 8
        Me.btnAdvance.Text = "Advanced"
        Me.btnAdvance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnReturn
        '
        Me.btnReturn.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnReturn.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnReturn.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReturn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReturn.Image = CType(resources.GetObject("btnReturn.Image"), System.Drawing.Image)
        Me.btnReturn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReturn.Location = New System.Drawing.Point(404, 170)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(88, 34)
        Me.btnReturn.TabIndex = 9
        Me.btnReturn.Text = "Accept"
        Me.btnReturn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 139)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 16)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Return Destination :"
        '
        'cmbSupReturnType
        '
        Me.cmbSupReturnType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupReturnType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSupReturnType.Location = New System.Drawing.Point(407, 28)
        Me.cmbSupReturnType.Name = "cmbSupReturnType"
        Me.cmbSupReturnType.Size = New System.Drawing.Size(176, 21)
        Me.cmbSupReturnType.TabIndex = 39
        Me.cmbSupReturnType.Visible = False
        '
        'txtAutorisationRef
        '
        Me.txtAutorisationRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutorisationRef.Location = New System.Drawing.Point(364, 25)
        Me.txtAutorisationRef.Name = "txtAutorisationRef"
        Me.txtAutorisationRef.Size = New System.Drawing.Size(224, 21)
        Me.txtAutorisationRef.TabIndex = 37
        Me.txtAutorisationRef.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(366, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 17)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Return Authorisation Reference :"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(361, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 17)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Supplier Return Type :"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Return Reason :"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 185)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 16)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "RA Number :"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "User Comments :"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Restocking Fee :"
        '
        'cmbReturnReason
        '
        Me.cmbReturnReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReturnReason.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReturnReason.Location = New System.Drawing.Point(124, 35)
        Me.cmbReturnReason.Name = "cmbReturnReason"
        Me.cmbReturnReason.Size = New System.Drawing.Size(176, 21)
        Me.cmbReturnReason.TabIndex = 1
        '
        'txtComment
        '
        Me.txtComment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComment.Location = New System.Drawing.Point(124, 58)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(368, 53)
        Me.txtComment.TabIndex = 2
        '
        'cmbReturnDestination
        '
        Me.cmbReturnDestination.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReturnDestination.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReturnDestination.Location = New System.Drawing.Point(124, 137)
        Me.cmbReturnDestination.Name = "cmbReturnDestination"
        Me.cmbReturnDestination.Size = New System.Drawing.Size(176, 21)
        Me.cmbReturnDestination.TabIndex = 5
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlExchange.Controls.Add(Me.chkSwap)
        Me.pnlExchange.Controls.Add(Me.Label12)
        Me.pnlExchange.Controls.Add(Me.btnProductSearch)
        Me.pnlExchange.Controls.Add(Me.btnScan)
        Me.pnlExchange.Controls.Add(Me.Label9)
        Me.pnlExchange.Controls.Add(Me.Label13)
        Me.pnlExchange.Controls.Add(Me.Label8)
        Me.pnlExchange.Controls.Add(Me.btnExchange)
        Me.pnlExchange.Controls.Add(Me.txtExchangeProductName)
        Me.pnlExchange.Controls.Add(Me.txtScan)
        Me.pnlExchange.Controls.Add(Me.txtExchangeProductCode)
        Me.pnlExchange.Controls.Add(Me.Label10)
        Me.pnlExchange.Location = New System.Drawing.Point(0, 261)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(501, 147)
        Me.pnlExchange.TabIndex = 22
        '
        'chkSwap
        '
        Me.chkSwap.AutoSize = True
        Me.chkSwap.Checked = True
        Me.chkSwap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSwap.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkSwap.Location = New System.Drawing.Point(126, 101)
        Me.chkSwap.Name = "chkSwap"
        Me.chkSwap.Size = New System.Drawing.Size(271, 17)
        Me.chkSwap.TabIndex = 76
        Me.chkSwap.Text = "Customer will continue to use the original SIM card."
        Me.chkSwap.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(124, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(368, 4)
        Me.Label12.TabIndex = 75
        Me.Label12.Text = "Label12"
        '
        'btnProductSearch
        '
        Me.btnProductSearch.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnProductSearch.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnProductSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProductSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProductSearch.Image = CType(resources.GetObject("btnProductSearch.Image"), System.Drawing.Image)
        Me.btnProductSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnProductSearch.Location = New System.Drawing.Point(403, 27)
        Me.btnProductSearch.Name = "btnProductSearch"
        Me.btnProductSearch.Size = New System.Drawing.Size(88, 34)
        Me.btnProductSearch.TabIndex = 4
        Me.btnProductSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnProductSearch.UseVisualStyleBackColor = True
        '
        'btnScan
        '
        Me.btnScan.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnScan.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnScan.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnScan.Image = CType(resources.GetObject("btnScan.Image"), System.Drawing.Image)
        Me.btnScan.Location = New System.Drawing.Point(308, 27)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(31, 23)
        Me.btnScan.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnScan, "Scan item")
        Me.btnScan.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 16)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "Exchange Item Details"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(8, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 16)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Product Name :"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 16)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Trackable Number :"
        '
        'btnExchange
        '
        Me.btnExchange.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnExchange.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnExchange.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExchange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExchange.Image = CType(resources.GetObject("btnExchange.Image"), System.Drawing.Image)
        Me.btnExchange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExchange.Location = New System.Drawing.Point(403, 104)
        Me.btnExchange.Name = "btnExchange"
        Me.btnExchange.Size = New System.Drawing.Size(88, 34)
        Me.btnExchange.TabIndex = 5
        Me.btnExchange.Text = "Accept"
        Me.btnExchange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExchangeProductName
        '
        Me.txtExchangeProductName.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtExchangeProductName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExchangeProductName.Location = New System.Drawing.Point(126, 77)
        Me.txtExchangeProductName.Name = "txtExchangeProductName"
        Me.txtExchangeProductName.ReadOnly = True
        Me.txtExchangeProductName.Size = New System.Drawing.Size(365, 21)
        Me.txtExchangeProductName.TabIndex = 2
        '
        'txtScan
        '
        Me.txtScan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScan.Location = New System.Drawing.Point(126, 28)
        Me.txtScan.Name = "txtScan"
        Me.txtScan.Size = New System.Drawing.Size(176, 21)
        Me.txtScan.TabIndex = 0
        '
        'txtExchangeProductCode
        '
        Me.txtExchangeProductCode.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtExchangeProductCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExchangeProductCode.Location = New System.Drawing.Point(126, 52)
        Me.txtExchangeProductCode.Name = "txtExchangeProductCode"
        Me.txtExchangeProductCode.ReadOnly = True
        Me.txtExchangeProductCode.Size = New System.Drawing.Size(176, 21)
        Me.txtExchangeProductCode.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 16)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "Product Code :"
        '
        'frmSaleReturnOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(501, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlExchange)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaleReturnOptions"
        Me.Text = "frmSaleReturnOptions"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlExchange.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtProductName As System.Windows.Forms.TextBox
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Friend WithEvents cmbReturnDestination As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSupReturnType As System.Windows.Forms.ComboBox
    Friend WithEvents txtAutorisationRef As System.Windows.Forms.TextBox
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents cmbReturnReason As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocaion As System.Windows.Forms.Label
    Friend WithEvents pnlExchange As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnScan As System.Windows.Forms.Button
    Friend WithEvents txtScan As System.Windows.Forms.TextBox
    Friend WithEvents txtExchangeProductCode As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnExchange As System.Windows.Forms.Button
    Friend WithEvents ToolTip As Calritro.View.Common.ToolTip
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtExchangeProductName As System.Windows.Forms.TextBox
    Friend WithEvents btnProductSearch As System.Windows.Forms.Button
    Friend WithEvents txtRestockingFee As CurrencyTextBox
    Friend WithEvents btnEditRestocking As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtRANumber As System.Windows.Forms.TextBox
    Friend WithEvents btnAdvance As System.Windows.Forms.Button
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents itxtQty As IntegerTextBox
    Friend WithEvents chkSwap As System.Windows.Forms.CheckBox
    Friend WithEvents chkWithVAT As System.Windows.Forms.CheckBox
End Class
