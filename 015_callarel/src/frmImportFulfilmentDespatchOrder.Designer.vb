<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFulfilmentDespatchOrder
    Inherits frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportFulfilmentDespatchOrder))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblSupplier = New System.Windows.Forms.Label
        Me.txtSupplier = New System.Windows.Forms.TextBox
        Me.btnSelectSupplier = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkIncludeDeliveryMethod = New System.Windows.Forms.CheckBox
        Me.chkCreateDespatchwithImport = New System.Windows.Forms.CheckBox
        Me.btnFile = New System.Windows.Forms.Button
        Me.txtFilePath = New System.Windows.Forms.TextBox
        Me.lblFile = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblMsg = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnDisCard = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pbMail = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblSupplier)
        Me.Panel1.Controls.Add(Me.txtSupplier)
        Me.Panel1.Controls.Add(Me.btnSelectSupplier)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.chkIncludeDeliveryMethod)
        Me.Panel1.Controls.Add(Me.chkCreateDespatchwithImport)
        Me.Panel1.Controls.Add(Me.btnFile)
        Me.Panel1.Controls.Add(Me.txtFilePath)
        Me.Panel1.Controls.Add(Me.lblFile)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(478, 140)
        Me.Panel1.TabIndex = 8
        '
        'lblSupplier
        '
        Me.lblSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.Location = New System.Drawing.Point(5, 11)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(70, 18)
        Me.lblSupplier.TabIndex = 259
        Me.lblSupplier.Text = "Supplier :"
        '
        'txtSupplier
        '
        Me.txtSupplier.Enabled = False
        Me.txtSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupplier.Location = New System.Drawing.Point(88, 12)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.ReadOnly = True
        Me.txtSupplier.Size = New System.Drawing.Size(273, 21)
        Me.txtSupplier.TabIndex = 258
        '
        'btnSelectSupplier
        '
        Me.btnSelectSupplier.BackgroundImage = CType(resources.GetObject("btnSelectSupplier.BackgroundImage"), System.Drawing.Image)
        Me.btnSelectSupplier.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSelectSupplier.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSelectSupplier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectSupplier.Image = WinResourceFile.ss_sub_find
        Me.btnSelectSupplier.Location = New System.Drawing.Point(386, 11)
        Me.btnSelectSupplier.Name = "btnSelectSupplier"
        Me.btnSelectSupplier.Size = New System.Drawing.Size(38, 27)
        Me.btnSelectSupplier.TabIndex = 260
        Me.btnSelectSupplier.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(310, 13)
        Me.Label1.TabIndex = 257
        Me.Label1.Text = "(applicable only for fulfillment and when a PO is for a single SO)"
        '
        'chkIncludeDeliveryMethod
        '
        Me.chkIncludeDeliveryMethod.AutoSize = True
        Me.chkIncludeDeliveryMethod.Location = New System.Drawing.Point(5, 104)
        Me.chkIncludeDeliveryMethod.Name = "chkIncludeDeliveryMethod"
        Me.chkIncludeDeliveryMethod.Size = New System.Drawing.Size(202, 17)
        Me.chkIncludeDeliveryMethod.TabIndex = 256
        Me.chkIncludeDeliveryMethod.Text = "Import 'Delivery Method' as a column"
        Me.chkIncludeDeliveryMethod.UseVisualStyleBackColor = True
        '
        'chkCreateDespatchwithImport
        '
        Me.chkCreateDespatchwithImport.AutoSize = True
        Me.chkCreateDespatchwithImport.Location = New System.Drawing.Point(5, 71)
        Me.chkCreateDespatchwithImport.Name = "chkCreateDespatchwithImport"
        Me.chkCreateDespatchwithImport.Size = New System.Drawing.Size(163, 17)
        Me.chkCreateDespatchwithImport.TabIndex = 255
        Me.chkCreateDespatchwithImport.Text = "Create Despatch with import"
        Me.chkCreateDespatchwithImport.UseVisualStyleBackColor = True
        '
        'btnFile
        '
        Me.btnFile.BackgroundImage = CType(resources.GetObject("btnFile.BackgroundImage"), System.Drawing.Image)
        Me.btnFile.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnFile.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnFile.Image = WinResourceFile.ss_sub_browse
        Me.btnFile.Location = New System.Drawing.Point(386, 42)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(90, 38)
        Me.btnFile.TabIndex = 0
        Me.btnFile.Text = "Browse"
        Me.btnFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFile.UseVisualStyleBackColor = True
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(88, 44)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.ReadOnly = True
        Me.txtFilePath.Size = New System.Drawing.Size(273, 21)
        Me.txtFilePath.TabIndex = 16
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFile.Location = New System.Drawing.Point(5, 47)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(71, 13)
        Me.lblFile.TabIndex = 15
        Me.lblFile.Text = "Select a File :"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(478, 10)
        Me.Panel3.TabIndex = 14
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.lblMsg)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Controls.Add(Me.btnDisCard)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Location = New System.Drawing.Point(10, 156)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(478, 50)
        Me.Panel2.TabIndex = 7
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(1, 21)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(190, 13)
        Me.lblMsg.TabIndex = 15
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOK.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Image = WinResourceFile.import_product
        Me.btnOK.Location = New System.Drawing.Point(197, 11)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 38)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&Import"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnDisCard
        '
        Me.btnDisCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisCard.BackgroundImage = CType(resources.GetObject("btnDisCard.BackgroundImage"), System.Drawing.Image)
        Me.btnDisCard.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisCard.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisCard.Image = WinResourceFile.ss_sub_cancel_main
        Me.btnDisCard.Location = New System.Drawing.Point(292, 11)
        Me.btnDisCard.Name = "btnDisCard"
        Me.btnDisCard.Size = New System.Drawing.Size(90, 38)
        Me.btnDisCard.TabIndex = 2
        Me.btnDisCard.Text = "Cancel"
        Me.btnDisCard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(386, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(478, 10)
        Me.Panel9.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(0, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(475, 1)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "z"
        '
        'pbMail
        '
        Me.pbMail.Location = New System.Drawing.Point(8, 218)
        Me.pbMail.Name = "pbMail"
        Me.pbMail.Size = New System.Drawing.Size(480, 23)
        Me.pbMail.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(15, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(412, 13)
        Me.Label2.TabIndex = 258
        Me.Label2.Text = "Note that the file should contain information pertaining to one supplier only,at " & _
            "a time"
        '
        'frmImportFulfilmentDespatchOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(498, 245)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pbMail)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmImportFulfilmentDespatchOrder"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "import delivery information"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnDisCard As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbMail As System.Windows.Forms.ProgressBar
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents chkIncludeDeliveryMethod As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreateDespatchwithImport As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents txtSupplier As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectSupplier As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
