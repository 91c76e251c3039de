<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShiftCash
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShiftCash))
        Me.dgNotes = New System.Windows.Forms.DataGrid
        Me.dgCoins = New System.Windows.Forms.DataGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtDiscrepancy = New callarel.CurrencyTextBox
        Me.txtExpected = New callarel.CurrencyTextBox
        Me.txtCashCountedAmount = New callarel.CurrencyTextBox
        Me.lblDiscrepancy = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.dgNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgCoins, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgNotes
        '
        Me.dgNotes.DataMember = ""
        Me.dgNotes.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgNotes.Location = New System.Drawing.Point(5, 24)
        Me.dgNotes.Name = "dgNotes"
        Me.dgNotes.Size = New System.Drawing.Size(190, 215)
        Me.dgNotes.TabIndex = 1
        '
        'dgCoins
        '
        Me.dgCoins.DataMember = ""
        Me.dgCoins.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgCoins.Location = New System.Drawing.Point(215, 24)
        Me.dgCoins.Name = "dgCoins"
        Me.dgCoins.Size = New System.Drawing.Size(190, 215)
        Me.dgCoins.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(404, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "(A) Please enter the cash by counting each denomination"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.txtDiscrepancy)
        Me.Panel1.Controls.Add(Me.txtExpected)
        Me.Panel1.Controls.Add(Me.txtCashCountedAmount)
        Me.Panel1.Controls.Add(Me.lblDiscrepancy)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.dgCoins)
        Me.Panel1.Controls.Add(Me.dgNotes)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(409, 395)
        Me.Panel1.TabIndex = 3
        '
        'txtDiscrepancy
        '
        Me.txtDiscrepancy.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtDiscrepancy.Location = New System.Drawing.Point(301, 318)
        Me.txtDiscrepancy.Name = "txtDiscrepancy"
        Me.txtDiscrepancy.ReadOnly = True
        Me.txtDiscrepancy.Size = New System.Drawing.Size(104, 21)
        Me.txtDiscrepancy.TabIndex = 15
        Me.txtDiscrepancy.Text = "0.0"
        Me.txtDiscrepancy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpected
        '
        Me.txtExpected.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtExpected.Location = New System.Drawing.Point(301, 291)
        Me.txtExpected.Name = "txtExpected"
        Me.txtExpected.ReadOnly = True
        Me.txtExpected.Size = New System.Drawing.Size(104, 21)
        Me.txtExpected.TabIndex = 13
        Me.txtExpected.Text = "0.0"
        Me.txtExpected.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCashCountedAmount
        '
        Me.txtCashCountedAmount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtCashCountedAmount.Location = New System.Drawing.Point(301, 264)
        Me.txtCashCountedAmount.Name = "txtCashCountedAmount"
        Me.txtCashCountedAmount.Size = New System.Drawing.Size(104, 21)
        Me.txtCashCountedAmount.TabIndex = 3
        Me.txtCashCountedAmount.Text = "0.0"
        Me.txtCashCountedAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDiscrepancy
        '
        Me.lblDiscrepancy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscrepancy.Location = New System.Drawing.Point(212, 321)
        Me.lblDiscrepancy.Name = "lblDiscrepancy"
        Me.lblDiscrepancy.Size = New System.Drawing.Size(88, 18)
        Me.lblDiscrepancy.TabIndex = 10
        Me.lblDiscrepancy.Text = "Discrepancy:"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(212, 294)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Expected:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(212, 267)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 17)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Total:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 250)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(216, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "(B) or simply type the amount here"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.GroupBox1)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(10, 352)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(409, 53)
        Me.pnlFooter.TabIndex = 19
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(-52, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(547, 1)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_ok
        Me.btnClose.Location = New System.Drawing.Point(223, 14)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&OK"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancel.Location = New System.Drawing.Point(319, 14)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmShiftCash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(429, 415)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShiftCash"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "shift cash reconciliation"
        CType(Me.dgNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgCoins, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dgNotes As System.Windows.Forms.DataGrid
    Friend WithEvents dgCoins As System.Windows.Forms.DataGrid
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDiscrepancy As System.Windows.Forms.Label
    Friend WithEvents txtDiscrepancy As callarel.CurrencyTextBox
    Friend WithEvents txtExpected As callarel.CurrencyTextBox
    Friend WithEvents txtCashCountedAmount As callarel.CurrencyTextBox
End Class
