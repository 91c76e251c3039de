<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabelPrinting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLabelPrinting))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSelectedGRN = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblGRNDate = New System.Windows.Forms.Label()
        Me.btnGRNSearch = New System.Windows.Forms.Button()
        Me.cmbLocation = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.flpLabelPrinting = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlLocation = New System.Windows.Forms.Panel()
        Me.cmbBarCode = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbProduct = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlBinBulk = New System.Windows.Forms.Panel()
        Me.cmbBulk = New System.Windows.Forms.ComboBox()
        Me.cmbBin = New System.Windows.Forms.ComboBox()
        Me.rdoBin = New System.Windows.Forms.RadioButton()
        Me.rdoBulk = New System.Windows.Forms.RadioButton()
        Me.pnlQuantity = New System.Windows.Forms.Panel()
        Me.txtQtyInBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNoOfLabels = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.flpLabelPrinting.SuspendLayout()
        Me.pnlLocation.SuspendLayout()
        Me.pnlBinBulk.SuspendLayout()
        Me.pnlQuantity.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(10, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 18)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "GRN Ref:"
        '
        'lblSelectedGRN
        '
        Me.lblSelectedGRN.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectedGRN.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedGRN.Location = New System.Drawing.Point(102, 10)
        Me.lblSelectedGRN.Name = "lblSelectedGRN"
        Me.lblSelectedGRN.Size = New System.Drawing.Size(135, 18)
        Me.lblSelectedGRN.TabIndex = 59
        Me.lblSelectedGRN.Text = "lblSelectedGRN"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(10, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 18)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "GRN Date:"
        '
        'lblGRNDate
        '
        Me.lblGRNDate.BackColor = System.Drawing.Color.Transparent
        Me.lblGRNDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGRNDate.Location = New System.Drawing.Point(102, 36)
        Me.lblGRNDate.Name = "lblGRNDate"
        Me.lblGRNDate.Size = New System.Drawing.Size(166, 18)
        Me.lblGRNDate.TabIndex = 63
        Me.lblGRNDate.Text = "lblGRNDate"
        '
        'btnGRNSearch
        '
        Me.btnGRNSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGRNSearch.BackgroundImage = CType(resources.GetObject("btnGRNSearch.BackgroundImage"), System.Drawing.Image)
        Me.btnGRNSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGRNSearch.Image = CType(resources.GetObject("btnGRNSearch.Image"), System.Drawing.Image)
        Me.btnGRNSearch.Location = New System.Drawing.Point(260, 8)
        Me.btnGRNSearch.Name = "btnGRNSearch"
        Me.btnGRNSearch.Size = New System.Drawing.Size(25, 25)
        Me.btnGRNSearch.TabIndex = 226
        Me.btnGRNSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGRNSearch.UseVisualStyleBackColor = False
        '
        'cmbLocation
        '
        Me.cmbLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.Location = New System.Drawing.Point(104, 120)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(180, 21)
        Me.cmbLocation.TabIndex = 315
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(10, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 316
        Me.Label5.Text = "Location:"
        '
        'flpLabelPrinting
        '
        Me.flpLabelPrinting.BackColor = System.Drawing.Color.Transparent
        Me.flpLabelPrinting.Controls.Add(Me.pnlLocation)
        Me.flpLabelPrinting.Controls.Add(Me.pnlBinBulk)
        Me.flpLabelPrinting.Controls.Add(Me.pnlQuantity)
        Me.flpLabelPrinting.Location = New System.Drawing.Point(2, 2)
        Me.flpLabelPrinting.Name = "flpLabelPrinting"
        Me.flpLabelPrinting.Size = New System.Drawing.Size(304, 274)
        Me.flpLabelPrinting.TabIndex = 317
        '
        'pnlLocation
        '
        Me.pnlLocation.Controls.Add(Me.cmbBarCode)
        Me.pnlLocation.Controls.Add(Me.Label5)
        Me.pnlLocation.Controls.Add(Me.Label4)
        Me.pnlLocation.Controls.Add(Me.cmbLocation)
        Me.pnlLocation.Controls.Add(Me.btnGRNSearch)
        Me.pnlLocation.Controls.Add(Me.cmbProduct)
        Me.pnlLocation.Controls.Add(Me.Label2)
        Me.pnlLocation.Controls.Add(Me.lblGRNDate)
        Me.pnlLocation.Controls.Add(Me.Label1)
        Me.pnlLocation.Controls.Add(Me.lblSelectedGRN)
        Me.pnlLocation.Controls.Add(Me.Label3)
        Me.pnlLocation.Location = New System.Drawing.Point(3, 3)
        Me.pnlLocation.Name = "pnlLocation"
        Me.pnlLocation.Size = New System.Drawing.Size(295, 143)
        Me.pnlLocation.TabIndex = 0
        '
        'cmbBarCode
        '
        Me.cmbBarCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarCode.FormattingEnabled = True
        Me.cmbBarCode.Location = New System.Drawing.Point(104, 91)
        Me.cmbBarCode.Name = "cmbBarCode"
        Me.cmbBarCode.Size = New System.Drawing.Size(181, 21)
        Me.cmbBarCode.TabIndex = 319
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(10, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 320
        Me.Label4.Text = "Bar Code:"
        '
        'cmbProduct
        '
        Me.cmbProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProduct.FormattingEnabled = True
        Me.cmbProduct.Location = New System.Drawing.Point(104, 63)
        Me.cmbProduct.Name = "cmbProduct"
        Me.cmbProduct.Size = New System.Drawing.Size(181, 21)
        Me.cmbProduct.TabIndex = 317
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(10, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 318
        Me.Label2.Text = "Product Code:"
        '
        'pnlBinBulk
        '
        Me.pnlBinBulk.Controls.Add(Me.cmbBulk)
        Me.pnlBinBulk.Controls.Add(Me.cmbBin)
        Me.pnlBinBulk.Controls.Add(Me.rdoBin)
        Me.pnlBinBulk.Controls.Add(Me.rdoBulk)
        Me.pnlBinBulk.Location = New System.Drawing.Point(3, 152)
        Me.pnlBinBulk.Name = "pnlBinBulk"
        Me.pnlBinBulk.Size = New System.Drawing.Size(295, 54)
        Me.pnlBinBulk.TabIndex = 1
        '
        'cmbBulk
        '
        Me.cmbBulk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBulk.FormattingEnabled = True
        Me.cmbBulk.Location = New System.Drawing.Point(104, 31)
        Me.cmbBulk.Name = "cmbBulk"
        Me.cmbBulk.Size = New System.Drawing.Size(181, 21)
        Me.cmbBulk.TabIndex = 231
        '
        'cmbBin
        '
        Me.cmbBin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBin.FormattingEnabled = True
        Me.cmbBin.Location = New System.Drawing.Point(104, 2)
        Me.cmbBin.Name = "cmbBin"
        Me.cmbBin.Size = New System.Drawing.Size(181, 21)
        Me.cmbBin.TabIndex = 230
        '
        'rdoBin
        '
        Me.rdoBin.AutoSize = True
        Me.rdoBin.Location = New System.Drawing.Point(13, 1)
        Me.rdoBin.Name = "rdoBin"
        Me.rdoBin.Size = New System.Drawing.Size(43, 17)
        Me.rdoBin.TabIndex = 227
        Me.rdoBin.TabStop = True
        Me.rdoBin.Text = "Bin:"
        Me.rdoBin.UseVisualStyleBackColor = True
        '
        'rdoBulk
        '
        Me.rdoBulk.AutoSize = True
        Me.rdoBulk.Location = New System.Drawing.Point(13, 33)
        Me.rdoBulk.Name = "rdoBulk"
        Me.rdoBulk.Size = New System.Drawing.Size(48, 17)
        Me.rdoBulk.TabIndex = 229
        Me.rdoBulk.TabStop = True
        Me.rdoBulk.Text = "Bulk:"
        Me.rdoBulk.UseVisualStyleBackColor = True
        '
        'pnlQuantity
        '
        Me.pnlQuantity.Controls.Add(Me.txtQtyInBox)
        Me.pnlQuantity.Controls.Add(Me.Label6)
        Me.pnlQuantity.Controls.Add(Me.txtNoOfLabels)
        Me.pnlQuantity.Controls.Add(Me.Label10)
        Me.pnlQuantity.Location = New System.Drawing.Point(3, 212)
        Me.pnlQuantity.Name = "pnlQuantity"
        Me.pnlQuantity.Size = New System.Drawing.Size(295, 59)
        Me.pnlQuantity.TabIndex = 2
        '
        'txtQtyInBox
        '
        Me.txtQtyInBox.Location = New System.Drawing.Point(104, 32)
        Me.txtQtyInBox.MaxLength = 18
        Me.txtQtyInBox.Name = "txtQtyInBox"
        Me.txtQtyInBox.Size = New System.Drawing.Size(181, 21)
        Me.txtQtyInBox.TabIndex = 73
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 19)
        Me.Label6.TabIndex = 74
        Me.Label6.Text = "Quantity in box :"
        '
        'txtNoOfLabels
        '
        Me.txtNoOfLabels.Location = New System.Drawing.Point(104, 2)
        Me.txtNoOfLabels.MaxLength = 18
        Me.txtNoOfLabels.Name = "txtNoOfLabels"
        Me.txtNoOfLabels.Size = New System.Drawing.Size(180, 21)
        Me.txtNoOfLabels.TabIndex = 71
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(99, 19)
        Me.Label10.TabIndex = 72
        Me.Label10.Text = "Number of labels :"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.BackColor = System.Drawing.Color.Transparent
        Me.btnPreview.BackgroundImage = CType(resources.GetObject("btnPreview.BackgroundImage"), System.Drawing.Image)
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreview.Image = CType(resources.GetObject("btnPreview.Image"), System.Drawing.Image)
        Me.btnPreview.Location = New System.Drawing.Point(14, 290)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 38)
        Me.btnPreview.TabIndex = 320
        Me.btnPreview.Text = "&Preview"
        Me.btnPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPreview.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(209, 290)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 319
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(112, 290)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 318
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'frmLabelPrinting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(308, 335)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.flpLabelPrinting)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmLabelPrinting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "label printing"
        Me.flpLabelPrinting.ResumeLayout(False)
        Me.pnlLocation.ResumeLayout(False)
        Me.pnlLocation.PerformLayout()
        Me.pnlBinBulk.ResumeLayout(False)
        Me.pnlBinBulk.PerformLayout()
        Me.pnlQuantity.ResumeLayout(False)
        Me.pnlQuantity.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSelectedGRN As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGRNDate As System.Windows.Forms.Label
    Friend WithEvents btnGRNSearch As System.Windows.Forms.Button
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents flpLabelPrinting As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents rdoBin As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBulk As System.Windows.Forms.RadioButton
    Friend WithEvents pnlLocation As System.Windows.Forms.Panel
    Friend WithEvents pnlBinBulk As System.Windows.Forms.Panel
    Friend WithEvents cmbBarCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbProduct As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlQuantity As System.Windows.Forms.Panel
    Friend WithEvents txtQtyInBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNoOfLabels As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents cmbBulk As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBin As System.Windows.Forms.ComboBox

End Class
