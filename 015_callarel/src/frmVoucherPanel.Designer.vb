<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVoucherPanel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVoucherPanel))
        Me.lblVoucherReference = New System.Windows.Forms.Label()
        Me.lblVoucherBalance = New System.Windows.Forms.Label()
        Me.txtVoucherReference = New System.Windows.Forms.Label()
        Me.txtVoucherBalance = New System.Windows.Forms.Label()
        Me.Header = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblVoucherReference
        '
        Me.lblVoucherReference.AutoSize = True
        Me.lblVoucherReference.BackColor = System.Drawing.Color.Transparent
        Me.lblVoucherReference.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoucherReference.ForeColor = System.Drawing.Color.Black
        Me.lblVoucherReference.Location = New System.Drawing.Point(67, 77)
        Me.lblVoucherReference.Name = "lblVoucherReference"
        Me.lblVoucherReference.Size = New System.Drawing.Size(125, 17)
        Me.lblVoucherReference.TabIndex = 0
        Me.lblVoucherReference.Text = "Voucher Reference : "
        '
        'lblVoucherBalance
        '
        Me.lblVoucherBalance.AutoSize = True
        Me.lblVoucherBalance.BackColor = System.Drawing.Color.Transparent
        Me.lblVoucherBalance.Font = New System.Drawing.Font("Calibri", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVoucherBalance.ForeColor = System.Drawing.Color.Black
        Me.lblVoucherBalance.Location = New System.Drawing.Point(67, 122)
        Me.lblVoucherBalance.Name = "lblVoucherBalance"
        Me.lblVoucherBalance.Size = New System.Drawing.Size(112, 17)
        Me.lblVoucherBalance.TabIndex = 1
        Me.lblVoucherBalance.Text = "Voucher Balance : "
        '
        'txtVoucherReference
        '
        Me.txtVoucherReference.AutoSize = True
        Me.txtVoucherReference.BackColor = System.Drawing.Color.Transparent
        Me.txtVoucherReference.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVoucherReference.ForeColor = System.Drawing.Color.Black
        Me.txtVoucherReference.Location = New System.Drawing.Point(211, 81)
        Me.txtVoucherReference.Name = "txtVoucherReference"
        Me.txtVoucherReference.Size = New System.Drawing.Size(0, 15)
        Me.txtVoucherReference.TabIndex = 2
        '
        'txtVoucherBalance
        '
        Me.txtVoucherBalance.AutoSize = True
        Me.txtVoucherBalance.BackColor = System.Drawing.Color.Transparent
        Me.txtVoucherBalance.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVoucherBalance.ForeColor = System.Drawing.Color.Black
        Me.txtVoucherBalance.Location = New System.Drawing.Point(211, 124)
        Me.txtVoucherBalance.Name = "txtVoucherBalance"
        Me.txtVoucherBalance.Size = New System.Drawing.Size(0, 15)
        Me.txtVoucherBalance.TabIndex = 3
        '
        'Header
        '
        Me.Header.AutoSize = True
        Me.Header.BackColor = System.Drawing.Color.Transparent
        Me.Header.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Header.ForeColor = System.Drawing.Color.Black
        Me.Header.Location = New System.Drawing.Point(92, 21)
        Me.Header.Name = "Header"
        Me.Header.Size = New System.Drawing.Size(142, 24)
        Me.Header.TabIndex = 4
        Me.Header.Text = "Voucher Details"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(255, 176)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 43)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmVoucherPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Background_gradientLightBlue1
        Me.ClientSize = New System.Drawing.Size(354, 228)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Header)
        Me.Controls.Add(Me.txtVoucherBalance)
        Me.Controls.Add(Me.txtVoucherReference)
        Me.Controls.Add(Me.lblVoucherBalance)
        Me.Controls.Add(Me.lblVoucherReference)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVoucherPanel"
        Me.Text = "Voucher Panel"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVoucherReference As System.Windows.Forms.Label
    Friend WithEvents lblVoucherBalance As System.Windows.Forms.Label
    Friend WithEvents txtVoucherReference As System.Windows.Forms.Label
    Friend WithEvents txtVoucherBalance As System.Windows.Forms.Label
    Friend WithEvents Header As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
