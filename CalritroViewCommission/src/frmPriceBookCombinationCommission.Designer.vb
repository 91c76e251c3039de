<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceBookCombinationCommission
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceBookCombinationCommission))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblPriceBook = New System.Windows.Forms.Label
        Me.pnlTopSeperator = New System.Windows.Forms.Panel
        Me.lblSeperator = New System.Windows.Forms.Label
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.rbHandsetTariff = New System.Windows.Forms.RadioButton
        Me.rbTariffHandset = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboConnectionType = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtHandsetName = New System.Windows.Forms.TextBox
        Me.cboTariffCategory = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkOnlyActive = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboHandsetCategory = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTariffName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnImport = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlCenter = New System.Windows.Forms.Panel
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.pnlTop.SuspendLayout()
        Me.pnlTopSeperator.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblHeader)
        Me.pnlTop.Controls.Add(Me.lblPriceBook)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(846, 52)
        Me.pnlTop.TabIndex = 0
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.Location = New System.Drawing.Point(9, 34)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(820, 18)
        Me.lblHeader.TabIndex = 19
        Me.lblHeader.Text = "Category:"
        '
        'lblPriceBook
        '
        Me.lblPriceBook.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceBook.Location = New System.Drawing.Point(9, 9)
        Me.lblPriceBook.Name = "lblPriceBook"
        Me.lblPriceBook.Size = New System.Drawing.Size(486, 21)
        Me.lblPriceBook.TabIndex = 2
        Me.lblPriceBook.Text = "Price Book"
        '
        'pnlTopSeperator
        '
        Me.pnlTopSeperator.BackColor = System.Drawing.Color.Transparent
        Me.pnlTopSeperator.Controls.Add(Me.lblSeperator)
        Me.pnlTopSeperator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopSeperator.Location = New System.Drawing.Point(0, 52)
        Me.pnlTopSeperator.Name = "pnlTopSeperator"
        Me.pnlTopSeperator.Size = New System.Drawing.Size(846, 10)
        Me.pnlTopSeperator.TabIndex = 5
        '
        'lblSeperator
        '
        Me.lblSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeperator.Location = New System.Drawing.Point(7, 4)
        Me.lblSeperator.Name = "lblSeperator"
        Me.lblSeperator.Size = New System.Drawing.Size(834, 2)
        Me.lblSeperator.TabIndex = 23
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearch.Controls.Add(Me.rbHandsetTariff)
        Me.pnlSearch.Controls.Add(Me.rbTariffHandset)
        Me.pnlSearch.Controls.Add(Me.Label7)
        Me.pnlSearch.Controls.Add(Me.cboConnectionType)
        Me.pnlSearch.Controls.Add(Me.Label6)
        Me.pnlSearch.Controls.Add(Me.txtHandsetName)
        Me.pnlSearch.Controls.Add(Me.cboTariffCategory)
        Me.pnlSearch.Controls.Add(Me.Label5)
        Me.pnlSearch.Controls.Add(Me.chkOnlyActive)
        Me.pnlSearch.Controls.Add(Me.Label4)
        Me.pnlSearch.Controls.Add(Me.Label3)
        Me.pnlSearch.Controls.Add(Me.cboHandsetCategory)
        Me.pnlSearch.Controls.Add(Me.Label2)
        Me.pnlSearch.Controls.Add(Me.txtTariffName)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.btnSearch)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 62)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(846, 85)
        Me.pnlSearch.TabIndex = 1
        '
        'rbHandsetTariff
        '
        Me.rbHandsetTariff.Location = New System.Drawing.Point(737, 59)
        Me.rbHandsetTariff.Name = "rbHandsetTariff"
        Me.rbHandsetTariff.Size = New System.Drawing.Size(106, 19)
        Me.rbHandsetTariff.TabIndex = 7
        Me.rbHandsetTariff.Text = "Handset/Tariff"
        Me.rbHandsetTariff.UseVisualStyleBackColor = True
        '
        'rbTariffHandset
        '
        Me.rbTariffHandset.Checked = True
        Me.rbTariffHandset.Location = New System.Drawing.Point(632, 59)
        Me.rbTariffHandset.Name = "rbTariffHandset"
        Me.rbTariffHandset.Size = New System.Drawing.Size(101, 19)
        Me.rbTariffHandset.TabIndex = 6
        Me.rbTariffHandset.TabStop = True
        Me.rbTariffHandset.Text = "Tariff/Handset"
        Me.rbTariffHandset.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(564, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 1021
        Me.Label7.Text = "View as:"
        '
        'cboConnectionType
        '
        Me.cboConnectionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnectionType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboConnectionType.Location = New System.Drawing.Point(146, 59)
        Me.cboConnectionType.MaxDropDownItems = 100
        Me.cboConnectionType.Name = "cboConnectionType"
        Me.cboConnectionType.Size = New System.Drawing.Size(200, 21)
        Me.cboConnectionType.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 13)
        Me.Label6.TabIndex = 1019
        Me.Label6.Text = "Connection Type:"
        '
        'txtHandsetName
        '
        Me.txtHandsetName.Location = New System.Drawing.Point(514, 32)
        Me.txtHandsetName.Name = "txtHandsetName"
        Me.txtHandsetName.Size = New System.Drawing.Size(200, 21)
        Me.txtHandsetName.TabIndex = 4
        '
        'cboTariffCategory
        '
        Me.cboTariffCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTariffCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboTariffCategory.Location = New System.Drawing.Point(146, 5)
        Me.cboTariffCategory.MaxDropDownItems = 100
        Me.cboTariffCategory.Name = "cboTariffCategory"
        Me.cboTariffCategory.Size = New System.Drawing.Size(200, 21)
        Me.cboTariffCategory.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(377, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(131, 13)
        Me.Label5.TabIndex = 1016
        Me.Label5.Text = "Only Active:"
        '
        'chkOnlyActive
        '
        Me.chkOnlyActive.AutoSize = True
        Me.chkOnlyActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOnlyActive.Checked = True
        Me.chkOnlyActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOnlyActive.Location = New System.Drawing.Point(514, 62)
        Me.chkOnlyActive.Name = "chkOnlyActive"
        Me.chkOnlyActive.Size = New System.Drawing.Size(15, 14)
        Me.chkOnlyActive.TabIndex = 5
        Me.chkOnlyActive.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(377, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 1014
        Me.Label4.Text = "Handset Name:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(377, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 13)
        Me.Label3.TabIndex = 1013
        Me.Label3.Text = "Tariff Name:"
        '
        'cboHandsetCategory
        '
        Me.cboHandsetCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHandsetCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboHandsetCategory.Location = New System.Drawing.Point(146, 32)
        Me.cboHandsetCategory.MaxDropDownItems = 100
        Me.cboHandsetCategory.Name = "cboHandsetCategory"
        Me.cboHandsetCategory.Size = New System.Drawing.Size(200, 21)
        Me.cboHandsetCategory.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 13)
        Me.Label2.TabIndex = 1011
        Me.Label2.Text = "Handset Category:"
        '
        'txtTariffName
        '
        Me.txtTariffName.Location = New System.Drawing.Point(514, 5)
        Me.txtTariffName.Name = "txtTariffName"
        Me.txtTariffName.Size = New System.Drawing.Size(200, 21)
        Me.txtTariffName.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 13)
        Me.Label1.TabIndex = 1009
        Me.Label1.Text = "Tariff Category:"
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = CType(resources.GetObject("btnSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Image = My.Resources.Resources.ss_sub_preview
        Me.btnSearch.Location = New System.Drawing.Point(737, 5)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnSearch.TabIndex = 8
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnImport)
        Me.pnlBottom.Controls.Add(Me.btnExport)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 569)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(846, 54)
        Me.pnlBottom.TabIndex = 3
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.BackgroundImage = CType(resources.GetObject("btnImport.BackgroundImage"), System.Drawing.Image)
        Me.btnImport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnImport.Image = My.Resources.Resources.document_down
        Me.btnImport.Location = New System.Drawing.Point(552, 8)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(90, 38)
        Me.btnImport.TabIndex = 0
        Me.btnImport.Text = "Import"
        Me.btnImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackgroundImage = CType(resources.GetObject("btnExport.BackgroundImage"), System.Drawing.Image)
        Me.btnExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExport.Image = My.Resources.Resources.export_data
        Me.btnExport.Location = New System.Drawing.Point(648, 8)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 38)
        Me.btnExport.TabIndex = 1
        Me.btnExport.Text = "Export"
        Me.btnExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Image = My.Resources.Resources.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(744, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlCenter
        '
        Me.pnlCenter.BackColor = System.Drawing.Color.Transparent
        Me.pnlCenter.Controls.Add(Me.dgvDetails)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 147)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(846, 422)
        Me.pnlCenter.TabIndex = 2
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(12, 6)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(822, 410)
        Me.dgvDetails.TabIndex = 0
        '
        'frmPriceBookCombinationCommission
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(846, 623)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlTopSeperator)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmPriceBookCombinationCommission"
        Me.Text = "Commission Matrix"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTopSeperator.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblPriceBook As System.Windows.Forms.Label
    Friend WithEvents pnlTopSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblSeperator As System.Windows.Forms.Label
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents txtHandsetName As System.Windows.Forms.TextBox
    Friend WithEvents cboTariffCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkOnlyActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboHandsetCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTariffName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents rbHandsetTariff As System.Windows.Forms.RadioButton
    Friend WithEvents rbTariffHandset As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboConnectionType As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Protected Friend WithEvents btnImport As System.Windows.Forms.Button
    Protected Friend WithEvents btnExport As System.Windows.Forms.Button
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
End Class
