<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceiveAdvancedOptions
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblDisregardedQty = New System.Windows.Forms.Label()
        Me.lblRejectedQty = New System.Windows.Forms.Label()
        Me.lblReceivedQty = New System.Windows.Forms.Label()
        Me.lblOrderedQty = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtQty = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = Global.callarel.My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.lblDisregardedQty)
        Me.Panel1.Controls.Add(Me.lblRejectedQty)
        Me.Panel1.Controls.Add(Me.lblReceivedQty)
        Me.Panel1.Controls.Add(Me.lblOrderedQty)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.lblQty)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.txtQty)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(213, 206)
        Me.Panel1.TabIndex = 0
        '
        'lblDisregardedQty
        '
        Me.lblDisregardedQty.AutoSize = True
        Me.lblDisregardedQty.BackColor = System.Drawing.Color.Transparent
        Me.lblDisregardedQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisregardedQty.Location = New System.Drawing.Point(74, 82)
        Me.lblDisregardedQty.MinimumSize = New System.Drawing.Size(30, 21)
        Me.lblDisregardedQty.Name = "lblDisregardedQty"
        Me.lblDisregardedQty.Size = New System.Drawing.Size(30, 21)
        Me.lblDisregardedQty.TabIndex = 309
        Me.lblDisregardedQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRejectedQty
        '
        Me.lblRejectedQty.AutoSize = True
        Me.lblRejectedQty.BackColor = System.Drawing.Color.Transparent
        Me.lblRejectedQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRejectedQty.Location = New System.Drawing.Point(74, 56)
        Me.lblRejectedQty.MinimumSize = New System.Drawing.Size(30, 21)
        Me.lblRejectedQty.Name = "lblRejectedQty"
        Me.lblRejectedQty.Size = New System.Drawing.Size(30, 21)
        Me.lblRejectedQty.TabIndex = 308
        Me.lblRejectedQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblReceivedQty
        '
        Me.lblReceivedQty.AutoSize = True
        Me.lblReceivedQty.BackColor = System.Drawing.Color.Transparent
        Me.lblReceivedQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceivedQty.Location = New System.Drawing.Point(74, 30)
        Me.lblReceivedQty.MinimumSize = New System.Drawing.Size(30, 21)
        Me.lblReceivedQty.Name = "lblReceivedQty"
        Me.lblReceivedQty.Size = New System.Drawing.Size(30, 21)
        Me.lblReceivedQty.TabIndex = 307
        Me.lblReceivedQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOrderedQty
        '
        Me.lblOrderedQty.AutoSize = True
        Me.lblOrderedQty.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderedQty.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderedQty.Location = New System.Drawing.Point(74, 4)
        Me.lblOrderedQty.MinimumSize = New System.Drawing.Size(30, 21)
        Me.lblOrderedQty.Name = "lblOrderedQty"
        Me.lblOrderedQty.Size = New System.Drawing.Size(30, 21)
        Me.lblOrderedQty.TabIndex = 306
        Me.lblOrderedQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = Global.callarel.My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(1, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(250, 1)
        Me.GroupBox1.TabIndex = 305
        Me.GroupBox1.TabStop = False
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.BackColor = System.Drawing.Color.Transparent
        Me.lblQty.ForeColor = System.Drawing.Color.Blue
        Me.lblQty.Location = New System.Drawing.Point(3, 137)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(57, 13)
        Me.lblQty.TabIndex = 304
        Me.lblQty.Text = "Disregard:"
        '
        'btnOK
        '
        Me.btnOK.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnOK.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.Location = New System.Drawing.Point(28, 167)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnCancel.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(123, 167)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = Global.callarel.My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(1, 108)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(250, 1)
        Me.GroupBox2.TabIndex = 301
        Me.GroupBox2.TabStop = False
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(94, 134)
        Me.txtQty.MaxLength = 4
        Me.txtQty.Name = "txtQty"
        Me.txtQty.Size = New System.Drawing.Size(59, 21)
        Me.txtQty.TabIndex = 0
        Me.txtQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(3, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(131, 20)
        Me.Label5.TabIndex = 299
        Me.Label5.Text = "Please enter quantity to"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(0, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 298
        Me.Label4.Text = "Disregarded:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(0, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 297
        Me.Label3.Text = "Rejected:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(0, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 296
        Me.Label2.Text = "Received:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(0, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 295
        Me.Label1.Text = "Ordered:"
        '
        'frmReceiveAdvancedOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(233, 226)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReceiveAdvancedOptions"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "disregard"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblDisregardedQty As System.Windows.Forms.Label
    Friend WithEvents lblRejectedQty As System.Windows.Forms.Label
    Friend WithEvents lblReceivedQty As System.Windows.Forms.Label
    Friend WithEvents lblOrderedQty As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtQty As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
