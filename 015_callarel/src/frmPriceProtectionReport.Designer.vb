<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceProtectionReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceProtectionReport))
        Me.btnExport = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtPriceDrop = New callarel.CurrencyTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.dtpSoldTo = New System.Windows.Forms.DateTimePicker
        Me.dtpSoldFrom = New System.Windows.Forms.DateTimePicker
        Me.chkOnlyShowSoldBetween = New System.Windows.Forms.CheckBox
        Me.dtpEffective = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtpPurchasedTo = New System.Windows.Forms.DateTimePicker
        Me.dtpPurchasedFrom = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSupplier = New System.Windows.Forms.ComboBox
        Me.cmbProduct = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.Transparent
        Me.btnExport.BackgroundImage = CType(resources.GetObject("btnExport.BackgroundImage"), System.Drawing.Image)
        Me.btnExport.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExport.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExport.Image = WinResourceFile._01_act_recent
        Me.btnExport.Location = New System.Drawing.Point(4, 208)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(104, 38)
        Me.btnExport.TabIndex = 18
        Me.btnExport.Text = "Export"
        Me.btnExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(-8, 201)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(500, 1)
        Me.GroupBox2.TabIndex = 17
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
        Me.btnClose.Location = New System.Drawing.Point(382, 208)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 38)
        Me.btnClose.TabIndex = 16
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
        Me.btnPrint.Location = New System.Drawing.Point(272, 208)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(104, 38)
        Me.btnPrint.TabIndex = 15
        Me.btnPrint.Text = "View Report"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtPriceDrop)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.dtpSoldTo)
        Me.GroupBox1.Controls.Add(Me.dtpSoldFrom)
        Me.GroupBox1.Controls.Add(Me.chkOnlyShowSoldBetween)
        Me.GroupBox1.Controls.Add(Me.dtpEffective)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpPurchasedTo)
        Me.GroupBox1.Controls.Add(Me.dtpPurchasedFrom)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbSupplier)
        Me.GroupBox1.Controls.Add(Me.cmbProduct)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(476, 190)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Report Filter"
        '
        'txtPriceDrop
        '
        Me.txtPriceDrop.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtPriceDrop.Location = New System.Drawing.Point(140, 160)
        Me.txtPriceDrop.Name = "txtPriceDrop"
        Me.txtPriceDrop.Size = New System.Drawing.Size(64, 21)
        Me.txtPriceDrop.TabIndex = 21
        Me.txtPriceDrop.Text = "0.0"
        Me.txtPriceDrop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Price Drop:"
        '
        'dtpSoldTo
        '
        Me.dtpSoldTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpSoldTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSoldTo.Location = New System.Drawing.Point(278, 135)
        Me.dtpSoldTo.Name = "dtpSoldTo"
        Me.dtpSoldTo.Size = New System.Drawing.Size(121, 21)
        Me.dtpSoldTo.TabIndex = 19
        '
        'dtpSoldFrom
        '
        Me.dtpSoldFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpSoldFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSoldFrom.Location = New System.Drawing.Point(140, 135)
        Me.dtpSoldFrom.Name = "dtpSoldFrom"
        Me.dtpSoldFrom.Size = New System.Drawing.Size(121, 21)
        Me.dtpSoldFrom.TabIndex = 18
        '
        'chkOnlyShowSoldBetween
        '
        Me.chkOnlyShowSoldBetween.AutoSize = True
        Me.chkOnlyShowSoldBetween.Location = New System.Drawing.Point(9, 119)
        Me.chkOnlyShowSoldBetween.Name = "chkOnlyShowSoldBetween"
        Me.chkOnlyShowSoldBetween.Size = New System.Drawing.Size(181, 17)
        Me.chkOnlyShowSoldBetween.TabIndex = 17
        Me.chkOnlyShowSoldBetween.Text = "Only show phones sold between"
        Me.chkOnlyShowSoldBetween.UseVisualStyleBackColor = True
        '
        'dtpEffective
        '
        Me.dtpEffective.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffective.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffective.Location = New System.Drawing.Point(140, 94)
        Me.dtpEffective.Name = "dtpEffective"
        Me.dtpEffective.Size = New System.Drawing.Size(121, 21)
        Me.dtpEffective.TabIndex = 16
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Effective Date:"
        '
        'dtpPurchasedTo
        '
        Me.dtpPurchasedTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPurchasedTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPurchasedTo.Location = New System.Drawing.Point(278, 68)
        Me.dtpPurchasedTo.Name = "dtpPurchasedTo"
        Me.dtpPurchasedTo.Size = New System.Drawing.Size(121, 21)
        Me.dtpPurchasedTo.TabIndex = 14
        '
        'dtpPurchasedFrom
        '
        Me.dtpPurchasedFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPurchasedFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPurchasedFrom.Location = New System.Drawing.Point(140, 68)
        Me.dtpPurchasedFrom.Name = "dtpPurchasedFrom"
        Me.dtpPurchasedFrom.Size = New System.Drawing.Size(121, 21)
        Me.dtpPurchasedFrom.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Date Purchased Between:"
        '
        'cmbSupplier
        '
        Me.cmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplier.FormattingEnabled = True
        Me.cmbSupplier.Location = New System.Drawing.Point(140, 17)
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(176, 21)
        Me.cmbSupplier.TabIndex = 11
        '
        'cmbProduct
        '
        Me.cmbProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProduct.FormattingEnabled = True
        Me.cmbProduct.Location = New System.Drawing.Point(140, 42)
        Me.cmbProduct.Name = "cmbProduct"
        Me.cmbProduct.Size = New System.Drawing.Size(259, 21)
        Me.cmbProduct.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Supplier:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Handset:"
        '
        'frmPriceProtectionReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 250)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(493, 284)
        Me.MinimumSize = New System.Drawing.Size(493, 284)
        Me.Name = "frmPriceProtectionReport"
        Me.Text = "frmPriceProtectionReport"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProduct As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpPurchasedTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpPurchasedFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSoldTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSoldFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkOnlyShowSoldBetween As System.Windows.Forms.CheckBox
    Friend WithEvents dtpEffective As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPriceDrop As callarel.CurrencyTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
