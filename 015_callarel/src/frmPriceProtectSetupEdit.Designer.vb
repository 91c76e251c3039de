<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceProtectSetupEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceProtectSetupEdit))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPriceDrop = New callarel.CurrencyTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpEffectiveTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpEffectiveFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpPurchasedTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpPurchasedFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtComments)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtPriceDrop)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.dtpEffectiveTo)
        Me.Panel1.Controls.Add(Me.dtpEffectiveFrom)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.dtpPurchasedTo)
        Me.Panel1.Controls.Add(Me.dtpPurchasedFrom)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(435, 201)
        Me.Panel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Valid Upto:"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(187, 114)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(248, 78)
        Me.txtComments.TabIndex = 26
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Comment:"
        '
        'txtPriceDrop
        '
        Me.txtPriceDrop.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtPriceDrop.Location = New System.Drawing.Point(187, 87)
        Me.txtPriceDrop.Name = "txtPriceDrop"
        Me.txtPriceDrop.Size = New System.Drawing.Size(121, 21)
        Me.txtPriceDrop.TabIndex = 24
        Me.txtPriceDrop.Text = "0.0"
        Me.txtPriceDrop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Price Protection Value:"
        '
        'dtpEffectiveTo
        '
        Me.dtpEffectiveTo.Checked = False
        Me.dtpEffectiveTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffectiveTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffectiveTo.Location = New System.Drawing.Point(187, 60)
        Me.dtpEffectiveTo.Name = "dtpEffectiveTo"
        Me.dtpEffectiveTo.ShowCheckBox = True
        Me.dtpEffectiveTo.Size = New System.Drawing.Size(121, 21)
        Me.dtpEffectiveTo.TabIndex = 22
        '
        'dtpEffectiveFrom
        '
        Me.dtpEffectiveFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffectiveFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffectiveFrom.Location = New System.Drawing.Point(187, 33)
        Me.dtpEffectiveFrom.Name = "dtpEffectiveFrom"
        Me.dtpEffectiveFrom.Size = New System.Drawing.Size(121, 21)
        Me.dtpEffectiveFrom.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Effective Date (Price Dropped Date):"
        '
        'dtpPurchasedTo
        '
        Me.dtpPurchasedTo.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPurchasedTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPurchasedTo.Location = New System.Drawing.Point(314, 6)
        Me.dtpPurchasedTo.Name = "dtpPurchasedTo"
        Me.dtpPurchasedTo.Size = New System.Drawing.Size(121, 21)
        Me.dtpPurchasedTo.TabIndex = 19
        '
        'dtpPurchasedFrom
        '
        Me.dtpPurchasedFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpPurchasedFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPurchasedFrom.Location = New System.Drawing.Point(187, 6)
        Me.dtpPurchasedFrom.Name = "dtpPurchasedFrom"
        Me.dtpPurchasedFrom.Size = New System.Drawing.Size(121, 21)
        Me.dtpPurchasedFrom.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Date Purchased Between:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 210)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(435, 46)
        Me.Panel2.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = WinResourceFile.ss_sub_save
        Me.btnOK.Location = New System.Drawing.Point(229, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 39)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "Ok"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnClose.Location = New System.Drawing.Point(335, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 39)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "Cancel"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(-10, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(500, 1)
        Me.GroupBox2.TabIndex = 121
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'frmPriceProtectSetupEdit
        '
        Me.ClientSize = New System.Drawing.Size(455, 266)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPriceProtectSetupEdit"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dtpEffectiveTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEffectiveFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpPurchasedTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpPurchasedFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPriceDrop As callarel.CurrencyTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
