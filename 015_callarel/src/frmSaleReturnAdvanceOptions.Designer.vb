<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSaleReturnAdvanceOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleReturnAdvanceOptions))
        Me.dgvSaleReturnAdvance = New System.Windows.Forms.DataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Accept = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.dgvSaleReturnAdvance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvSaleReturnAdvance
        '
        Me.dgvSaleReturnAdvance.AllowUserToAddRows = False
        Me.dgvSaleReturnAdvance.AllowUserToDeleteRows = False
        Me.dgvSaleReturnAdvance.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSaleReturnAdvance.Location = New System.Drawing.Point(10, 16)
        Me.dgvSaleReturnAdvance.Name = "dgvSaleReturnAdvance"
        Me.dgvSaleReturnAdvance.Size = New System.Drawing.Size(570, 111)
        Me.dgvSaleReturnAdvance.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.dgvSaleReturnAdvance)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(589, 136)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Accept
        '
        Me.Accept.BackgroundImage = Global.callarel.My.Resources.WinResourceFile.ss_inner_button_active
        Me.Accept.BackgroundImageLayout = Global.callarel.My.MySettings.Default.BaseBackgroundImageLayout
        Me.Accept.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.Accept.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Accept.Image = CType(resources.GetObject("Accept.Image"), System.Drawing.Image)
        Me.Accept.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Accept.Location = New System.Drawing.Point(403, 145)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(88, 35)
        Me.Accept.TabIndex = 21
        Me.Accept.Text = "Accept"
        Me.Accept.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = Global.callarel.My.Resources.WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = Global.callarel.My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnClose.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(506, 145)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 35)
        Me.btnClose.TabIndex = 21
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSaleReturnAdvanceOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 187)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Accept)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSaleReturnAdvanceOptions"
        Me.Text = "frmSaleReturnAdvanceOptions"
        CType(Me.dgvSaleReturnAdvance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvSaleReturnAdvance As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
