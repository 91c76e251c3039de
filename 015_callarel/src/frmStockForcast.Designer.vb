<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockForcast
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockForcast))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtReorderDays = New NumericTextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbtnProductCategoryNo = New System.Windows.Forms.RadioButton
        Me.rbtnProductCategoryYes = New System.Windows.Forms.RadioButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkExcludeZeroBackorderQty = New System.Windows.Forms.CheckBox
        Me.chkExcludeZeroSuggestedQty = New System.Windows.Forms.CheckBox
        Me.rbtNo = New System.Windows.Forms.RadioButton
        Me.rbtYes = New System.Windows.Forms.RadioButton
        Me.cmbReordCategory = New System.Windows.Forms.ComboBox
        Me.cmbReordDept = New System.Windows.Forms.ComboBox
        Me.cmbReordSupplier = New System.Windows.Forms.ComboBox
        Me.cmbReordSite = New System.Windows.Forms.ComboBox
        Me.cmbReordRegion = New System.Windows.Forms.ComboBox
        Me.cmbReordDays = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnExport = New System.Windows.Forms.Button
        Me.dgvExport = New System.Windows.Forms.DataGridView
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(10, 179)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(610, 1)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(530, 188)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Image = WinResourceFile.ss_m_icon_Text_Invoice
        Me.btnPrint.Location = New System.Drawing.Point(430, 188)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 9
        Me.btnPrint.Text = "View Report"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtReorderDays)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.chkExcludeZeroBackorderQty)
        Me.GroupBox1.Controls.Add(Me.chkExcludeZeroSuggestedQty)
        Me.GroupBox1.Controls.Add(Me.rbtNo)
        Me.GroupBox1.Controls.Add(Me.rbtYes)
        Me.GroupBox1.Controls.Add(Me.cmbReordCategory)
        Me.GroupBox1.Controls.Add(Me.cmbReordDept)
        Me.GroupBox1.Controls.Add(Me.cmbReordSupplier)
        Me.GroupBox1.Controls.Add(Me.cmbReordSite)
        Me.GroupBox1.Controls.Add(Me.cmbReordRegion)
        Me.GroupBox1.Controls.Add(Me.cmbReordDays)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(615, 172)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Report Filter"
        '
        'txtReorderDays
        '
        Me.txtReorderDays.Location = New System.Drawing.Point(388, 21)
        Me.txtReorderDays.MaxLength = 4
        Me.txtReorderDays.Name = "txtReorderDays"
        Me.txtReorderDays.Size = New System.Drawing.Size(60, 21)
        Me.txtReorderDays.TabIndex = 24
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbtnProductCategoryNo)
        Me.Panel1.Controls.Add(Me.rbtnProductCategoryYes)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Location = New System.Drawing.Point(268, 121)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(331, 25)
        Me.Panel1.TabIndex = 22
        '
        'rbtnProductCategoryNo
        '
        Me.rbtnProductCategoryNo.AutoSize = True
        Me.rbtnProductCategoryNo.Location = New System.Drawing.Point(229, 4)
        Me.rbtnProductCategoryNo.Name = "rbtnProductCategoryNo"
        Me.rbtnProductCategoryNo.Size = New System.Drawing.Size(38, 17)
        Me.rbtnProductCategoryNo.TabIndex = 22
        Me.rbtnProductCategoryNo.Text = "No"
        Me.rbtnProductCategoryNo.UseVisualStyleBackColor = True
        '
        'rbtnProductCategoryYes
        '
        Me.rbtnProductCategoryYes.AutoSize = True
        Me.rbtnProductCategoryYes.Checked = True
        Me.rbtnProductCategoryYes.Location = New System.Drawing.Point(189, 4)
        Me.rbtnProductCategoryYes.Name = "rbtnProductCategoryYes"
        Me.rbtnProductCategoryYes.Size = New System.Drawing.Size(42, 17)
        Me.rbtnProductCategoryYes.TabIndex = 21
        Me.rbtnProductCategoryYes.TabStop = True
        Me.rbtnProductCategoryYes.Text = "Yes"
        Me.rbtnProductCategoryYes.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(183, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Display product category breakdown"
        '
        'chkExcludeZeroBackorderQty
        '
        Me.chkExcludeZeroBackorderQty.AutoSize = True
        Me.chkExcludeZeroBackorderQty.Location = New System.Drawing.Point(10, 146)
        Me.chkExcludeZeroBackorderQty.Name = "chkExcludeZeroBackorderQty"
        Me.chkExcludeZeroBackorderQty.Size = New System.Drawing.Size(194, 17)
        Me.chkExcludeZeroBackorderQty.TabIndex = 21
        Me.chkExcludeZeroBackorderQty.Text = "Exclude products with back order 0"
        Me.chkExcludeZeroBackorderQty.UseVisualStyleBackColor = True
        '
        'chkExcludeZeroSuggestedQty
        '
        Me.chkExcludeZeroSuggestedQty.AutoSize = True
        Me.chkExcludeZeroSuggestedQty.Location = New System.Drawing.Point(10, 126)
        Me.chkExcludeZeroSuggestedQty.Name = "chkExcludeZeroSuggestedQty"
        Me.chkExcludeZeroSuggestedQty.Size = New System.Drawing.Size(183, 17)
        Me.chkExcludeZeroSuggestedQty.TabIndex = 20
        Me.chkExcludeZeroSuggestedQty.Text = "Exclude products with forecast 0"
        Me.chkExcludeZeroSuggestedQty.UseVisualStyleBackColor = True
        '
        'rbtNo
        '
        Me.rbtNo.AutoSize = True
        Me.rbtNo.Location = New System.Drawing.Point(428, 102)
        Me.rbtNo.Name = "rbtNo"
        Me.rbtNo.Size = New System.Drawing.Size(38, 17)
        Me.rbtNo.TabIndex = 16
        Me.rbtNo.Text = "No"
        Me.rbtNo.UseVisualStyleBackColor = True
        '
        'rbtYes
        '
        Me.rbtYes.AutoSize = True
        Me.rbtYes.Checked = True
        Me.rbtYes.Location = New System.Drawing.Point(388, 102)
        Me.rbtYes.Name = "rbtYes"
        Me.rbtYes.Size = New System.Drawing.Size(42, 17)
        Me.rbtYes.TabIndex = 15
        Me.rbtYes.TabStop = True
        Me.rbtYes.Text = "Yes"
        Me.rbtYes.UseVisualStyleBackColor = True
        '
        'cmbReordCategory
        '
        Me.cmbReordCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReordCategory.FormattingEnabled = True
        Me.cmbReordCategory.Location = New System.Drawing.Point(388, 73)
        Me.cmbReordCategory.Name = "cmbReordCategory"
        Me.cmbReordCategory.Size = New System.Drawing.Size(221, 21)
        Me.cmbReordCategory.TabIndex = 14
        '
        'cmbReordDept
        '
        Me.cmbReordDept.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReordDept.FormattingEnabled = True
        Me.cmbReordDept.Location = New System.Drawing.Point(388, 47)
        Me.cmbReordDept.Name = "cmbReordDept"
        Me.cmbReordDept.Size = New System.Drawing.Size(121, 21)
        Me.cmbReordDept.TabIndex = 13
        '
        'cmbReordSupplier
        '
        Me.cmbReordSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReordSupplier.FormattingEnabled = True
        Me.cmbReordSupplier.Location = New System.Drawing.Point(132, 99)
        Me.cmbReordSupplier.Name = "cmbReordSupplier"
        Me.cmbReordSupplier.Size = New System.Drawing.Size(121, 21)
        Me.cmbReordSupplier.TabIndex = 11
        '
        'cmbReordSite
        '
        Me.cmbReordSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReordSite.FormattingEnabled = True
        Me.cmbReordSite.Location = New System.Drawing.Point(132, 73)
        Me.cmbReordSite.Name = "cmbReordSite"
        Me.cmbReordSite.Size = New System.Drawing.Size(121, 21)
        Me.cmbReordSite.TabIndex = 10
        '
        'cmbReordRegion
        '
        Me.cmbReordRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReordRegion.FormattingEnabled = True
        Me.cmbReordRegion.Location = New System.Drawing.Point(132, 47)
        Me.cmbReordRegion.Name = "cmbReordRegion"
        Me.cmbReordRegion.Size = New System.Drawing.Size(121, 21)
        Me.cmbReordRegion.TabIndex = 9
        '
        'cmbReordDays
        '
        Me.cmbReordDays.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReordDays.FormattingEnabled = True
        Me.cmbReordDays.Items.AddRange(New Object() {"7 Days", "14 Days", "Custom"})
        Me.cmbReordDays.Location = New System.Drawing.Point(132, 21)
        Me.cmbReordDays.MaxDropDownItems = 4
        Me.cmbReordDays.Name = "cmbReordDays"
        Me.cmbReordDays.Size = New System.Drawing.Size(121, 21)
        Me.cmbReordDays.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(271, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Display Site Breakdown"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(271, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Product Category:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(271, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Product Department:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(271, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Selected Days:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Supplier:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Site:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Region:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Look at the sales of last:"
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.Transparent
        Me.btnExport.BackgroundImage = CType(resources.GetObject("btnExport.BackgroundImage"), System.Drawing.Image)
        Me.btnExport.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExport.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExport.Image = WinResourceFile._01_act_recent
        Me.btnExport.Location = New System.Drawing.Point(10, 188)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 38)
        Me.btnExport.TabIndex = 13
        Me.btnExport.Text = "Export"
        Me.btnExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'dgvExport
        '
        Me.dgvExport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExport.Location = New System.Drawing.Point(110, 195)
        Me.dgvExport.Name = "dgvExport"
        Me.dgvExport.Size = New System.Drawing.Size(94, 31)
        Me.dgvExport.TabIndex = 14
        Me.dgvExport.Visible = False
        '
        'frmStockForcast
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 235)
        Me.Controls.Add(Me.dgvExport)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "frmStockForcast"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmStockForcast"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbReordSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReordSite As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReordRegion As System.Windows.Forms.ComboBox
    Friend WithEvents cmbReordDays As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbReordDept As System.Windows.Forms.ComboBox
    Friend WithEvents rbtNo As System.Windows.Forms.RadioButton
    Friend WithEvents rbtYes As System.Windows.Forms.RadioButton
    Friend WithEvents cmbReordCategory As System.Windows.Forms.ComboBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents dgvExport As System.Windows.Forms.DataGridView
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chkExcludeZeroSuggestedQty As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcludeZeroBackorderQty As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbtnProductCategoryNo As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnProductCategoryYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtReorderDays As callarel.NumericTextBox
End Class
