<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountHistory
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountHistory))
        Me.lblTransationLable = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnViewFullRef = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblPaymentRef = New System.Windows.Forms.Label
        Me.lblTRmethod = New System.Windows.Forms.Label
        Me.lblPaymentRefLable = New System.Windows.Forms.Label
        Me.lblPaymentLable = New System.Windows.Forms.Label
        Me.lblTransactionref = New System.Windows.Forms.Label
        Me.lblTransactionType = New System.Windows.Forms.Label
        Me.dgvHistory = New System.Windows.Forms.DataGridView
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnColse = New System.Windows.Forms.Button
        Me.ToolTip1 = New Calritro.View.Common.ToolTip
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgvHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTransationLable
        '
        Me.lblTransationLable.AutoSize = True
        Me.lblTransationLable.Location = New System.Drawing.Point(-3, 37)
        Me.lblTransationLable.Name = "lblTransationLable"
        Me.lblTransationLable.Size = New System.Drawing.Size(87, 13)
        Me.lblTransationLable.TabIndex = 1
        Me.lblTransationLable.Text = "Transaction ref :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-3, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Transaction Type :"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnViewFullRef)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.lblPaymentRef)
        Me.Panel1.Controls.Add(Me.lblTRmethod)
        Me.Panel1.Controls.Add(Me.lblPaymentRefLable)
        Me.Panel1.Controls.Add(Me.lblPaymentLable)
        Me.Panel1.Controls.Add(Me.lblTransactionref)
        Me.Panel1.Controls.Add(Me.lblTransactionType)
        Me.Panel1.Controls.Add(Me.lblTransationLable)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(792, 69)
        Me.Panel1.TabIndex = 3
        '
        'btnViewFullRef
        '
        Me.btnViewFullRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewFullRef.BackColor = System.Drawing.Color.Transparent
        Me.btnViewFullRef.BackgroundImage = My.Resources.WinResourceFile.ss_inner_button_active
        Me.btnViewFullRef.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnViewFullRef.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnViewFullRef.Image = CType(resources.GetObject("btnViewFullRef.Image"), System.Drawing.Image)
        Me.btnViewFullRef.Location = New System.Drawing.Point(567, 26)
        Me.btnViewFullRef.Name = "btnViewFullRef"
        Me.btnViewFullRef.Size = New System.Drawing.Size(27, 27)
        Me.btnViewFullRef.TabIndex = 16
        Me.btnViewFullRef.Tag = ""
        Me.btnViewFullRef.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnViewFullRef, "Display Whole Card Number")
        Me.btnViewFullRef.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.GroupBox2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 59)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(792, 10)
        Me.Panel4.TabIndex = 15
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(792, 1)
        Me.GroupBox2.TabIndex = 233
        Me.GroupBox2.TabStop = False
        '
        'lblPaymentRef
        '
        Me.lblPaymentRef.AutoSize = True
        Me.lblPaymentRef.Location = New System.Drawing.Point(407, 37)
        Me.lblPaymentRef.Name = "lblPaymentRef"
        Me.lblPaymentRef.Size = New System.Drawing.Size(0, 13)
        Me.lblPaymentRef.TabIndex = 8
        '
        'lblTRmethod
        '
        Me.lblTRmethod.AutoSize = True
        Me.lblTRmethod.Location = New System.Drawing.Point(407, 14)
        Me.lblTRmethod.Name = "lblTRmethod"
        Me.lblTRmethod.Size = New System.Drawing.Size(0, 13)
        Me.lblTRmethod.TabIndex = 7
        '
        'lblPaymentRefLable
        '
        Me.lblPaymentRefLable.AutoSize = True
        Me.lblPaymentRefLable.Location = New System.Drawing.Point(305, 37)
        Me.lblPaymentRefLable.Name = "lblPaymentRefLable"
        Me.lblPaymentRefLable.Size = New System.Drawing.Size(73, 13)
        Me.lblPaymentRefLable.TabIndex = 5
        Me.lblPaymentRefLable.Text = "Payment ref :"
        '
        'lblPaymentLable
        '
        Me.lblPaymentLable.AutoSize = True
        Me.lblPaymentLable.Location = New System.Drawing.Point(305, 14)
        Me.lblPaymentLable.Name = "lblPaymentLable"
        Me.lblPaymentLable.Size = New System.Drawing.Size(98, 13)
        Me.lblPaymentLable.TabIndex = 6
        Me.lblPaymentLable.Text = "Payment Method  :"
        '
        'lblTransactionref
        '
        Me.lblTransactionref.AutoSize = True
        Me.lblTransactionref.Location = New System.Drawing.Point(94, 37)
        Me.lblTransactionref.Name = "lblTransactionref"
        Me.lblTransactionref.Size = New System.Drawing.Size(0, 13)
        Me.lblTransactionref.TabIndex = 4
        '
        'lblTransactionType
        '
        Me.lblTransactionType.AutoSize = True
        Me.lblTransactionType.Location = New System.Drawing.Point(94, 14)
        Me.lblTransactionType.Name = "lblTransactionType"
        Me.lblTransactionType.Size = New System.Drawing.Size(0, 13)
        Me.lblTransactionType.TabIndex = 3
        '
        'dgvHistory
        '
        Me.dgvHistory.AllowUserToAddRows = False
        Me.dgvHistory.AllowUserToDeleteRows = False
        Me.dgvHistory.AllowUserToResizeColumns = False
        Me.dgvHistory.AllowUserToResizeRows = False
        Me.dgvHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHistory.Location = New System.Drawing.Point(10, 79)
        Me.dgvHistory.Name = "dgvHistory"
        Me.dgvHistory.Size = New System.Drawing.Size(792, 305)
        Me.dgvHistory.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Controls.Add(Me.btnColse)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(10, 384)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(792, 59)
        Me.Panel3.TabIndex = 7
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox5)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(792, 10)
        Me.Panel9.TabIndex = 14
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Black
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox5.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(792, 1)
        Me.GroupBox5.TabIndex = 233
        Me.GroupBox5.TabStop = False
        '
        'btnColse
        '
        Me.btnColse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnColse.BackColor = System.Drawing.Color.Transparent
        Me.btnColse.BackgroundImage = My.Resources.WinResourceFile.ss_inner_button_active
        Me.btnColse.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnColse.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnColse.Image = My.Resources.WinResourceFile.ss_sub_close
        Me.btnColse.Location = New System.Drawing.Point(702, 21)
        Me.btnColse.Name = "btnColse"
        Me.btnColse.Size = New System.Drawing.Size(90, 38)
        Me.btnColse.TabIndex = 5
        Me.btnColse.Text = "Close"
        Me.btnColse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnColse.UseVisualStyleBackColor = False
        '
        'frmAccountHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(812, 453)
        Me.Controls.Add(Me.dgvHistory)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmAccountHistory"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAccountHistory"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.dgvHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTransationLable As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTransactionref As System.Windows.Forms.Label
    Friend WithEvents lblTransactionType As System.Windows.Forms.Label
    Friend WithEvents dgvHistory As System.Windows.Forms.DataGridView
    Friend WithEvents lblPaymentRef As System.Windows.Forms.Label
    Friend WithEvents lblTRmethod As System.Windows.Forms.Label
    Friend WithEvents lblPaymentRefLable As System.Windows.Forms.Label
    Friend WithEvents lblPaymentLable As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnColse As System.Windows.Forms.Button
    Friend WithEvents btnViewFullRef As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
End Class
