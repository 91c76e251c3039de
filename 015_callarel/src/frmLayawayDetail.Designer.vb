<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLayawayDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLayawayDetail))
        Me.btnConfirm = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.rbInstore = New System.Windows.Forms.RadioButton
        Me.rbWithCustomer = New System.Windows.Forms.RadioButton
        Me.optionGrpbox = New System.Windows.Forms.GroupBox
        Me.TxtNotes = New System.Windows.Forms.TextBox
        Me.dtpExpiryDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkbxIsContract = New System.Windows.Forms.CheckBox
        Me.lblContract = New System.Windows.Forms.Label
        Me.optionGrpbox.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnConfirm
        '
        Me.btnConfirm.BackColor = System.Drawing.Color.Transparent
        Me.btnConfirm.BackgroundImage = CType(resources.GetObject("btnConfirm.BackgroundImage"), System.Drawing.Image)
        Me.btnConfirm.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnConfirm.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnConfirm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfirm.Image = CType(WinResourceFile.check24x24, System.Drawing.Image)
        Me.btnConfirm.Location = New System.Drawing.Point(374, 247)
        Me.btnConfirm.Margin = New System.Windows.Forms.Padding(2)
        Me.btnConfirm.Name = "btnConfirm"
        Me.btnConfirm.Size = New System.Drawing.Size(89, 44)
        Me.btnConfirm.TabIndex = 21
        Me.btnConfirm.Text = "Confirm Layaway"
        Me.btnConfirm.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConfirm.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = CType(WinResourceFile.ss_sub_cancel, System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(468, 248)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 41)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'rbInstore
        '
        Me.rbInstore.AutoSize = True
        Me.rbInstore.Location = New System.Drawing.Point(16, 18)
        Me.rbInstore.Margin = New System.Windows.Forms.Padding(2)
        Me.rbInstore.Name = "rbInstore"
        Me.rbInstore.Size = New System.Drawing.Size(63, 17)
        Me.rbInstore.TabIndex = 23
        Me.rbInstore.TabStop = True
        Me.rbInstore.Text = "In store"
        Me.rbInstore.UseVisualStyleBackColor = True
        '
        'rbWithCustomer
        '
        Me.rbWithCustomer.AutoSize = True
        Me.rbWithCustomer.Location = New System.Drawing.Point(105, 18)
        Me.rbWithCustomer.Margin = New System.Windows.Forms.Padding(2)
        Me.rbWithCustomer.Name = "rbWithCustomer"
        Me.rbWithCustomer.Size = New System.Drawing.Size(94, 17)
        Me.rbWithCustomer.TabIndex = 24
        Me.rbWithCustomer.TabStop = True
        Me.rbWithCustomer.Text = "With customer"
        Me.rbWithCustomer.UseVisualStyleBackColor = True
        '
        'optionGrpbox
        '
        Me.optionGrpbox.BackColor = System.Drawing.Color.Transparent
        Me.optionGrpbox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.optionGrpbox.Controls.Add(Me.rbInstore)
        Me.optionGrpbox.Controls.Add(Me.rbWithCustomer)
        Me.optionGrpbox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optionGrpbox.Location = New System.Drawing.Point(98, 9)
        Me.optionGrpbox.Margin = New System.Windows.Forms.Padding(2)
        Me.optionGrpbox.Name = "optionGrpbox"
        Me.optionGrpbox.Padding = New System.Windows.Forms.Padding(2)
        Me.optionGrpbox.Size = New System.Drawing.Size(258, 44)
        Me.optionGrpbox.TabIndex = 25
        Me.optionGrpbox.TabStop = False
        '
        'TxtNotes
        '
        Me.TxtNotes.Location = New System.Drawing.Point(98, 57)
        Me.TxtNotes.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtNotes.Multiline = True
        Me.TxtNotes.Name = "TxtNotes"
        Me.TxtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TxtNotes.Size = New System.Drawing.Size(456, 152)
        Me.TxtNotes.TabIndex = 26
        '
        'dtpExpiryDate
        '
        Me.dtpExpiryDate.Checked = False
        Me.dtpExpiryDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpExpiryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpExpiryDate.Location = New System.Drawing.Point(98, 213)
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.dtpExpiryDate.ShowCheckBox = True
        Me.dtpExpiryDate.Size = New System.Drawing.Size(165, 21)
        Me.dtpExpiryDate.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(2, 213)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 321
        Me.Label1.Text = "Expiry Date:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(2, 16)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 322
        Me.Label2.Text = "Layaway Location:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(2, 60)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 323
        Me.Label3.Text = "Notes:"
        '
        'chkbxIsContract
        '
        Me.chkbxIsContract.AutoSize = True
        Me.chkbxIsContract.Location = New System.Drawing.Point(388, 27)
        Me.chkbxIsContract.Name = "chkbxIsContract"
        Me.chkbxIsContract.Size = New System.Drawing.Size(15, 14)
        Me.chkbxIsContract.TabIndex = 324
        Me.chkbxIsContract.UseVisualStyleBackColor = True
        '
        'lblContract
        '
        Me.lblContract.AutoSize = True
        Me.lblContract.BackColor = System.Drawing.Color.Transparent
        Me.lblContract.Location = New System.Drawing.Point(404, 27)
        Me.lblContract.Name = "lblContract"
        Me.lblContract.Size = New System.Drawing.Size(49, 13)
        Me.lblContract.TabIndex = 325
        Me.lblContract.Text = "Contract"
        '
        'frmLayawayDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(562, 294)
        Me.Controls.Add(Me.lblContract)
        Me.Controls.Add(Me.chkbxIsContract)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpExpiryDate)
        Me.Controls.Add(Me.TxtNotes)
        Me.Controls.Add(Me.optionGrpbox)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnConfirm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Name = "frmLayawayDetail"
        Me.Text = "layaway details"
        Me.optionGrpbox.ResumeLayout(False)
        Me.optionGrpbox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnConfirm As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rbInstore As System.Windows.Forms.RadioButton
    Friend WithEvents rbWithCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents optionGrpbox As System.Windows.Forms.GroupBox
    Friend WithEvents TxtNotes As System.Windows.Forms.TextBox
    Friend WithEvents dtpExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkbxIsContract As System.Windows.Forms.CheckBox
    Friend WithEvents lblContract As System.Windows.Forms.Label
End Class
