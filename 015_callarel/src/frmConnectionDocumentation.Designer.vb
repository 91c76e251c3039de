Option Compare Text
Imports Calritro.View.Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionDocumentation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectionDocumentation))
        Me.dgvProof = New System.Windows.Forms.DataGridView
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label29 = New System.Windows.Forms.Label
        Me.lblTariffName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblHandsetName = New System.Windows.Forms.Label
        Me.lblActivatedOn = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblCreditCheckReference = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblAgreementReference = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        CType(Me.dgvProof, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvProof
        '
        Me.dgvProof.Location = New System.Drawing.Point(12, 208)
        Me.dgvProof.Name = "dgvProof"
        Me.dgvProof.Size = New System.Drawing.Size(368, 235)
        Me.dgvProof.TabIndex = 68
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(194, 454)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 69
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = WinResourceFile.ss_sub_cancel
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(290, 454)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 70
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(9, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(85, 15)
        Me.Label29.TabIndex = 71
        Me.Label29.Text = "Tariff:"
        '
        'lblTariffName
        '
        Me.lblTariffName.BackColor = System.Drawing.Color.Transparent
        Me.lblTariffName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTariffName.Location = New System.Drawing.Point(108, 9)
        Me.lblTariffName.Name = "lblTariffName"
        Me.lblTariffName.Size = New System.Drawing.Size(280, 15)
        Me.lblTariffName.TabIndex = 72
        Me.lblTariffName.Text = "lblTariffName"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(9, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 15)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "Handset:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(9, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 15)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "Activated On:"
        '
        'lblHandsetName
        '
        Me.lblHandsetName.BackColor = System.Drawing.Color.Transparent
        Me.lblHandsetName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHandsetName.Location = New System.Drawing.Point(108, 33)
        Me.lblHandsetName.Name = "lblHandsetName"
        Me.lblHandsetName.Size = New System.Drawing.Size(280, 15)
        Me.lblHandsetName.TabIndex = 75
        Me.lblHandsetName.Text = "lblHandsetName"
        '
        'lblActivatedOn
        '
        Me.lblActivatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblActivatedOn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivatedOn.Location = New System.Drawing.Point(108, 57)
        Me.lblActivatedOn.Name = "lblActivatedOn"
        Me.lblActivatedOn.Size = New System.Drawing.Size(153, 15)
        Me.lblActivatedOn.TabIndex = 76
        Me.lblActivatedOn.Text = "lblActivatedOn"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(9, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 15)
        Me.Label3.TabIndex = 77
        Me.Label3.Text = "Credit Check Ref:"
        '
        'lblCreditCheckReference
        '
        Me.lblCreditCheckReference.BackColor = System.Drawing.Color.Transparent
        Me.lblCreditCheckReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditCheckReference.Location = New System.Drawing.Point(108, 82)
        Me.lblCreditCheckReference.Name = "lblCreditCheckReference"
        Me.lblCreditCheckReference.Size = New System.Drawing.Size(266, 15)
        Me.lblCreditCheckReference.TabIndex = 78
        Me.lblCreditCheckReference.Text = "lblCreditCheckReference"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(9, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 15)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "Agreement Ref:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(9, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 15)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "Note:"
        '
        'lblAgreementReference
        '
        Me.lblAgreementReference.BackColor = System.Drawing.Color.Transparent
        Me.lblAgreementReference.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgreementReference.Location = New System.Drawing.Point(108, 108)
        Me.lblAgreementReference.Name = "lblAgreementReference"
        Me.lblAgreementReference.Size = New System.Drawing.Size(266, 15)
        Me.lblAgreementReference.TabIndex = 81
        Me.lblAgreementReference.Text = "lblAgreementReference"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(111, 133)
        Me.txtNote.MaxLength = 2000
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ReadOnly = True
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(269, 59)
        Me.txtNote.TabIndex = 82
        '
        'frmConnectionDocumentation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 502)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.lblAgreementReference)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblCreditCheckReference)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblActivatedOn)
        Me.Controls.Add(Me.lblHandsetName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTariffName)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.dgvProof)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnectionDocumentation"
        Me.Text = "frmConnectionDocumentation"
        CType(Me.dgvProof, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvProof As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblTariffName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblHandsetName As System.Windows.Forms.Label
    Friend WithEvents lblActivatedOn As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCreditCheckReference As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblAgreementReference As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
End Class
