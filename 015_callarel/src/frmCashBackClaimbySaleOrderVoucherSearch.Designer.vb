<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCashBackClaimbySaleOrderVoucherSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCashBackClaimbySaleOrderVoucherSearch))
        Me.cmbPaymentStatus = New System.Windows.Forms.ComboBox()
        Me.pnlAdvanced = New System.Windows.Forms.Panel()
        Me.dtpDueDateTo = New System.Windows.Forms.DateTimePicker()
        Me.cmbChannel = New System.Windows.Forms.ComboBox()
        Me.dtpDueDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtVoucherReference = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.pnlAction = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTotalPaid = New System.Windows.Forms.Label()
        Me.lblTotalIssued = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSearchMode = New System.Windows.Forms.LinkLabel()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.txtSaleOrderReference = New System.Windows.Forms.TextBox()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.dgResult = New System.Windows.Forms.DataGridView()
        Me.pnlAdvanced.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlData.SuspendLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbPaymentStatus
        '
        Me.cmbPaymentStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaymentStatus.Location = New System.Drawing.Point(368, 45)
        Me.cmbPaymentStatus.Name = "cmbPaymentStatus"
        Me.cmbPaymentStatus.Size = New System.Drawing.Size(154, 21)
        Me.cmbPaymentStatus.TabIndex = 42
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvanced.Controls.Add(Me.dtpDueDateTo)
        Me.pnlAdvanced.Controls.Add(Me.cmbChannel)
        Me.pnlAdvanced.Controls.Add(Me.dtpDueDateFrom)
        Me.pnlAdvanced.Controls.Add(Me.Label6)
        Me.pnlAdvanced.Controls.Add(Me.Label8)
        Me.pnlAdvanced.Controls.Add(Me.Label9)
        Me.pnlAdvanced.Controls.Add(Me.txtVoucherReference)
        Me.pnlAdvanced.Controls.Add(Me.Label2)
        Me.pnlAdvanced.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvanced.Location = New System.Drawing.Point(0, 99)
        Me.pnlAdvanced.Name = "pnlAdvanced"
        Me.pnlAdvanced.Size = New System.Drawing.Size(720, 62)
        Me.pnlAdvanced.TabIndex = 7
        Me.pnlAdvanced.Visible = False
        '
        'dtpDueDateTo
        '
        Me.dtpDueDateTo.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDueDateTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDueDateTo.Location = New System.Drawing.Point(368, 4)
        Me.dtpDueDateTo.Name = "dtpDueDateTo"
        Me.dtpDueDateTo.ShowCheckBox = True
        Me.dtpDueDateTo.Size = New System.Drawing.Size(154, 21)
        Me.dtpDueDateTo.TabIndex = 66
        Me.dtpDueDateTo.Value = New Date(2006, 1, 6, 15, 28, 0, 0)
        '
        'cmbChannel
        '
        Me.cmbChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChannel.Location = New System.Drawing.Point(368, 32)
        Me.cmbChannel.Name = "cmbChannel"
        Me.cmbChannel.Size = New System.Drawing.Size(154, 21)
        Me.cmbChannel.TabIndex = 44
        '
        'dtpDueDateFrom
        '
        Me.dtpDueDateFrom.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDueDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDueDateFrom.Location = New System.Drawing.Point(116, 6)
        Me.dtpDueDateFrom.Name = "dtpDueDateFrom"
        Me.dtpDueDateFrom.ShowCheckBox = True
        Me.dtpDueDateFrom.Size = New System.Drawing.Size(147, 21)
        Me.dtpDueDateFrom.TabIndex = 65
        Me.dtpDueDateFrom.Value = New Date(2006, 1, 6, 15, 28, 0, 0)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(270, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 13)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "To:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(269, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Channel:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 13)
        Me.Label9.TabIndex = 63
        Me.Label9.Text = "Due Date From:"
        '
        'txtVoucherReference
        '
        Me.txtVoucherReference.Location = New System.Drawing.Point(116, 32)
        Me.txtVoucherReference.MaxLength = 50
        Me.txtVoucherReference.Name = "txtVoucherReference"
        Me.txtVoucherReference.Size = New System.Drawing.Size(147, 21)
        Me.txtVoucherReference.TabIndex = 24
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Voucher Reference :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(270, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 13)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "Voucher Status:"
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDate.Location = New System.Drawing.Point(116, 72)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.ShowCheckBox = True
        Me.dtpFromDate.Size = New System.Drawing.Size(147, 21)
        Me.dtpFromDate.TabIndex = 39
        Me.dtpFromDate.Value = New Date(2006, 1, 6, 15, 28, 0, 0)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Due as at:"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = Global.callarel.My.Resources.WinResourceFile.ss_inner_button_click
        Me.btnSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Image = Global.callarel.My.Resources.WinResourceFile.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(530, 16)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 38)
        Me.btnSelect.TabIndex = 7
        Me.btnSelect.Text = "Select"
        Me.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = System.Drawing.Color.Transparent
        Me.pnlAction.Controls.Add(Me.Label11)
        Me.pnlAction.Controls.Add(Me.Label10)
        Me.pnlAction.Controls.Add(Me.lblTotalPaid)
        Me.pnlAction.Controls.Add(Me.lblTotalIssued)
        Me.pnlAction.Controls.Add(Me.btnSelect)
        Me.pnlAction.Controls.Add(Me.btnClose)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(0, 448)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(720, 64)
        Me.pnlAction.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(3, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(125, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Total Cash Back  Issued:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(3, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Total Cash Back Paid:"
        '
        'lblTotalPaid
        '
        Me.lblTotalPaid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPaid.ForeColor = System.Drawing.Color.Black
        Me.lblTotalPaid.Location = New System.Drawing.Point(152, 32)
        Me.lblTotalPaid.Name = "lblTotalPaid"
        Me.lblTotalPaid.Size = New System.Drawing.Size(100, 20)
        Me.lblTotalPaid.TabIndex = 0
        Me.lblTotalPaid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalIssued
        '
        Me.lblTotalIssued.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalIssued.ForeColor = System.Drawing.Color.Black
        Me.lblTotalIssued.Location = New System.Drawing.Point(152, 6)
        Me.lblTotalIssued.Name = "lblTotalIssued"
        Me.lblTotalIssued.Size = New System.Drawing.Size(100, 20)
        Me.lblTotalIssued.TabIndex = 1
        Me.lblTotalIssued.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = Global.callarel.My.Resources.WinResourceFile.ss_inner_button_click
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = Global.callarel.My.Resources.WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(626, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSearchMode
        '
        Me.btnSearchMode.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSearchMode.Location = New System.Drawing.Point(601, 74)
        Me.btnSearchMode.Name = "btnSearchMode"
        Me.btnSearchMode.Size = New System.Drawing.Size(113, 18)
        Me.btnSearchMode.TabIndex = 62
        Me.btnSearchMode.TabStop = True
        Me.btnSearchMode.Text = "Advanced Search >>"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(368, 15)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(154, 21)
        Me.txtName.TabIndex = 3
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(116, 45)
        Me.txtPostCode.MaxLength = 20
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(147, 21)
        Me.txtPostCode.TabIndex = 1
        '
        'txtSaleOrderReference
        '
        Me.txtSaleOrderReference.AcceptsTab = True
        Me.txtSaleOrderReference.Location = New System.Drawing.Point(116, 15)
        Me.txtSaleOrderReference.MaxLength = 50
        Me.txtSaleOrderReference.Name = "txtSaleOrderReference"
        Me.txtSaleOrderReference.Size = New System.Drawing.Size(147, 21)
        Me.txtSaleOrderReference.TabIndex = 0
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearch.Controls.Add(Me.cmbPaymentStatus)
        Me.pnlSearch.Controls.Add(Me.btnSearchMode)
        Me.pnlSearch.Controls.Add(Me.Label7)
        Me.pnlSearch.Controls.Add(Me.txtName)
        Me.pnlSearch.Controls.Add(Me.txtPostCode)
        Me.pnlSearch.Controls.Add(Me.dtpFromDate)
        Me.pnlSearch.Controls.Add(Me.txtSaleOrderReference)
        Me.pnlSearch.Controls.Add(Me.Label5)
        Me.pnlSearch.Controls.Add(Me.Label4)
        Me.pnlSearch.Controls.Add(Me.Label3)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.btnSearch)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(720, 99)
        Me.pnlSearch.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Post Code:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(269, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Customer Name: "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Sale Reference:"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = Global.callarel.My.Resources.WinResourceFile.ss_inner_button_click
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSearch.Location = New System.Drawing.Point(604, 4)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(84, 34)
        Me.btnSearch.TabIndex = 5
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlData
        '
        Me.pnlData.BackColor = System.Drawing.Color.Transparent
        Me.pnlData.Controls.Add(Me.dgResult)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 161)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlData.Size = New System.Drawing.Size(720, 287)
        Me.pnlData.TabIndex = 8
        '
        'dgResult
        '
        Me.dgResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgResult.Location = New System.Drawing.Point(2, 2)
        Me.dgResult.Name = "dgResult"
        Me.dgResult.Size = New System.Drawing.Size(716, 283)
        Me.dgResult.TabIndex = 0
        '
        'frmCashBackClaimbySaleOrderVoucherSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 512)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlAdvanced)
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.pnlSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmCashBackClaimbySaleOrderVoucherSearch"
        Me.Text = "frmCashBackClaimbySaleOrderVoucherSearch"
        Me.pnlAdvanced.ResumeLayout(False)
        Me.pnlAdvanced.PerformLayout()
        Me.pnlAction.ResumeLayout(False)
        Me.pnlAction.PerformLayout()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlData.ResumeLayout(False)
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbPaymentStatus As System.Windows.Forms.ComboBox
    Friend WithEvents pnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSearchMode As System.Windows.Forms.LinkLabel
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents txtSaleOrderReference As System.Windows.Forms.TextBox
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents cmbChannel As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtVoucherReference As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents dgResult As System.Windows.Forms.DataGridView
    Friend WithEvents dtpDueDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDueDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTotalIssued As System.Windows.Forms.Label
    Friend WithEvents lblTotalPaid As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
