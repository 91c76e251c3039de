<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPettyCashAdd
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label6 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPettyCashAdd))
        Me.Label6 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtWorkST = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAmount = New callarel.CurrencyTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkPettyCashVoucherPrint = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grbEntryType = New System.Windows.Forms.GroupBox
        Me.rbnReturn = New System.Windows.Forms.RadioButton
        Me.rbnIssue = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPrintedOn = New System.Windows.Forms.TextBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.grbEntryType.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(77, 204)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(228, 13)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Description max 500 charactors only"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(8, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 16)
        Me.Label15.TabIndex = 62
        Me.Label15.Text = "Workstation:"
        '
        'txtWorkST
        '
        Me.txtWorkST.Location = New System.Drawing.Point(80, 10)
        Me.txtWorkST.Name = "txtWorkST"
        Me.txtWorkST.ReadOnly = True
        Me.txtWorkST.Size = New System.Drawing.Size(160, 21)
        Me.txtWorkST.TabIndex = 63
        Me.txtWorkST.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "User:"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(80, 35)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.ReadOnly = True
        Me.txtUser.Size = New System.Drawing.Size(160, 21)
        Me.txtUser.TabIndex = 65
        Me.txtUser.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(8, 226)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 18)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "Amount :"
        '
        'txtAmount
        '
        Me.txtAmount.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtAmount.Location = New System.Drawing.Point(80, 223)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(100, 21)
        Me.txtAmount.TabIndex = 70
        Me.txtAmount.TabStop = False
        Me.txtAmount.Text = "0.0"
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Location = New System.Drawing.Point(8, 245)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(297, 8)
        Me.GroupBox1.TabIndex = 72
        Me.GroupBox1.TabStop = False
        '
        'chkPettyCashVoucherPrint
        '
        Me.chkPettyCashVoucherPrint.AutoSize = True
        Me.chkPettyCashVoucherPrint.BackColor = System.Drawing.Color.Transparent
        Me.chkPettyCashVoucherPrint.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPettyCashVoucherPrint.Checked = True
        Me.chkPettyCashVoucherPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPettyCashVoucherPrint.Location = New System.Drawing.Point(8, 272)
        Me.chkPettyCashVoucherPrint.Name = "chkPettyCashVoucherPrint"
        Me.chkPettyCashVoucherPrint.Size = New System.Drawing.Size(90, 17)
        Me.chkPettyCashVoucherPrint.TabIndex = 73
        Me.chkPettyCashVoucherPrint.Text = "Voucher Print"
        Me.chkPettyCashVoucherPrint.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.ss_sub_ok
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOK.Location = New System.Drawing.Point(121, 261)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(217, 261)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'grbEntryType
        '
        Me.grbEntryType.BackColor = System.Drawing.Color.Transparent
        Me.grbEntryType.Controls.Add(Me.rbnReturn)
        Me.grbEntryType.Controls.Add(Me.rbnIssue)
        Me.grbEntryType.Location = New System.Drawing.Point(8, 83)
        Me.grbEntryType.Name = "grbEntryType"
        Me.grbEntryType.Size = New System.Drawing.Size(146, 41)
        Me.grbEntryType.TabIndex = 74
        Me.grbEntryType.TabStop = False
        Me.grbEntryType.Text = "Entry Type"
        '
        'rbnReturn
        '
        Me.rbnReturn.Location = New System.Drawing.Point(77, 17)
        Me.rbnReturn.Name = "rbnReturn"
        Me.rbnReturn.Size = New System.Drawing.Size(59, 16)
        Me.rbnReturn.TabIndex = 73
        Me.rbnReturn.Text = "Return"
        Me.rbnReturn.UseVisualStyleBackColor = True
        '
        'rbnIssue
        '
        Me.rbnIssue.Location = New System.Drawing.Point(15, 16)
        Me.rbnIssue.Name = "rbnIssue"
        Me.rbnIssue.Size = New System.Drawing.Size(55, 18)
        Me.rbnIssue.TabIndex = 72
        Me.rbnIssue.Text = "Issue"
        Me.rbnIssue.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Printed On:"
        '
        'txtPrintedOn
        '
        Me.txtPrintedOn.Location = New System.Drawing.Point(80, 62)
        Me.txtPrintedOn.Name = "txtPrintedOn"
        Me.txtPrintedOn.ReadOnly = True
        Me.txtPrintedOn.Size = New System.Drawing.Size(160, 21)
        Me.txtPrintedOn.TabIndex = 76
        Me.txtPrintedOn.TabStop = False
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(80, 132)
        Me.txtDescription.MaxLength = 500
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(228, 69)
        Me.txtDescription.TabIndex = 78
        Me.txtDescription.TabStop = False
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Location = New System.Drawing.Point(8, 132)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(72, 16)
        Me.lblDescription.TabIndex = 79
        Me.lblDescription.Text = "Description:"
        '
        'frmPettyCashAdd
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(315, 306)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPrintedOn)
        Me.Controls.Add(Me.grbEntryType)
        Me.Controls.Add(Me.chkPettyCashVoucherPrint)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtWorkST)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPettyCashAdd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "issue/return petty cash"
        Me.grbEntryType.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtWorkST As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As callarel.CurrencyTextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents chkPettyCashVoucherPrint As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grbEntryType As System.Windows.Forms.GroupBox
    Friend WithEvents rbnReturn As System.Windows.Forms.RadioButton
    Friend WithEvents rbnIssue As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPrintedOn As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
