<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceBookSearch
    Inherits Calritro.View.Common.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceBookSearch))
        Me.pnlSimpleSearch = New System.Windows.Forms.Panel()
        Me.cboNetwork = New System.Windows.Forms.ComboBox()
        Me.lblNetwork = New System.Windows.Forms.Label()
        Me.cboPriceBookCategory = New System.Windows.Forms.ComboBox()
        Me.lblEffectiveFrom = New System.Windows.Forms.Label()
        Me.dtpEffectiveDate = New System.Windows.Forms.DateTimePicker()
        Me.lblPriceBookCategory = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.pnlAdvanced = New System.Windows.Forms.Panel()
        Me.chkEffectivePriceBook = New System.Windows.Forms.CheckBox()
        Me.lblEffectivePriceBook = New System.Windows.Forms.Label()
        Me.lblOnlyActive = New System.Windows.Forms.Label()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.txtPriceBookName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlTopSeperator = New System.Windows.Forms.Panel()
        Me.lblSeperator = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlBottomSeperator = New System.Windows.Forms.Panel()
        Me.lblBottomSeperator = New System.Windows.Forms.Label()
        Me.pnlCenter = New System.Windows.Forms.Panel()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.pnlSelectOptions = New System.Windows.Forms.Panel()
        Me.lnkShowAll = New System.Windows.Forms.LinkLabel()
        Me.lblTotalRow = New System.Windows.Forms.Label()
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.pnlSimpleSearch.SuspendLayout()
        Me.pnlAdvanced.SuspendLayout()
        Me.pnlTopSeperator.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlBottomSeperator.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSelectOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSimpleSearch
        '
        Me.pnlSimpleSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlSimpleSearch.Controls.Add(Me.cboNetwork)
        Me.pnlSimpleSearch.Controls.Add(Me.lblNetwork)
        Me.pnlSimpleSearch.Controls.Add(Me.cboPriceBookCategory)
        Me.pnlSimpleSearch.Controls.Add(Me.lblEffectiveFrom)
        Me.pnlSimpleSearch.Controls.Add(Me.dtpEffectiveDate)
        Me.pnlSimpleSearch.Controls.Add(Me.lblPriceBookCategory)
        Me.pnlSimpleSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSimpleSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSimpleSearch.Name = "pnlSimpleSearch"
        Me.pnlSimpleSearch.Size = New System.Drawing.Size(776, 72)
        Me.pnlSimpleSearch.TabIndex = 0
        '
        'cboNetwork
        '
        Me.cboNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNetwork.FormattingEnabled = True
        Me.cboNetwork.Location = New System.Drawing.Point(189, 45)
        Me.cboNetwork.Name = "cboNetwork"
        Me.cboNetwork.Size = New System.Drawing.Size(187, 21)
        Me.cboNetwork.TabIndex = 28
        '
        'lblNetwork
        '
        Me.lblNetwork.AutoSize = True
        Me.lblNetwork.Location = New System.Drawing.Point(13, 40)
        Me.lblNetwork.Name = "lblNetwork"
        Me.lblNetwork.Size = New System.Drawing.Size(47, 13)
        Me.lblNetwork.TabIndex = 27
        Me.lblNetwork.Text = "Network"
        '
        'cboPriceBookCategory
        '
        Me.cboPriceBookCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceBookCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboPriceBookCategory.Location = New System.Drawing.Point(189, 12)
        Me.cboPriceBookCategory.MaxDropDownItems = 100
        Me.cboPriceBookCategory.Name = "cboPriceBookCategory"
        Me.cboPriceBookCategory.Size = New System.Drawing.Size(187, 21)
        Me.cboPriceBookCategory.TabIndex = 0
        '
        'lblEffectiveFrom
        '
        Me.lblEffectiveFrom.Location = New System.Drawing.Point(402, 15)
        Me.lblEffectiveFrom.Name = "lblEffectiveFrom"
        Me.lblEffectiveFrom.Size = New System.Drawing.Size(163, 16)
        Me.lblEffectiveFrom.TabIndex = 26
        Me.lblEffectiveFrom.Text = "Effective From:"
        '
        'dtpEffectiveDate
        '
        Me.dtpEffectiveDate.Checked = False
        Me.dtpEffectiveDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffectiveDate.Location = New System.Drawing.Point(576, 16)
        Me.dtpEffectiveDate.Name = "dtpEffectiveDate"
        Me.dtpEffectiveDate.ShowCheckBox = True
        Me.dtpEffectiveDate.Size = New System.Drawing.Size(180, 21)
        Me.dtpEffectiveDate.TabIndex = 2
        '
        'lblPriceBookCategory
        '
        Me.lblPriceBookCategory.Location = New System.Drawing.Point(12, 12)
        Me.lblPriceBookCategory.Name = "lblPriceBookCategory"
        Me.lblPriceBookCategory.Size = New System.Drawing.Size(171, 16)
        Me.lblPriceBookCategory.TabIndex = 0
        Me.lblPriceBookCategory.Text = "Price Book Category:"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = My.Resources.Resources.ss_sub_preview
        Me.btnSearch.Location = New System.Drawing.Point(652, 6)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.BackColor = System.Drawing.Color.Transparent
        Me.pnlAdvanced.Controls.Add(Me.chkEffectivePriceBook)
        Me.pnlAdvanced.Controls.Add(Me.lblEffectivePriceBook)
        Me.pnlAdvanced.Controls.Add(Me.lblOnlyActive)
        Me.pnlAdvanced.Controls.Add(Me.btnSearch)
        Me.pnlAdvanced.Controls.Add(Me.chkActive)
        Me.pnlAdvanced.Controls.Add(Me.txtPriceBookName)
        Me.pnlAdvanced.Controls.Add(Me.Label1)
        Me.pnlAdvanced.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAdvanced.Location = New System.Drawing.Point(0, 72)
        Me.pnlAdvanced.Name = "pnlAdvanced"
        Me.pnlAdvanced.Size = New System.Drawing.Size(776, 55)
        Me.pnlAdvanced.TabIndex = 1
        '
        'chkEffectivePriceBook
        '
        Me.chkEffectivePriceBook.AutoSize = True
        Me.chkEffectivePriceBook.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEffectivePriceBook.Checked = True
        Me.chkEffectivePriceBook.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEffectivePriceBook.Location = New System.Drawing.Point(432, 33)
        Me.chkEffectivePriceBook.Name = "chkEffectivePriceBook"
        Me.chkEffectivePriceBook.Size = New System.Drawing.Size(15, 14)
        Me.chkEffectivePriceBook.TabIndex = 30
        Me.chkEffectivePriceBook.UseVisualStyleBackColor = False
        '
        'lblEffectivePriceBook
        '
        Me.lblEffectivePriceBook.Location = New System.Drawing.Point(281, 35)
        Me.lblEffectivePriceBook.Name = "lblEffectivePriceBook"
        Me.lblEffectivePriceBook.Size = New System.Drawing.Size(171, 14)
        Me.lblEffectivePriceBook.TabIndex = 29
        Me.lblEffectivePriceBook.Text = "Effective Price Book"
        '
        'lblOnlyActive
        '
        Me.lblOnlyActive.Location = New System.Drawing.Point(12, 35)
        Me.lblOnlyActive.Name = "lblOnlyActive"
        Me.lblOnlyActive.Size = New System.Drawing.Size(171, 14)
        Me.lblOnlyActive.TabIndex = 28
        Me.lblOnlyActive.Text = "Active:"
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(189, 35)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(15, 14)
        Me.chkActive.TabIndex = 1
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'txtPriceBookName
        '
        Me.txtPriceBookName.Location = New System.Drawing.Point(189, 6)
        Me.txtPriceBookName.Name = "txtPriceBookName"
        Me.txtPriceBookName.Size = New System.Drawing.Size(187, 21)
        Me.txtPriceBookName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(171, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Price Book Name:"
        '
        'pnlTopSeperator
        '
        Me.pnlTopSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlTopSeperator.Controls.Add(Me.lblSeperator)
        Me.pnlTopSeperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopSeperator.Location = New System.Drawing.Point(0, 127)
        Me.pnlTopSeperator.Name = "pnlTopSeperator"
        Me.pnlTopSeperator.Size = New System.Drawing.Size(776, 10)
        Me.pnlTopSeperator.TabIndex = 2
        '
        'lblSeperator
        '
        Me.lblSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeperator.Location = New System.Drawing.Point(7, 4)
        Me.lblSeperator.Name = "lblSeperator"
        Me.lblSeperator.Size = New System.Drawing.Size(762, 2)
        Me.lblSeperator.TabIndex = 23
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnSelect)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 494)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(776, 47)
        Me.pnlBottom.TabIndex = 4
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackgroundImage = CType(resources.GetObject("btnSelect.BackgroundImage"), System.Drawing.Image)
        Me.btnSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelect.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSelect.Image = My.Resources.Resources.ss_sub_ok
        Me.btnSelect.Location = New System.Drawing.Point(576, 4)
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
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = My.Resources.Resources.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(674, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlBottomSeperator
        '
        Me.pnlBottomSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottomSeperator.Controls.Add(Me.lblBottomSeperator)
        Me.pnlBottomSeperator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottomSeperator.Location = New System.Drawing.Point(0, 484)
        Me.pnlBottomSeperator.Name = "pnlBottomSeperator"
        Me.pnlBottomSeperator.Size = New System.Drawing.Size(776, 10)
        Me.pnlBottomSeperator.TabIndex = 4
        '
        'lblBottomSeperator
        '
        Me.lblBottomSeperator.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.lblBottomSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBottomSeperator.Location = New System.Drawing.Point(7, 3)
        Me.lblBottomSeperator.Name = "lblBottomSeperator"
        Me.lblBottomSeperator.Size = New System.Drawing.Size(762, 2)
        Me.lblBottomSeperator.TabIndex = 23
        '
        'pnlCenter
        '
        Me.pnlCenter.BackColor = System.Drawing.Color.Transparent
        Me.pnlCenter.Controls.Add(Me.dgvDetails)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 137)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(776, 307)
        Me.pnlCenter.TabIndex = 2
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(12, 0)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(752, 301)
        Me.dgvDetails.TabIndex = 0
        '
        'pnlSelectOptions
        '
        Me.pnlSelectOptions.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelectOptions.Controls.Add(Me.lnkShowAll)
        Me.pnlSelectOptions.Controls.Add(Me.lblTotalRow)
        Me.pnlSelectOptions.Controls.Add(Me.lnkSelectNone)
        Me.pnlSelectOptions.Controls.Add(Me.lnkSelectAll)
        Me.pnlSelectOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSelectOptions.Location = New System.Drawing.Point(0, 444)
        Me.pnlSelectOptions.Name = "pnlSelectOptions"
        Me.pnlSelectOptions.Size = New System.Drawing.Size(776, 40)
        Me.pnlSelectOptions.TabIndex = 6
        '
        'lnkShowAll
        '
        Me.lnkShowAll.AutoSize = True
        Me.lnkShowAll.Location = New System.Drawing.Point(692, 4)
        Me.lnkShowAll.Name = "lnkShowAll"
        Me.lnkShowAll.Size = New System.Drawing.Size(47, 13)
        Me.lnkShowAll.TabIndex = 3
        Me.lnkShowAll.TabStop = True
        Me.lnkShowAll.Text = "Show All"
        '
        'lblTotalRow
        '
        Me.lblTotalRow.AutoSize = True
        Me.lblTotalRow.Location = New System.Drawing.Point(16, 4)
        Me.lblTotalRow.Name = "lblTotalRow"
        Me.lblTotalRow.Size = New System.Drawing.Size(0, 13)
        Me.lblTotalRow.TabIndex = 2
        '
        'lnkSelectNone
        '
        Me.lnkSelectNone.AutoSize = True
        Me.lnkSelectNone.Location = New System.Drawing.Point(68, 20)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Size = New System.Drawing.Size(64, 13)
        Me.lnkSelectNone.TabIndex = 1
        Me.lnkSelectNone.TabStop = True
        Me.lnkSelectNone.Text = "Select None"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.AutoSize = True
        Me.lnkSelectAll.Location = New System.Drawing.Point(12, 20)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Size = New System.Drawing.Size(50, 13)
        Me.lnkSelectAll.TabIndex = 0
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select All"
        '
        'frmPriceBookSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 541)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlSelectOptions)
        Me.Controls.Add(Me.pnlBottomSeperator)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTopSeperator)
        Me.Controls.Add(Me.pnlAdvanced)
        Me.Controls.Add(Me.pnlSimpleSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmPriceBookSearch"
        Me.Text = "price book search"
        Me.pnlSimpleSearch.ResumeLayout(False)
        Me.pnlSimpleSearch.PerformLayout()
        Me.pnlAdvanced.ResumeLayout(False)
        Me.pnlAdvanced.PerformLayout()
        Me.pnlTopSeperator.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottomSeperator.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSelectOptions.ResumeLayout(False)
        Me.pnlSelectOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSimpleSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents lblPriceBookCategory As System.Windows.Forms.Label
    Friend WithEvents cboPriceBookCategory As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPriceBookName As System.Windows.Forms.TextBox
    Friend WithEvents dtpEffectiveDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEffectiveFrom As System.Windows.Forms.Label
    Friend WithEvents pnlTopSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblSeperator As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlBottomSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblBottomSeperator As System.Windows.Forms.Label
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents pnlSelectOptions As System.Windows.Forms.Panel
    Friend WithEvents lnkSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblOnlyActive As System.Windows.Forms.Label
    Friend WithEvents cboNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents lblNetwork As System.Windows.Forms.Label
    Friend WithEvents chkEffectivePriceBook As System.Windows.Forms.CheckBox
    Friend WithEvents lblEffectivePriceBook As System.Windows.Forms.Label
    Friend WithEvents lblTotalRow As System.Windows.Forms.Label
    Friend WithEvents lnkShowAll As System.Windows.Forms.LinkLabel
End Class
