<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShiftOpen
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel9 As System.Windows.Forms.Panel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.chkCashDrawerShiftOpenPrint = New System.Windows.Forms.CheckBox
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.txtOpeningCash = New CurrencyTextBox
        Me.txtLastClosingCash = New CurrencyTextBox
        Me.txtOpenBy = New System.Windows.Forms.TextBox
        Me.txtOpeningTime = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.txtWorkstation = New System.Windows.Forms.TextBox
        Me.txtSite = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtLastShiftEndedBy = New System.Windows.Forms.TextBox
        Me.txtLastEndOfShift = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.pnlFooter.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.chkCashDrawerShiftOpenPrint)
        Me.pnlFooter.Controls.Add(Me.Panel9)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.btnCancel)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(10, 209)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(596, 57)
        Me.pnlFooter.TabIndex = 18
        '
        'chkCashDrawerShiftOpenPrint
        '
        Me.chkCashDrawerShiftOpenPrint.AutoSize = True
        Me.chkCashDrawerShiftOpenPrint.BackColor = System.Drawing.Color.Transparent
        Me.chkCashDrawerShiftOpenPrint.Checked = True
        Me.chkCashDrawerShiftOpenPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCashDrawerShiftOpenPrint.Location = New System.Drawing.Point(3, 22)
        Me.chkCashDrawerShiftOpenPrint.Name = "chkCashDrawerShiftOpenPrint"
        Me.chkCashDrawerShiftOpenPrint.Size = New System.Drawing.Size(208, 17)
        Me.chkCashDrawerShiftOpenPrint.TabIndex = 74
        Me.chkCashDrawerShiftOpenPrint.Text = "Print cash drawer reconciliation report"
        Me.chkCashDrawerShiftOpenPrint.UseVisualStyleBackColor = False
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(596, 10)
        Me.Panel9.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(596, 1)
        Me.GroupBox1.TabIndex = 233
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = Global.callarel.WinResourceFile.ss_inner_button_active
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = Global.callarel.WinResourceFile.ss_sub_ok
        Me.btnClose.Location = New System.Drawing.Point(408, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "&OK"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = Global.callarel.WinResourceFile.ss_inner_button_active
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = Global.callarel.WinResourceFile.ss_sub_cancel
        Me.btnCancel.Location = New System.Drawing.Point(504, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(312, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Shift ended By:"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(312, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Last end of Shift:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(312, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Workstation:"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.Controls.Add(Me.txtOpeningCash)
        Me.pnlHeader.Controls.Add(Me.txtLastClosingCash)
        Me.pnlHeader.Controls.Add(Me.txtOpenBy)
        Me.pnlHeader.Controls.Add(Me.txtOpeningTime)
        Me.pnlHeader.Controls.Add(Me.Label11)
        Me.pnlHeader.Controls.Add(Me.Label10)
        Me.pnlHeader.Controls.Add(Me.txtComment)
        Me.pnlHeader.Controls.Add(Me.txtWorkstation)
        Me.pnlHeader.Controls.Add(Me.txtSite)
        Me.pnlHeader.Controls.Add(Me.Label9)
        Me.pnlHeader.Controls.Add(Me.Label8)
        Me.pnlHeader.Controls.Add(Me.txtLastShiftEndedBy)
        Me.pnlHeader.Controls.Add(Me.txtLastEndOfShift)
        Me.pnlHeader.Controls.Add(Me.Label6)
        Me.pnlHeader.Controls.Add(Me.Label5)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlHeader.Location = New System.Drawing.Point(10, 10)
        Me.pnlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(596, 256)
        Me.pnlHeader.TabIndex = 0
        '
        'txtOpeningCash
        '
        Me.txtOpeningCash.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtOpeningCash.Location = New System.Drawing.Point(113, 83)
        Me.txtOpeningCash.Name = "txtOpeningCash"
        Me.txtOpeningCash.Size = New System.Drawing.Size(170, 21)
        Me.txtOpeningCash.TabIndex = 37
        Me.txtOpeningCash.Text = "0.0"
        Me.txtOpeningCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLastClosingCash
        '
        Me.txtLastClosingCash.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtLastClosingCash.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtLastClosingCash.Location = New System.Drawing.Point(113, 56)
        Me.txtLastClosingCash.Name = "txtLastClosingCash"
        Me.txtLastClosingCash.ReadOnly = True
        Me.txtLastClosingCash.Size = New System.Drawing.Size(170, 21)
        Me.txtLastClosingCash.TabIndex = 36
        Me.txtLastClosingCash.Text = "0.0"
        Me.txtLastClosingCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOpenBy
        '
        Me.txtOpenBy.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtOpenBy.Location = New System.Drawing.Point(113, 29)
        Me.txtOpenBy.Name = "txtOpenBy"
        Me.txtOpenBy.ReadOnly = True
        Me.txtOpenBy.Size = New System.Drawing.Size(170, 21)
        Me.txtOpenBy.TabIndex = 35
        '
        'txtOpeningTime
        '
        Me.txtOpeningTime.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtOpeningTime.Location = New System.Drawing.Point(113, 2)
        Me.txtOpeningTime.Name = "txtOpeningTime"
        Me.txtOpeningTime.ReadOnly = True
        Me.txtOpeningTime.Size = New System.Drawing.Size(170, 21)
        Me.txtOpeningTime.TabIndex = 34
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(3, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 16)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Open By:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(3, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Opening Time:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(113, 110)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(480, 88)
        Me.txtComment.TabIndex = 30
        '
        'txtWorkstation
        '
        Me.txtWorkstation.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtWorkstation.Location = New System.Drawing.Point(424, 29)
        Me.txtWorkstation.Name = "txtWorkstation"
        Me.txtWorkstation.ReadOnly = True
        Me.txtWorkstation.Size = New System.Drawing.Size(170, 21)
        Me.txtWorkstation.TabIndex = 26
        '
        'txtSite
        '
        Me.txtSite.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtSite.Location = New System.Drawing.Point(424, 2)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.ReadOnly = True
        Me.txtSite.Size = New System.Drawing.Size(170, 21)
        Me.txtSite.TabIndex = 25
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(3, 113)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 16)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Comment:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(312, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Site:"
        '
        'txtLastShiftEndedBy
        '
        Me.txtLastShiftEndedBy.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtLastShiftEndedBy.Location = New System.Drawing.Point(424, 83)
        Me.txtLastShiftEndedBy.Name = "txtLastShiftEndedBy"
        Me.txtLastShiftEndedBy.ReadOnly = True
        Me.txtLastShiftEndedBy.Size = New System.Drawing.Size(170, 21)
        Me.txtLastShiftEndedBy.TabIndex = 19
        '
        'txtLastEndOfShift
        '
        Me.txtLastEndOfShift.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtLastEndOfShift.Location = New System.Drawing.Point(424, 56)
        Me.txtLastEndOfShift.Name = "txtLastEndOfShift"
        Me.txtLastEndOfShift.ReadOnly = True
        Me.txtLastEndOfShift.Size = New System.Drawing.Size(170, 21)
        Me.txtLastEndOfShift.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Opening Cash:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Last Closing Cash:"
        '
        'frmShiftOpen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(616, 276)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShiftOpen"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "open shift"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents txtWorkstation As System.Windows.Forms.TextBox
    Friend WithEvents txtSite As System.Windows.Forms.TextBox
    Friend WithEvents txtLastEndOfShift As System.Windows.Forms.TextBox
    Friend WithEvents txtOpeningTime As System.Windows.Forms.TextBox
    Friend WithEvents txtOpenBy As System.Windows.Forms.TextBox
    Friend WithEvents txtLastShiftEndedBy As System.Windows.Forms.TextBox
    Friend WithEvents txtOpeningCash As CurrencyTextBox
    Friend WithEvents txtLastClosingCash As CurrencyTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCashDrawerShiftOpenPrint As System.Windows.Forms.CheckBox
End Class
