<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddDealTrackableItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddDealTrackableItem))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTariff = New System.Windows.Forms.Label
        Me.btnAddSIM = New System.Windows.Forms.Button
        Me.btnAddPhone = New System.Windows.Forms.Button
        Me.txtSIMTrackableItemID = New System.Windows.Forms.TextBox
        Me.lblSIM = New System.Windows.Forms.Label
        Me.txtHandsetTrackableItemID = New System.Windows.Forms.TextBox
        Me.lblHandset = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dgvNonConnectable = New System.Windows.Forms.DataGridView
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.flpMain = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlConnection = New System.Windows.Forms.Panel
        Me.pnlOther = New System.Windows.Forms.Panel
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvNonConnectable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.flpMain.SuspendLayout()
        Me.pnlConnection.SuspendLayout()
        Me.pnlOther.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblTariff)
        Me.GroupBox1.Controls.Add(Me.btnAddSIM)
        Me.GroupBox1.Controls.Add(Me.btnAddPhone)
        Me.GroupBox1.Controls.Add(Me.txtSIMTrackableItemID)
        Me.GroupBox1.Controls.Add(Me.lblSIM)
        Me.GroupBox1.Controls.Add(Me.txtHandsetTrackableItemID)
        Me.GroupBox1.Controls.Add(Me.lblHandset)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(444, 185)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Connection"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(20, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 16)
        Me.Label7.TabIndex = 68
        Me.Label7.Text = "Name:"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 16)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "IMEI:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 16)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Name:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 14)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "SIM:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "Handset:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Tariff:"
        '
        'lblTariff
        '
        Me.lblTariff.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTariff.Location = New System.Drawing.Point(63, 36)
        Me.lblTariff.Name = "lblTariff"
        Me.lblTariff.Size = New System.Drawing.Size(354, 16)
        Me.lblTariff.TabIndex = 61
        Me.lblTariff.Text = "lblTariff"
        '
        'btnAddSIM
        '
        Me.btnAddSIM.BackgroundImage = CType(resources.GetObject("btnAddSIM.BackgroundImage"), System.Drawing.Image)
        Me.btnAddSIM.BackgroundImageLayout = My.Settings.ButtonBackgroundImageLayout
        Me.btnAddSIM.FlatStyle = My.Settings.ButtonFlatStyle
        Me.btnAddSIM.Image = CType(WinResourceFile.ss_sub_browse_16, System.Drawing.Image)
        Me.btnAddSIM.Location = New System.Drawing.Point(394, 153)
        Me.btnAddSIM.Name = "btnAddSIM"
        Me.btnAddSIM.Size = New System.Drawing.Size(25, 22)
        Me.btnAddSIM.TabIndex = 60
        Me.btnAddSIM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnAddPhone
        '
        Me.btnAddPhone.BackgroundImage = CType(resources.GetObject("btnAddPhone.BackgroundImage"), System.Drawing.Image)
        Me.btnAddPhone.BackgroundImageLayout = My.Settings.ButtonBackgroundImageLayout
        Me.btnAddPhone.FlatStyle = My.Settings.ButtonFlatStyle
        Me.btnAddPhone.Image = CType(WinResourceFile.ss_sub_browse_16, System.Drawing.Image)
        Me.btnAddPhone.Location = New System.Drawing.Point(394, 95)
        Me.btnAddPhone.Name = "btnAddPhone"
        Me.btnAddPhone.Size = New System.Drawing.Size(25, 22)
        Me.btnAddPhone.TabIndex = 59
        Me.btnAddPhone.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'txtSIMTrackableItemID
        '
        Me.txtSIMTrackableItemID.Location = New System.Drawing.Point(97, 154)
        Me.txtSIMTrackableItemID.Name = "txtSIMTrackableItemID"
        Me.txtSIMTrackableItemID.Size = New System.Drawing.Size(291, 21)
        Me.txtSIMTrackableItemID.TabIndex = 3
        '
        'lblSIM
        '
        Me.lblSIM.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSIM.Location = New System.Drawing.Point(63, 134)
        Me.lblSIM.Name = "lblSIM"
        Me.lblSIM.Size = New System.Drawing.Size(354, 16)
        Me.lblSIM.TabIndex = 2
        Me.lblSIM.Text = "lblSIM"
        '
        'txtHandsetTrackableItemID
        '
        Me.txtHandsetTrackableItemID.Location = New System.Drawing.Point(97, 96)
        Me.txtHandsetTrackableItemID.Name = "txtHandsetTrackableItemID"
        Me.txtHandsetTrackableItemID.Size = New System.Drawing.Size(291, 21)
        Me.txtHandsetTrackableItemID.TabIndex = 1
        '
        'lblHandset
        '
        Me.lblHandset.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHandset.Location = New System.Drawing.Point(63, 74)
        Me.lblHandset.Name = "lblHandset"
        Me.lblHandset.Size = New System.Drawing.Size(354, 16)
        Me.lblHandset.TabIndex = 0
        Me.lblHandset.Text = "lblHandset"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.dgvNonConnectable)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 5)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(441, 146)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Other"
        '
        'dgvNonConnectable
        '
        Me.dgvNonConnectable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvNonConnectable.Location = New System.Drawing.Point(5, 14)
        Me.dgvNonConnectable.Name = "dgvNonConnectable"
        Me.dgvNonConnectable.Size = New System.Drawing.Size(430, 125)
        Me.dgvNonConnectable.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(18, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(420, 1)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GroupBox3"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.Settings.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.Settings.ButtonFlatStyle
        Me.btnClose.Image = CType(WinResourceFile.ss_sub_close, System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(367, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(73, 38)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.Settings.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.Settings.ButtonFlatStyle
        Me.btnOK.Image = CType(WinResourceFile.ss_sub_ok, System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(288, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(73, 38)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "Ok"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'flpMain
        '
        Me.flpMain.AutoSize = True
        Me.flpMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpMain.BackColor = System.Drawing.Color.Transparent
        Me.flpMain.Controls.Add(Me.pnlConnection)
        Me.flpMain.Controls.Add(Me.pnlOther)
        Me.flpMain.Controls.Add(Me.pnlFooter)
        Me.flpMain.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpMain.Location = New System.Drawing.Point(0, 0)
        Me.flpMain.Name = "flpMain"
        Me.flpMain.Size = New System.Drawing.Size(461, 408)
        Me.flpMain.TabIndex = 16
        '
        'pnlConnection
        '
        Me.pnlConnection.Controls.Add(Me.GroupBox1)
        Me.pnlConnection.Location = New System.Drawing.Point(0, 0)
        Me.pnlConnection.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlConnection.Name = "pnlConnection"
        Me.pnlConnection.Size = New System.Drawing.Size(455, 191)
        Me.pnlConnection.TabIndex = 0
        '
        'pnlOther
        '
        Me.pnlOther.Controls.Add(Me.GroupBox2)
        Me.pnlOther.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOther.Location = New System.Drawing.Point(0, 191)
        Me.pnlOther.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlOther.Name = "pnlOther"
        Me.pnlOther.Size = New System.Drawing.Size(461, 152)
        Me.pnlOther.TabIndex = 1
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.GroupBox3)
        Me.pnlFooter.Controls.Add(Me.btnOK)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Location = New System.Drawing.Point(3, 346)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(455, 59)
        Me.pnlFooter.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(20, 157)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 16)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "Serial Number:"
        '
        'frmAddDealTrackableItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(455, 402)
        Me.Controls.Add(Me.flpMain)
        Me.MaximizeBox = False
        Me.Name = "frmAddDealTrackableItem"
        Me.Text = "frmAddDealTrackableItem"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvNonConnectable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.flpMain.ResumeLayout(False)
        Me.pnlConnection.ResumeLayout(False)
        Me.pnlOther.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblSIM As System.Windows.Forms.Label
    Friend WithEvents txtHandsetTrackableItemID As System.Windows.Forms.TextBox
    Friend WithEvents lblHandset As System.Windows.Forms.Label
    Friend WithEvents txtSIMTrackableItemID As System.Windows.Forms.TextBox
    Friend WithEvents btnAddSIM As System.Windows.Forms.Button
    Friend WithEvents btnAddPhone As System.Windows.Forms.Button
    Friend WithEvents lblTariff As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvNonConnectable As System.Windows.Forms.DataGridView
    Friend WithEvents flpMain As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlConnection As System.Windows.Forms.Panel
    Friend WithEvents pnlOther As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
