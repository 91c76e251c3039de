Imports Calritro.View.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreditResults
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

    Friend WithEvents Panel4 As System.Windows.Forms.Panel

    Friend WithEvents Panel3 As System.Windows.Forms.Panel

    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents pnlSearchCriteria As System.Windows.Forms.Panel
    Friend WithEvents cboCreditCheckStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblCreditChekStatus As System.Windows.Forms.Label
    Friend WithEvents cboConnected As System.Windows.Forms.ComboBox
    Friend WithEvents lblCampaignGroup As System.Windows.Forms.Label
    
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreditResults))
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.pnlSearchCriteria = New System.Windows.Forms.Panel()
        Me.btnSearchLoyaltyCustomer = New System.Windows.Forms.Button()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboConnectionType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboSite = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboConnected = New System.Windows.Forms.ComboBox()
        Me.lblCampaignGroup = New System.Windows.Forms.Label()
        Me.cboCreditCheckStatus = New System.Windows.Forms.ComboBox()
        Me.lblCreditChekStatus = New System.Windows.Forms.Label()
        Me.ilEmail = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel4.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnlSearchCriteria.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel4.Controls.Add(Me.dtpFromDate)
        Me.Panel4.Controls.Add(Me.dgvDetails)
        Me.Panel4.Controls.Add(Me.lblDateTo)
        Me.Panel4.Controls.Add(Me.lblDateFrom)
        Me.Panel4.Controls.Add(Me.dtpToDate)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(10, 105)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.Panel4.Size = New System.Drawing.Size(1009, 399)
        Me.Panel4.TabIndex = 200
        '
        'dtpFromDate
        '
        Me.dtpFromDate.Checked = False
        Me.dtpFromDate.CustomFormat = "dd MMM yyyy"
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(47, -304)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.ShowCheckBox = True
        Me.dtpFromDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpFromDate.TabIndex = 162
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.AllowUserToOrderColumns = True
        Me.dgvDetails.AllowUserToResizeRows = False
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(5, 6)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersVisible = False
        Me.dgvDetails.Size = New System.Drawing.Size(999, 387)
        Me.dgvDetails.TabIndex = 7
        '
        'lblDateTo
        '
        Me.lblDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateTo.Location = New System.Drawing.Point(-73, -274)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(58, 17)
        Me.lblDateTo.TabIndex = 165
        Me.lblDateTo.Text = "Date To:"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblDateFrom.Location = New System.Drawing.Point(-74, -301)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(82, 17)
        Me.lblDateFrom.TabIndex = 164
        Me.lblDateFrom.Text = "Date From:"
        '
        'dtpToDate
        '
        Me.dtpToDate.Checked = False
        Me.dtpToDate.CustomFormat = "dd MMM yyyy"
        Me.dtpToDate.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDate.Location = New System.Drawing.Point(47, -278)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.ShowCheckBox = True
        Me.dtpToDate.Size = New System.Drawing.Size(110, 21)
        Me.dtpToDate.TabIndex = 163
        '
        'Panel3
        '
        Me.Panel3.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Controls.Add(Me.btnRefresh)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(10, 504)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1009, 52)
        Me.Panel3.TabIndex = 201
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1005, 1)
        Me.GroupBox1.TabIndex = 158
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancel.Location = New System.Drawing.Point(891, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 40)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "  Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnRefresh.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnRefresh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Image = WinResourceFile.alert_refresh_btn
        Me.btnRefresh.Location = New System.Drawing.Point(773, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(112, 40)
        Me.btnRefresh.TabIndex = 10
        Me.btnRefresh.Text = "Refresh Credit Decision"
        Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlSearchCriteria
        '
        Me.pnlSearchCriteria.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSearchCriteria.Controls.Add(Me.btnSearchLoyaltyCustomer)
        Me.pnlSearchCriteria.Controls.Add(Me.dtpDateFrom)
        Me.pnlSearchCriteria.Controls.Add(Me.Label3)
        Me.pnlSearchCriteria.Controls.Add(Me.dtpDateTo)
        Me.pnlSearchCriteria.Controls.Add(Me.Label4)
        Me.pnlSearchCriteria.Controls.Add(Me.cboConnectionType)
        Me.pnlSearchCriteria.Controls.Add(Me.Label2)
        Me.pnlSearchCriteria.Controls.Add(Me.GroupBox2)
        Me.pnlSearchCriteria.Controls.Add(Me.cboSite)
        Me.pnlSearchCriteria.Controls.Add(Me.Label1)
        Me.pnlSearchCriteria.Controls.Add(Me.cboConnected)
        Me.pnlSearchCriteria.Controls.Add(Me.lblCampaignGroup)
        Me.pnlSearchCriteria.Controls.Add(Me.cboCreditCheckStatus)
        Me.pnlSearchCriteria.Controls.Add(Me.lblCreditChekStatus)
        Me.pnlSearchCriteria.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearchCriteria.Location = New System.Drawing.Point(10, 10)
        Me.pnlSearchCriteria.Name = "pnlSearchCriteria"
        Me.pnlSearchCriteria.Size = New System.Drawing.Size(1009, 95)
        Me.pnlSearchCriteria.TabIndex = 202
        '
        'btnSearchLoyaltyCustomer
        '
        Me.btnSearchLoyaltyCustomer.BackgroundImage = CType(resources.GetObject("btnSearchLoyaltyCustomer.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchLoyaltyCustomer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearchLoyaltyCustomer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchLoyaltyCustomer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearchLoyaltyCustomer.Image = WinResourceFile.ss_sub_ok
        Me.btnSearchLoyaltyCustomer.Location = New System.Drawing.Point(820, 37)
        Me.btnSearchLoyaltyCustomer.Name = "btnSearchLoyaltyCustomer"
        Me.btnSearchLoyaltyCustomer.Size = New System.Drawing.Size(112, 40)
        Me.btnSearchLoyaltyCustomer.TabIndex = 166
        Me.btnSearchLoyaltyCustomer.Text = "Search"
        Me.btnSearchLoyaltyCustomer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Checked = False
        Me.dtpDateFrom.CustomFormat = "dd MMM yyyy"
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateFrom.Location = New System.Drawing.Point(144, 6)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.ShowCheckBox = True
        Me.dtpDateFrom.Size = New System.Drawing.Size(184, 21)
        Me.dtpDateFrom.TabIndex = 162
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(115, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 17)
        Me.Label3.TabIndex = 165
        Me.Label3.Text = "To:"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Checked = False
        Me.dtpDateTo.CustomFormat = "dd MMM yyyy"
        Me.dtpDateTo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTo.Location = New System.Drawing.Point(144, 32)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.ShowCheckBox = True
        Me.dtpDateTo.Size = New System.Drawing.Size(184, 21)
        Me.dtpDateTo.TabIndex = 163
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(1, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 17)
        Me.Label4.TabIndex = 164
        Me.Label4.Text = "Credit Checked Date From:"
        '
        'cboConnectionType
        '
        Me.cboConnectionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnectionType.Location = New System.Drawing.Point(554, 56)
        Me.cboConnectionType.Name = "cboConnectionType"
        Me.cboConnectionType.Size = New System.Drawing.Size(192, 21)
        Me.cboConnectionType.TabIndex = 160
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(427, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(133, 17)
        Me.Label2.TabIndex = 161
        Me.Label2.Text = "Connection Type:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(1, 115)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1005, 1)
        Me.GroupBox2.TabIndex = 159
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'cboSite
        '
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.Location = New System.Drawing.Point(144, 59)
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(184, 21)
        Me.cboSite.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 17)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Site:"
        '
        'cboConnected
        '
        Me.cboConnected.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnected.Location = New System.Drawing.Point(554, 31)
        Me.cboConnected.Name = "cboConnected"
        Me.cboConnected.Size = New System.Drawing.Size(192, 21)
        Me.cboConnected.TabIndex = 4
        '
        'lblCampaignGroup
        '
        Me.lblCampaignGroup.Location = New System.Drawing.Point(426, 34)
        Me.lblCampaignGroup.Name = "lblCampaignGroup"
        Me.lblCampaignGroup.Size = New System.Drawing.Size(133, 17)
        Me.lblCampaignGroup.TabIndex = 54
        Me.lblCampaignGroup.Text = "Connected?:"
        '
        'cboCreditCheckStatus
        '
        Me.cboCreditCheckStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCreditCheckStatus.Location = New System.Drawing.Point(554, 6)
        Me.cboCreditCheckStatus.Name = "cboCreditCheckStatus"
        Me.cboCreditCheckStatus.Size = New System.Drawing.Size(192, 21)
        Me.cboCreditCheckStatus.TabIndex = 2
        '
        'lblCreditChekStatus
        '
        Me.lblCreditChekStatus.Location = New System.Drawing.Point(426, 9)
        Me.lblCreditChekStatus.Name = "lblCreditChekStatus"
        Me.lblCreditChekStatus.Size = New System.Drawing.Size(133, 17)
        Me.lblCreditChekStatus.TabIndex = 45
        Me.lblCreditChekStatus.Text = "Credit Check Status:"
        '
        'ilEmail
        '
        Me.ilEmail.ImageStream = CType(resources.GetObject("ilEmail.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilEmail.TransparentColor = System.Drawing.Color.Transparent
        Me.ilEmail.Images.SetKeyName(0, "blank.bmp")
        Me.ilEmail.Images.SetKeyName(1, "mail.png")
        '
        'frmCreditResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1029, 566)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnlSearchCriteria)
        Me.Name = "frmCreditResults"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "credit results"
        Me.Panel4.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.pnlSearchCriteria.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents cboSite As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboConnectionType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ilEmail As System.Windows.Forms.ImageList
    Friend WithEvents btnSearchLoyaltyCustomer As System.Windows.Forms.Button
End Class
