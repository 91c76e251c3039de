Partial Class frmPettyCash
    Inherits callarel.frmBase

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnAddPettyCash As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtWorkST As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdDetail As System.Windows.Forms.DataGrid
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents txtTotal As CurrencyTextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblPrintedOn As System.Windows.Forms.Label
    Friend WithEvents txtPrintedOn As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPettyCash))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnAddPettyCash = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.lblPrintedOn = New System.Windows.Forms.Label
        Me.txtPrintedOn = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnDelete = New System.Windows.Forms.Button
        Me.grdDetail = New System.Windows.Forms.DataGrid
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtWorkST = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtTotal = New CurrencyTextBox()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'btnAddPettyCash
        '
        Me.btnAddPettyCash.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddPettyCash.BackColor = System.Drawing.Color.Transparent
        Me.btnAddPettyCash.BackgroundImage = CType(resources.GetObject("btnAddPettyCash.BackgroundImage"), System.Drawing.Image)
        Me.btnAddPettyCash.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAddPettyCash.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAddPettyCash.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddPettyCash.Image = WinResourceFile.btn_petty_cash
        Me.btnAddPettyCash.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAddPettyCash.Location = New System.Drawing.Point(298, 270)
        Me.btnAddPettyCash.Name = "btnAddPettyCash"
        Me.btnAddPettyCash.Size = New System.Drawing.Size(90, 38)
        Me.btnAddPettyCash.TabIndex = 3
        Me.btnAddPettyCash.Text = "&Add Petty Cash"
        Me.btnAddPettyCash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAddPettyCash.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(394, 270)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.BackgroundImage = CType(resources.GetObject("btnPrint.BackgroundImage"), System.Drawing.Image)
        Me.btnPrint.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnPrint.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnPrint.Image = WinResourceFile.ss_sub_print
        Me.btnPrint.Location = New System.Drawing.Point(201, 270)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 38)
        Me.btnPrint.TabIndex = 254
        Me.btnPrint.Text = " Print "
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblPrintedOn
        '
        Me.lblPrintedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblPrintedOn.Location = New System.Drawing.Point(254, 12)
        Me.lblPrintedOn.Name = "lblPrintedOn"
        Me.lblPrintedOn.Size = New System.Drawing.Size(66, 18)
        Me.lblPrintedOn.TabIndex = 77
        Me.lblPrintedOn.Text = "Printed On:"
        '
        'txtPrintedOn
        '
        Me.txtPrintedOn.Location = New System.Drawing.Point(324, 12)
        Me.txtPrintedOn.Name = "txtPrintedOn"
        Me.txtPrintedOn.ReadOnly = True
        Me.txtPrintedOn.Size = New System.Drawing.Size(160, 21)
        Me.txtPrintedOn.TabIndex = 78
        Me.txtPrintedOn.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Location = New System.Drawing.Point(14, 256)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(469, 8)
        Me.GroupBox1.TabIndex = 72
        Me.GroupBox1.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDelete.ImageIndex = 3
        Me.btnDelete.ImageList = Me.ImageList1
        Me.btnDelete.Location = New System.Drawing.Point(484, 138)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(12, 39)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDelete.UseVisualStyleBackColor = False
        Me.btnDelete.Visible = False
        '
        'grdDetail
        '
        Me.grdDetail.CaptionVisible = False
        Me.grdDetail.DataMember = ""
        Me.grdDetail.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDetail.Location = New System.Drawing.Point(11, 88)
        Me.grdDetail.Name = "grdDetail"
        Me.grdDetail.Size = New System.Drawing.Size(473, 136)
        Me.grdDetail.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(347, 234)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "Total:"
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnAdd.BackgroundImage = CType(resources.GetObject("btnAdd.BackgroundImage"), System.Drawing.Image)
        Me.btnAdd.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnAdd.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnAdd.ImageIndex = 2
        Me.btnAdd.ImageList = Me.ImageList1
        Me.btnAdd.Location = New System.Drawing.Point(484, 88)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(12, 39)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdd.UseVisualStyleBackColor = False
        Me.btnAdd.Visible = False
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
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(79, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(241, 23)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Please enter the petty cash expenditure below:"
        Me.Label6.Visible = False
        '
        'txtTotal
        '
        Me.txtTotal.Amount = New Decimal(New Integer() {0, 0, 0, 65536})
        Me.txtTotal.Location = New System.Drawing.Point(382, 232)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(100, 21)
        Me.txtTotal.TabIndex = 70
        Me.txtTotal.TabStop = False
        Me.txtTotal.Text = "0.0"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmPettyCash
        '
        Me.AcceptButton = Me.btnAddPettyCash
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(493, 320)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.lblPrintedOn)
        Me.Controls.Add(Me.txtPrintedOn)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.grdDetail)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtWorkST)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnAddPettyCash)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPettyCash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "petty cash"
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
