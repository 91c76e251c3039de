<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionImportConfigEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectionImportConfigEdit))
        Me.cboUnknownContractMigrationTarif = New System.Windows.Forms.ComboBox()
        Me.cboUnknowenContractUpGradeTarif = New System.Windows.Forms.ComboBox()
        Me.cboUnknownContractSharerTarif = New System.Windows.Forms.ComboBox()
        Me.cboUnknownContractMainTarif = New System.Windows.Forms.ComboBox()
        Me.cboNetwork = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cboUnknownContractMigrationTarif
        '
        Me.cboUnknownContractMigrationTarif.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnknownContractMigrationTarif.FormattingEnabled = True
        Me.cboUnknownContractMigrationTarif.Location = New System.Drawing.Point(172, 120)
        Me.cboUnknownContractMigrationTarif.Name = "cboUnknownContractMigrationTarif"
        Me.cboUnknownContractMigrationTarif.Size = New System.Drawing.Size(405, 21)
        Me.cboUnknownContractMigrationTarif.TabIndex = 9
        '
        'cboUnknowenContractUpGradeTarif
        '
        Me.cboUnknowenContractUpGradeTarif.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnknowenContractUpGradeTarif.FormattingEnabled = True
        Me.cboUnknowenContractUpGradeTarif.Location = New System.Drawing.Point(172, 93)
        Me.cboUnknowenContractUpGradeTarif.Name = "cboUnknowenContractUpGradeTarif"
        Me.cboUnknowenContractUpGradeTarif.Size = New System.Drawing.Size(405, 21)
        Me.cboUnknowenContractUpGradeTarif.TabIndex = 8
        '
        'cboUnknownContractSharerTarif
        '
        Me.cboUnknownContractSharerTarif.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnknownContractSharerTarif.FormattingEnabled = True
        Me.cboUnknownContractSharerTarif.Location = New System.Drawing.Point(172, 66)
        Me.cboUnknownContractSharerTarif.Name = "cboUnknownContractSharerTarif"
        Me.cboUnknownContractSharerTarif.Size = New System.Drawing.Size(405, 21)
        Me.cboUnknownContractSharerTarif.TabIndex = 7
        '
        'cboUnknownContractMainTarif
        '
        Me.cboUnknownContractMainTarif.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnknownContractMainTarif.FormattingEnabled = True
        Me.cboUnknownContractMainTarif.Location = New System.Drawing.Point(172, 39)
        Me.cboUnknownContractMainTarif.Name = "cboUnknownContractMainTarif"
        Me.cboUnknownContractMainTarif.Size = New System.Drawing.Size(405, 21)
        Me.cboUnknownContractMainTarif.TabIndex = 6
        '
        'cboNetwork
        '
        Me.cboNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNetwork.FormattingEnabled = True
        Me.cboNetwork.Location = New System.Drawing.Point(172, 12)
        Me.cboNetwork.Name = "cboNetwork"
        Me.cboNetwork.Size = New System.Drawing.Size(188, 21)
        Me.cboNetwork.TabIndex = 5
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSave.Image = CType(WinResourceFile.ss_sub_save, System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(391, 155)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 256
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = CType(WinResourceFile.exit_24x24, System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(487, 155)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 257
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 258
        Me.Label1.Text = "Network:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(8, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 15)
        Me.Label2.TabIndex = 259
        Me.Label2.Text = "Unknown Contract Main Tariff:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(8, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 21)
        Me.Label3.TabIndex = 260
        Me.Label3.Text = "Unknown Contract SharerTariff:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(8, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(164, 21)
        Me.Label4.TabIndex = 261
        Me.Label4.Text = "Unknown Upgrade Tariff:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(8, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(164, 21)
        Me.Label5.TabIndex = 262
        Me.Label5.Text = "Unknown Migration Tariff:"
        '
        'frmConnectionImportConfigEdit
        '
        Me.ClientSize = New System.Drawing.Size(594, 205)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cboUnknownContractMigrationTarif)
        Me.Controls.Add(Me.cboUnknowenContractUpGradeTarif)
        Me.Controls.Add(Me.cboUnknownContractSharerTarif)
        Me.Controls.Add(Me.cboUnknownContractMainTarif)
        Me.Controls.Add(Me.cboNetwork)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 237)
        Me.Name = "frmConnectionImportConfigEdit"
        Me.Text = "edit connection import configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboUnknownContractMigrationTarif As System.Windows.Forms.ComboBox
    Friend WithEvents cboUnknowenContractUpGradeTarif As System.Windows.Forms.ComboBox
    Friend WithEvents cboUnknownContractSharerTarif As System.Windows.Forms.ComboBox
    Friend WithEvents cboUnknownContractMainTarif As System.Windows.Forms.ComboBox
    Friend WithEvents cboNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
