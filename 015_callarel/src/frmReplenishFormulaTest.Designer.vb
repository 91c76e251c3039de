<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReplenishFormulaTest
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtWeight6 = New System.Windows.Forms.MaskedTextBox
        Me.txtWeight5 = New System.Windows.Forms.MaskedTextBox
        Me.txtWeight4 = New System.Windows.Forms.MaskedTextBox
        Me.MaskedTextBox25 = New System.Windows.Forms.MaskedTextBox
        Me.MaskedTextBox31 = New System.Windows.Forms.MaskedTextBox
        Me.txtWeight3 = New System.Windows.Forms.MaskedTextBox
        Me.txtWeight2 = New System.Windows.Forms.MaskedTextBox
        Me.MaskedTextBox29 = New System.Windows.Forms.MaskedTextBox
        Me.txtWeight1 = New System.Windows.Forms.MaskedTextBox
        Me.MaskedTextBox28 = New System.Windows.Forms.MaskedTextBox
        Me.txtUsedWeight6 = New System.Windows.Forms.MaskedTextBox
        Me.txtUsedWeight4 = New System.Windows.Forms.MaskedTextBox
        Me.txtUsedWeight5 = New System.Windows.Forms.MaskedTextBox
        Me.txtUsedWeight3 = New System.Windows.Forms.MaskedTextBox
        Me.txtUsedWeight1 = New System.Windows.Forms.MaskedTextBox
        Me.txtUsedWeight2 = New System.Windows.Forms.MaskedTextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtDailyAvg = New System.Windows.Forms.MaskedTextBox
        Me.txtTotal = New System.Windows.Forms.MaskedTextBox
        Me.txtweeklyAvg = New System.Windows.Forms.MaskedTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtSoldQty6 = New System.Windows.Forms.MaskedTextBox
        Me.txtSoldQty4 = New System.Windows.Forms.MaskedTextBox
        Me.txtSoldQty5 = New System.Windows.Forms.MaskedTextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtSoldQty3 = New System.Windows.Forms.MaskedTextBox
        Me.txtSoldQty1 = New System.Windows.Forms.MaskedTextBox
        Me.txtSoldQty2 = New System.Windows.Forms.MaskedTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSugReorderQty = New System.Windows.Forms.MaskedTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtQtyInBackOrder = New System.Windows.Forms.MaskedTextBox
        Me.txtQyInHand = New System.Windows.Forms.MaskedTextBox
        Me.txtQtyInOrder = New System.Windows.Forms.MaskedTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chklUseMaximumQty = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkUseMinimumQty = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtReorderLevel = New System.Windows.Forms.MaskedTextBox
        Me.txtMinLevel = New System.Windows.Forms.MaskedTextBox
        Me.txtMaxLevel = New System.Windows.Forms.MaskedTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnApply = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtSugReorderQty)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtQtyInBackOrder)
        Me.Panel1.Controls.Add(Me.txtQyInHand)
        Me.Panel1.Controls.Add(Me.txtQtyInOrder)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 443)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.txtWeight6)
        Me.GroupBox3.Controls.Add(Me.txtWeight5)
        Me.GroupBox3.Controls.Add(Me.txtWeight4)
        Me.GroupBox3.Controls.Add(Me.MaskedTextBox25)
        Me.GroupBox3.Controls.Add(Me.MaskedTextBox31)
        Me.GroupBox3.Controls.Add(Me.txtWeight3)
        Me.GroupBox3.Controls.Add(Me.txtWeight2)
        Me.GroupBox3.Controls.Add(Me.MaskedTextBox29)
        Me.GroupBox3.Controls.Add(Me.txtWeight1)
        Me.GroupBox3.Controls.Add(Me.MaskedTextBox28)
        Me.GroupBox3.Controls.Add(Me.txtUsedWeight6)
        Me.GroupBox3.Controls.Add(Me.txtUsedWeight4)
        Me.GroupBox3.Controls.Add(Me.txtUsedWeight5)
        Me.GroupBox3.Controls.Add(Me.txtUsedWeight3)
        Me.GroupBox3.Controls.Add(Me.txtUsedWeight1)
        Me.GroupBox3.Controls.Add(Me.txtUsedWeight2)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.txtDailyAvg)
        Me.GroupBox3.Controls.Add(Me.txtTotal)
        Me.GroupBox3.Controls.Add(Me.txtweeklyAvg)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtSoldQty6)
        Me.GroupBox3.Controls.Add(Me.txtSoldQty4)
        Me.GroupBox3.Controls.Add(Me.txtSoldQty5)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtSoldQty3)
        Me.GroupBox3.Controls.Add(Me.txtSoldQty1)
        Me.GroupBox3.Controls.Add(Me.txtSoldQty2)
        Me.GroupBox3.Location = New System.Drawing.Point(265, 113)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(334, 275)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label21.Location = New System.Drawing.Point(230, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(97, 13)
        Me.Label21.TabIndex = 41
        Me.Label21.Text = "Weighted Average"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label20.Location = New System.Drawing.Point(186, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 13)
        Me.Label20.TabIndex = 40
        Me.Label20.Text = "Weight"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label19.Location = New System.Drawing.Point(111, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Sold Quantity"
        '
        'txtWeight6
        '
        Me.txtWeight6.Location = New System.Drawing.Point(233, 167)
        Me.txtWeight6.Name = "txtWeight6"
        Me.txtWeight6.ReadOnly = True
        Me.txtWeight6.Size = New System.Drawing.Size(94, 21)
        Me.txtWeight6.TabIndex = 37
        Me.txtWeight6.Text = "0"
        Me.txtWeight6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeight5
        '
        Me.txtWeight5.Location = New System.Drawing.Point(233, 140)
        Me.txtWeight5.Name = "txtWeight5"
        Me.txtWeight5.ReadOnly = True
        Me.txtWeight5.Size = New System.Drawing.Size(94, 21)
        Me.txtWeight5.TabIndex = 35
        Me.txtWeight5.Text = "0"
        Me.txtWeight5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeight4
        '
        Me.txtWeight4.Location = New System.Drawing.Point(233, 113)
        Me.txtWeight4.Name = "txtWeight4"
        Me.txtWeight4.ReadOnly = True
        Me.txtWeight4.Size = New System.Drawing.Size(94, 21)
        Me.txtWeight4.TabIndex = 35
        Me.txtWeight4.Text = "0"
        Me.txtWeight4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MaskedTextBox25
        '
        Me.MaskedTextBox25.Location = New System.Drawing.Point(233, 140)
        Me.MaskedTextBox25.Name = "MaskedTextBox25"
        Me.MaskedTextBox25.Size = New System.Drawing.Size(94, 21)
        Me.MaskedTextBox25.TabIndex = 36
        Me.MaskedTextBox25.Text = "0"
        Me.MaskedTextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MaskedTextBox31
        '
        Me.MaskedTextBox31.Location = New System.Drawing.Point(233, 113)
        Me.MaskedTextBox31.Name = "MaskedTextBox31"
        Me.MaskedTextBox31.Size = New System.Drawing.Size(94, 21)
        Me.MaskedTextBox31.TabIndex = 34
        Me.MaskedTextBox31.Text = "0"
        Me.MaskedTextBox31.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeight3
        '
        Me.txtWeight3.Location = New System.Drawing.Point(233, 86)
        Me.txtWeight3.Name = "txtWeight3"
        Me.txtWeight3.ReadOnly = True
        Me.txtWeight3.Size = New System.Drawing.Size(94, 21)
        Me.txtWeight3.TabIndex = 34
        Me.txtWeight3.Text = "0"
        Me.txtWeight3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeight2
        '
        Me.txtWeight2.Location = New System.Drawing.Point(233, 59)
        Me.txtWeight2.Name = "txtWeight2"
        Me.txtWeight2.ReadOnly = True
        Me.txtWeight2.Size = New System.Drawing.Size(94, 21)
        Me.txtWeight2.TabIndex = 32
        Me.txtWeight2.Text = "0"
        Me.txtWeight2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MaskedTextBox29
        '
        Me.MaskedTextBox29.Location = New System.Drawing.Point(233, 86)
        Me.MaskedTextBox29.Name = "MaskedTextBox29"
        Me.MaskedTextBox29.Size = New System.Drawing.Size(94, 21)
        Me.MaskedTextBox29.TabIndex = 33
        Me.MaskedTextBox29.Text = "0"
        Me.MaskedTextBox29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeight1
        '
        Me.txtWeight1.Location = New System.Drawing.Point(233, 32)
        Me.txtWeight1.Name = "txtWeight1"
        Me.txtWeight1.ReadOnly = True
        Me.txtWeight1.Size = New System.Drawing.Size(94, 21)
        Me.txtWeight1.TabIndex = 32
        Me.txtWeight1.Text = "0"
        Me.txtWeight1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MaskedTextBox28
        '
        Me.MaskedTextBox28.Location = New System.Drawing.Point(233, 59)
        Me.MaskedTextBox28.Name = "MaskedTextBox28"
        Me.MaskedTextBox28.Size = New System.Drawing.Size(94, 21)
        Me.MaskedTextBox28.TabIndex = 33
        Me.MaskedTextBox28.Text = "0"
        Me.MaskedTextBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUsedWeight6
        '
        Me.txtUsedWeight6.Location = New System.Drawing.Point(189, 167)
        Me.txtUsedWeight6.Name = "txtUsedWeight6"
        Me.txtUsedWeight6.Size = New System.Drawing.Size(38, 21)
        Me.txtUsedWeight6.TabIndex = 31
        Me.txtUsedWeight6.Text = "0"
        Me.txtUsedWeight6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUsedWeight4
        '
        Me.txtUsedWeight4.Location = New System.Drawing.Point(189, 113)
        Me.txtUsedWeight4.Name = "txtUsedWeight4"
        Me.txtUsedWeight4.Size = New System.Drawing.Size(38, 21)
        Me.txtUsedWeight4.TabIndex = 29
        Me.txtUsedWeight4.Text = "0"
        Me.txtUsedWeight4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUsedWeight5
        '
        Me.txtUsedWeight5.Location = New System.Drawing.Point(189, 140)
        Me.txtUsedWeight5.Name = "txtUsedWeight5"
        Me.txtUsedWeight5.Size = New System.Drawing.Size(38, 21)
        Me.txtUsedWeight5.TabIndex = 30
        Me.txtUsedWeight5.Text = "0"
        Me.txtUsedWeight5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUsedWeight3
        '
        Me.txtUsedWeight3.Location = New System.Drawing.Point(189, 86)
        Me.txtUsedWeight3.Name = "txtUsedWeight3"
        Me.txtUsedWeight3.Size = New System.Drawing.Size(38, 21)
        Me.txtUsedWeight3.TabIndex = 28
        Me.txtUsedWeight3.Text = "0"
        Me.txtUsedWeight3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUsedWeight1
        '
        Me.txtUsedWeight1.Location = New System.Drawing.Point(189, 32)
        Me.txtUsedWeight1.Name = "txtUsedWeight1"
        Me.txtUsedWeight1.Size = New System.Drawing.Size(38, 21)
        Me.txtUsedWeight1.TabIndex = 26
        Me.txtUsedWeight1.Text = "0"
        Me.txtUsedWeight1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUsedWeight2
        '
        Me.txtUsedWeight2.Location = New System.Drawing.Point(189, 59)
        Me.txtUsedWeight2.Name = "txtUsedWeight2"
        Me.txtUsedWeight2.Size = New System.Drawing.Size(38, 21)
        Me.txtUsedWeight2.TabIndex = 27
        Me.txtUsedWeight2.Text = "0"
        Me.txtUsedWeight2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 197)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 13)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "Total :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 251)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(81, 13)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "Daily Average :"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 224)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(93, 13)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "Weekly Average :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtDailyAvg
        '
        Me.txtDailyAvg.Location = New System.Drawing.Point(233, 248)
        Me.txtDailyAvg.Name = "txtDailyAvg"
        Me.txtDailyAvg.ReadOnly = True
        Me.txtDailyAvg.Size = New System.Drawing.Size(94, 21)
        Me.txtDailyAvg.TabIndex = 25
        Me.txtDailyAvg.Text = "0"
        Me.txtDailyAvg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(233, 194)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(94, 21)
        Me.txtTotal.TabIndex = 23
        Me.txtTotal.Text = "0"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtweeklyAvg
        '
        Me.txtweeklyAvg.Location = New System.Drawing.Point(233, 221)
        Me.txtweeklyAvg.Name = "txtweeklyAvg"
        Me.txtweeklyAvg.ReadOnly = True
        Me.txtweeklyAvg.Size = New System.Drawing.Size(94, 21)
        Me.txtweeklyAvg.TabIndex = 24
        Me.txtweeklyAvg.Text = "0"
        Me.txtweeklyAvg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Week 4"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 170)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Week 6"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 143)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 13)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Week 5"
        '
        'txtSoldQty6
        '
        Me.txtSoldQty6.Location = New System.Drawing.Point(114, 167)
        Me.txtSoldQty6.Name = "txtSoldQty6"
        Me.txtSoldQty6.Size = New System.Drawing.Size(69, 21)
        Me.txtSoldQty6.TabIndex = 13
        Me.txtSoldQty6.Text = "0"
        Me.txtSoldQty6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSoldQty4
        '
        Me.txtSoldQty4.Location = New System.Drawing.Point(114, 113)
        Me.txtSoldQty4.Name = "txtSoldQty4"
        Me.txtSoldQty4.Size = New System.Drawing.Size(69, 21)
        Me.txtSoldQty4.TabIndex = 11
        Me.txtSoldQty4.Text = "0"
        Me.txtSoldQty4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSoldQty5
        '
        Me.txtSoldQty5.Location = New System.Drawing.Point(114, 140)
        Me.txtSoldQty5.Name = "txtSoldQty5"
        Me.txtSoldQty5.Size = New System.Drawing.Size(69, 21)
        Me.txtSoldQty5.TabIndex = 12
        Me.txtSoldQty5.Text = "0"
        Me.txtSoldQty5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Week 1"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 89)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Week 3"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 62)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Week 2"
        '
        'txtSoldQty3
        '
        Me.txtSoldQty3.Location = New System.Drawing.Point(114, 86)
        Me.txtSoldQty3.Name = "txtSoldQty3"
        Me.txtSoldQty3.Size = New System.Drawing.Size(69, 21)
        Me.txtSoldQty3.TabIndex = 7
        Me.txtSoldQty3.Text = "0"
        Me.txtSoldQty3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSoldQty1
        '
        Me.txtSoldQty1.Location = New System.Drawing.Point(114, 32)
        Me.txtSoldQty1.Name = "txtSoldQty1"
        Me.txtSoldQty1.Size = New System.Drawing.Size(69, 21)
        Me.txtSoldQty1.TabIndex = 5
        Me.txtSoldQty1.Text = "0"
        Me.txtSoldQty1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSoldQty2
        '
        Me.txtSoldQty2.Location = New System.Drawing.Point(114, 59)
        Me.txtSoldQty2.Name = "txtSoldQty2"
        Me.txtSoldQty2.Size = New System.Drawing.Size(69, 21)
        Me.txtSoldQty2.TabIndex = 6
        Me.txtSoldQty2.Text = "0"
        Me.txtSoldQty2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 206)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(160, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Suggested Order Quantity :"
        '
        'txtSugReorderQty
        '
        Me.txtSugReorderQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSugReorderQty.Location = New System.Drawing.Point(166, 203)
        Me.txtSugReorderQty.Name = "txtSugReorderQty"
        Me.txtSugReorderQty.ReadOnly = True
        Me.txtSugReorderQty.Size = New System.Drawing.Size(75, 21)
        Me.txtSugReorderQty.TabIndex = 19
        Me.txtSugReorderQty.Text = "0"
        Me.txtSugReorderQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Quantity in stock :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 179)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(122, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Quantity in back-order :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Quantity in order :"
        '
        'txtQtyInBackOrder
        '
        Me.txtQtyInBackOrder.Location = New System.Drawing.Point(166, 176)
        Me.txtQtyInBackOrder.Name = "txtQtyInBackOrder"
        Me.txtQtyInBackOrder.Size = New System.Drawing.Size(75, 21)
        Me.txtQtyInBackOrder.TabIndex = 17
        Me.txtQtyInBackOrder.Text = "0"
        Me.txtQtyInBackOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQyInHand
        '
        Me.txtQyInHand.Location = New System.Drawing.Point(166, 122)
        Me.txtQyInHand.Name = "txtQyInHand"
        Me.txtQyInHand.Size = New System.Drawing.Size(75, 21)
        Me.txtQyInHand.TabIndex = 15
        Me.txtQyInHand.Text = "0"
        Me.txtQyInHand.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQtyInOrder
        '
        Me.txtQtyInOrder.Location = New System.Drawing.Point(166, 149)
        Me.txtQtyInOrder.Name = "txtQtyInOrder"
        Me.txtQtyInOrder.Size = New System.Drawing.Size(75, 21)
        Me.txtQtyInOrder.TabIndex = 16
        Me.txtQtyInOrder.Text = "0"
        Me.txtQtyInOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.chklUseMaximumQty)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.chkUseMinimumQty)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtReorderLevel)
        Me.GroupBox2.Controls.Add(Me.txtMinLevel)
        Me.GroupBox2.Controls.Add(Me.txtMaxLevel)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(600, 107)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Product Parameters"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(270, 53)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(104, 13)
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "Use Maximum Level:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(270, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(103, 13)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "Use Minimum Level: "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Minimum Level :"
        '
        'chklUseMaximumQty
        '
        Me.chklUseMaximumQty.AutoSize = True
        Me.chklUseMaximumQty.Location = New System.Drawing.Point(379, 54)
        Me.chklUseMaximumQty.Name = "chklUseMaximumQty"
        Me.chklUseMaximumQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chklUseMaximumQty.Size = New System.Drawing.Size(15, 14)
        Me.chklUseMaximumQty.TabIndex = 10
        Me.chklUseMaximumQty.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Re-Order Quantity  :"
        '
        'chkUseMinimumQty
        '
        Me.chkUseMinimumQty.AutoSize = True
        Me.chkUseMinimumQty.Location = New System.Drawing.Point(379, 27)
        Me.chkUseMinimumQty.Name = "chkUseMinimumQty"
        Me.chkUseMinimumQty.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkUseMinimumQty.Size = New System.Drawing.Size(15, 14)
        Me.chkUseMinimumQty.TabIndex = 9
        Me.chkUseMinimumQty.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Maxium Level :"
        '
        'txtReorderLevel
        '
        Me.txtReorderLevel.Location = New System.Drawing.Point(166, 77)
        Me.txtReorderLevel.Name = "txtReorderLevel"
        Me.txtReorderLevel.Size = New System.Drawing.Size(75, 21)
        Me.txtReorderLevel.TabIndex = 7
        Me.txtReorderLevel.Text = "0"
        Me.txtReorderLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMinLevel
        '
        Me.txtMinLevel.Location = New System.Drawing.Point(166, 23)
        Me.txtMinLevel.Name = "txtMinLevel"
        Me.txtMinLevel.Size = New System.Drawing.Size(75, 21)
        Me.txtMinLevel.TabIndex = 5
        Me.txtMinLevel.Text = "0"
        Me.txtMinLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMaxLevel
        '
        Me.txtMaxLevel.Location = New System.Drawing.Point(166, 50)
        Me.txtMaxLevel.Name = "txtMaxLevel"
        Me.txtMaxLevel.Size = New System.Drawing.Size(75, 21)
        Me.txtMaxLevel.TabIndex = 6
        Me.txtMaxLevel.Text = "0"
        Me.txtMaxLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnApply)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 404)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(600, 49)
        Me.Panel2.TabIndex = 0
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnApply.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnApply.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnApply.Image = WinResourceFile.ss_sub_apply
        Me.btnApply.Location = New System.Drawing.Point(414, 11)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(90, 38)
        Me.btnApply.TabIndex = 4
        Me.btnApply.Text = "Apply"
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(-17, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(622, 1)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(510, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmReplenishFormulaTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 463)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReplenishFormulaTest"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "test replenish formula "
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chklUseMaximumQty As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseMinimumQty As System.Windows.Forms.CheckBox
    Friend WithEvents txtReorderLevel As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtMaxLevel As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtMinLevel As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSugReorderQty As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtQtyInBackOrder As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtQyInHand As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtQtyInOrder As System.Windows.Forms.MaskedTextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSoldQty3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtSoldQty1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtSoldQty2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtWeight6 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtWeight5 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtWeight4 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBox25 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBox31 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtWeight3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtWeight2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBox29 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtWeight1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBox28 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtUsedWeight6 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtUsedWeight4 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtUsedWeight5 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtUsedWeight3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtUsedWeight1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtUsedWeight2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtDailyAvg As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtTotal As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtweeklyAvg As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtSoldQty6 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtSoldQty4 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtSoldQty5 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
End Class
