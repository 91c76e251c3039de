<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDealerConnectionReturnOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerConnectionReturnOptions))
        Me.pnlActions = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnReturn = New System.Windows.Forms.Button
        Me.pnlReturn = New System.Windows.Forms.Panel
        Me.txtReturnProductCode = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtReturnTrackableNo = New System.Windows.Forms.TextBox
        Me.txtReturnProductName = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtServiceProvider = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtNetwork = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDealer = New System.Windows.Forms.TextBox
        Me.chkReturnAll = New System.Windows.Forms.CheckBox
        Me.dtpDisconnectedDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlReturnOption = New System.Windows.Forms.Panel
        Me.pnlExchange = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpConnectedDate = New System.Windows.Forms.DateTimePicker
        Me.cboExchangeProductName = New System.Windows.Forms.ComboBox
        Me.txtExchangeProductCode = New System.Windows.Forms.TextBox
        Me.txtExchangeProductName = New System.Windows.Forms.TextBox
        Me.btnExchangeProductSearch = New System.Windows.Forms.Button
        Me.btnScanItem = New System.Windows.Forms.Button
        Me.lblTrackableNo = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtExchangeTrackableItem = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlActions.SuspendLayout()
        Me.pnlReturn.SuspendLayout()
        Me.pnlReturnOption.SuspendLayout()
        Me.pnlExchange.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlActions
        '
        Me.pnlActions.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlActions.Controls.Add(Me.btnReturn)
        Me.pnlActions.Controls.Add(Me.btnCancel)
        Me.pnlActions.Controls.Add(Me.GroupBox3)
        Me.pnlActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlActions.Location = New System.Drawing.Point(10, 331)
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Size = New System.Drawing.Size(784, 57)
        Me.pnlActions.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = CType(WinResourceFile.ss_sub_cancel_main, System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(694, 19)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(1, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(782, 1)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'btnReturn
        '
        Me.btnReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReturn.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnReturn.BackgroundImage = CType(resources.GetObject("btnReturn.BackgroundImage"), System.Drawing.Image)
        Me.btnReturn.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReturn.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReturn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReturn.Image = CType(resources.GetObject("btnReturn.Image"), System.Drawing.Image)
        Me.btnReturn.Location = New System.Drawing.Point(598, 19)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(90, 38)
        Me.btnReturn.TabIndex = 5
        Me.btnReturn.Text = "Accept"
        Me.btnReturn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReturn.UseVisualStyleBackColor = False
        '
        'pnlReturn
        '
        Me.pnlReturn.BackColor = System.Drawing.Color.Transparent
        Me.pnlReturn.Controls.Add(Me.txtReturnProductCode)
        Me.pnlReturn.Controls.Add(Me.Label3)
        Me.pnlReturn.Controls.Add(Me.Label11)
        Me.pnlReturn.Controls.Add(Me.txtReturnTrackableNo)
        Me.pnlReturn.Controls.Add(Me.txtReturnProductName)
        Me.pnlReturn.Controls.Add(Me.Label13)
        Me.pnlReturn.Controls.Add(Me.Label2)
        Me.pnlReturn.Controls.Add(Me.Label8)
        Me.pnlReturn.Controls.Add(Me.txtServiceProvider)
        Me.pnlReturn.Controls.Add(Me.Label7)
        Me.pnlReturn.Controls.Add(Me.txtNetwork)
        Me.pnlReturn.Controls.Add(Me.Label6)
        Me.pnlReturn.Controls.Add(Me.txtDealer)
        Me.pnlReturn.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlReturn.Location = New System.Drawing.Point(10, 10)
        Me.pnlReturn.Name = "pnlReturn"
        Me.pnlReturn.Size = New System.Drawing.Size(784, 152)
        Me.pnlReturn.TabIndex = 0
        '
        'txtReturnProductCode
        '
        Me.txtReturnProductCode.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtReturnProductCode.Location = New System.Drawing.Point(134, 98)
        Me.txtReturnProductCode.Name = "txtReturnProductCode"
        Me.txtReturnProductCode.ReadOnly = True
        Me.txtReturnProductCode.Size = New System.Drawing.Size(251, 21)
        Me.txtReturnProductCode.TabIndex = 111
        Me.txtReturnProductCode.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 110
        Me.Label3.Text = "Product Code:"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(433, 98)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 21)
        Me.Label11.TabIndex = 109
        Me.Label11.Text = "Trackable Number:"
        '
        'txtReturnTrackableNo
        '
        Me.txtReturnTrackableNo.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtReturnTrackableNo.Location = New System.Drawing.Point(538, 98)
        Me.txtReturnTrackableNo.Multiline = True
        Me.txtReturnTrackableNo.Name = "txtReturnTrackableNo"
        Me.txtReturnTrackableNo.ReadOnly = True
        Me.txtReturnTrackableNo.Size = New System.Drawing.Size(236, 43)
        Me.txtReturnTrackableNo.TabIndex = 108
        Me.txtReturnTrackableNo.TabStop = False
        '
        'txtReturnProductName
        '
        Me.txtReturnProductName.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtReturnProductName.Location = New System.Drawing.Point(134, 125)
        Me.txtReturnProductName.Name = "txtReturnProductName"
        Me.txtReturnProductName.ReadOnly = True
        Me.txtReturnProductName.Size = New System.Drawing.Size(251, 21)
        Me.txtReturnProductName.TabIndex = 107
        Me.txtReturnProductName.TabStop = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(7, 125)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 16)
        Me.Label13.TabIndex = 105
        Me.Label13.Text = "Product Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 13)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "Return Item Detail"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(7, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 36)
        Me.Label8.TabIndex = 103
        Me.Label8.Text = "Service Provider:"
        '
        'txtServiceProvider
        '
        Me.txtServiceProvider.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtServiceProvider.Location = New System.Drawing.Point(134, 32)
        Me.txtServiceProvider.Multiline = True
        Me.txtServiceProvider.Name = "txtServiceProvider"
        Me.txtServiceProvider.ReadOnly = True
        Me.txtServiceProvider.Size = New System.Drawing.Size(250, 39)
        Me.txtServiceProvider.TabIndex = 100
        Me.txtServiceProvider.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 102
        Me.Label7.Text = "Network:"
        '
        'txtNetwork
        '
        Me.txtNetwork.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtNetwork.Location = New System.Drawing.Point(134, 6)
        Me.txtNetwork.Name = "txtNetwork"
        Me.txtNetwork.ReadOnly = True
        Me.txtNetwork.Size = New System.Drawing.Size(217, 21)
        Me.txtNetwork.TabIndex = 99
        Me.txtNetwork.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(433, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 101
        Me.Label6.Text = "Dealer:"
        '
        'txtDealer
        '
        Me.txtDealer.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtDealer.Location = New System.Drawing.Point(538, 29)
        Me.txtDealer.Multiline = True
        Me.txtDealer.Name = "txtDealer"
        Me.txtDealer.ReadOnly = True
        Me.txtDealer.Size = New System.Drawing.Size(236, 39)
        Me.txtDealer.TabIndex = 98
        Me.txtDealer.TabStop = False
        '
        'chkReturnAll
        '
        Me.chkReturnAll.AutoSize = True
        Me.chkReturnAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkReturnAll.Location = New System.Drawing.Point(11, 35)
        Me.chkReturnAll.Name = "chkReturnAll"
        Me.chkReturnAll.Size = New System.Drawing.Size(138, 17)
        Me.chkReturnAll.TabIndex = 1
        Me.chkReturnAll.Text = "Return All components:"
        Me.chkReturnAll.UseVisualStyleBackColor = True
        Me.chkReturnAll.Visible = False
        '
        'dtpDisconnectedDate
        '
        Me.dtpDisconnectedDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDisconnectedDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDisconnectedDate.Location = New System.Drawing.Point(134, 5)
        Me.dtpDisconnectedDate.Name = "dtpDisconnectedDate"
        Me.dtpDisconnectedDate.Size = New System.Drawing.Size(129, 21)
        Me.dtpDisconnectedDate.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Disconnected Date:"
        '
        'pnlReturnOption
        '
        Me.pnlReturnOption.BackColor = System.Drawing.Color.Transparent
        Me.pnlReturnOption.Controls.Add(Me.chkReturnAll)
        Me.pnlReturnOption.Controls.Add(Me.Label1)
        Me.pnlReturnOption.Controls.Add(Me.dtpDisconnectedDate)
        Me.pnlReturnOption.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlReturnOption.Location = New System.Drawing.Point(10, 162)
        Me.pnlReturnOption.Name = "pnlReturnOption"
        Me.pnlReturnOption.Size = New System.Drawing.Size(784, 55)
        Me.pnlReturnOption.TabIndex = 1
        '
        'pnlExchange
        '
        Me.pnlExchange.BackColor = System.Drawing.Color.Transparent
        Me.pnlExchange.Controls.Add(Me.Label12)
        Me.pnlExchange.Controls.Add(Me.dtpConnectedDate)
        Me.pnlExchange.Controls.Add(Me.cboExchangeProductName)
        Me.pnlExchange.Controls.Add(Me.txtExchangeProductCode)
        Me.pnlExchange.Controls.Add(Me.txtExchangeProductName)
        Me.pnlExchange.Controls.Add(Me.btnExchangeProductSearch)
        Me.pnlExchange.Controls.Add(Me.btnScanItem)
        Me.pnlExchange.Controls.Add(Me.lblTrackableNo)
        Me.pnlExchange.Controls.Add(Me.Label9)
        Me.pnlExchange.Controls.Add(Me.Label10)
        Me.pnlExchange.Controls.Add(Me.txtExchangeTrackableItem)
        Me.pnlExchange.Controls.Add(Me.Label4)
        Me.pnlExchange.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlExchange.Location = New System.Drawing.Point(10, 217)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Size = New System.Drawing.Size(784, 114)
        Me.pnlExchange.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 84)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 13)
        Me.Label12.TabIndex = 115
        Me.Label12.Text = "Connected Date:"
        '
        'dtpConnectedDate
        '
        Me.dtpConnectedDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpConnectedDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpConnectedDate.Location = New System.Drawing.Point(134, 84)
        Me.dtpConnectedDate.Name = "dtpConnectedDate"
        Me.dtpConnectedDate.Size = New System.Drawing.Size(129, 21)
        Me.dtpConnectedDate.TabIndex = 114
        '
        'cboExchangeProductName
        '
        Me.cboExchangeProductName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchangeProductName.FormattingEnabled = True
        Me.cboExchangeProductName.Location = New System.Drawing.Point(134, 57)
        Me.cboExchangeProductName.Name = "cboExchangeProductName"
        Me.cboExchangeProductName.Size = New System.Drawing.Size(251, 21)
        Me.cboExchangeProductName.TabIndex = 0
        Me.cboExchangeProductName.Visible = False
        '
        'txtExchangeProductCode
        '
        Me.txtExchangeProductCode.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtExchangeProductCode.Location = New System.Drawing.Point(134, 30)
        Me.txtExchangeProductCode.Name = "txtExchangeProductCode"
        Me.txtExchangeProductCode.ReadOnly = True
        Me.txtExchangeProductCode.Size = New System.Drawing.Size(251, 21)
        Me.txtExchangeProductCode.TabIndex = 113
        Me.txtExchangeProductCode.TabStop = False
        '
        'txtExchangeProductName
        '
        Me.txtExchangeProductName.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtExchangeProductName.Location = New System.Drawing.Point(134, 57)
        Me.txtExchangeProductName.Name = "txtExchangeProductName"
        Me.txtExchangeProductName.ReadOnly = True
        Me.txtExchangeProductName.Size = New System.Drawing.Size(251, 21)
        Me.txtExchangeProductName.TabIndex = 112
        Me.txtExchangeProductName.TabStop = False
        '
        'btnExchangeProductSearch
        '
        Me.btnExchangeProductSearch.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExchangeProductSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExchangeProductSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExchangeProductSearch.Image = CType(WinResourceFile.find_24x24, System.Drawing.Image)
        Me.btnExchangeProductSearch.Location = New System.Drawing.Point(391, 51)
        Me.btnExchangeProductSearch.Name = "btnExchangeProductSearch"
        Me.btnExchangeProductSearch.Size = New System.Drawing.Size(30, 30)
        Me.btnExchangeProductSearch.TabIndex = 0
        Me.btnExchangeProductSearch.UseVisualStyleBackColor = True
        '
        'btnScanItem
        '
        Me.btnScanItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScanItem.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnScanItem.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnScanItem.Image = CType(WinResourceFile.find_24x24, System.Drawing.Image)
        Me.btnScanItem.Location = New System.Drawing.Point(744, 22)
        Me.btnScanItem.Name = "btnScanItem"
        Me.btnScanItem.Size = New System.Drawing.Size(30, 30)
        Me.btnScanItem.TabIndex = 2
        Me.btnScanItem.UseVisualStyleBackColor = True
        Me.btnScanItem.Visible = False
        '
        'lblTrackableNo
        '
        Me.lblTrackableNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrackableNo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackableNo.Location = New System.Drawing.Point(432, 27)
        Me.lblTrackableNo.Name = "lblTrackableNo"
        Me.lblTrackableNo.Size = New System.Drawing.Size(99, 16)
        Me.lblTrackableNo.TabIndex = 109
        Me.lblTrackableNo.Text = "Trackable Number:"
        Me.lblTrackableNo.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 16)
        Me.Label9.TabIndex = 110
        Me.Label9.Text = "Product Name:"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(11, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 16)
        Me.Label10.TabIndex = 107
        Me.Label10.Text = "Product Code:"
        '
        'txtExchangeTrackableItem
        '
        Me.txtExchangeTrackableItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExchangeTrackableItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExchangeTrackableItem.Location = New System.Drawing.Point(538, 27)
        Me.txtExchangeTrackableItem.Name = "txtExchangeTrackableItem"
        Me.txtExchangeTrackableItem.Size = New System.Drawing.Size(202, 21)
        Me.txtExchangeTrackableItem.TabIndex = 1
        Me.txtExchangeTrackableItem.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 13)
        Me.Label4.TabIndex = 105
        Me.Label4.Text = "Exchange Item Detail"
        '
        'frmDealerConnectionReturnOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 398)
        Me.Controls.Add(Me.pnlExchange)
        Me.Controls.Add(Me.pnlReturnOption)
        Me.Controls.Add(Me.pnlReturn)
        Me.Controls.Add(Me.pnlActions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDealerConnectionReturnOptions"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlActions.ResumeLayout(False)
        Me.pnlReturn.ResumeLayout(False)
        Me.pnlReturn.PerformLayout()
        Me.pnlReturnOption.ResumeLayout(False)
        Me.pnlReturnOption.PerformLayout()
        Me.pnlExchange.ResumeLayout(False)
        Me.pnlExchange.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlActions As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlReturn As System.Windows.Forms.Panel
    Friend WithEvents chkReturnAll As System.Windows.Forms.CheckBox
    Friend WithEvents dtpDisconnectedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlReturnOption As System.Windows.Forms.Panel
    Friend WithEvents pnlExchange As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtServiceProvider As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNetwork As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDealer As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtReturnTrackableNo As System.Windows.Forms.TextBox
    Friend WithEvents txtReturnProductName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnExchangeProductSearch As System.Windows.Forms.Button
    Friend WithEvents btnScanItem As System.Windows.Forms.Button
    Friend WithEvents lblTrackableNo As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtExchangeTrackableItem As System.Windows.Forms.TextBox
    Friend WithEvents txtReturnProductCode As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtExchangeProductCode As System.Windows.Forms.TextBox
    Friend WithEvents txtExchangeProductName As System.Windows.Forms.TextBox
    Friend WithEvents cboExchangeProductName As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpConnectedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
End Class
