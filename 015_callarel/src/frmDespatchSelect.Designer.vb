Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDespatchSelect
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblNewDespatchTosite As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnNewSiteTransfer As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatchSelect))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnNewSiteTransfer = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNewDespatchTosite = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.btnNewSiteTransfer)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblNewDespatchTosite)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(484, 237)
        Me.Panel1.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(413, 92)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(115, 74)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "Button3"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(221, 92)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(115, 74)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Button2"
        '
        'btnNewSiteTransfer
        '
        Me.btnNewSiteTransfer.Location = New System.Drawing.Point(38, 92)
        Me.btnNewSiteTransfer.Name = "btnNewSiteTransfer"
        Me.btnNewSiteTransfer.Size = New System.Drawing.Size(116, 74)
        Me.btnNewSiteTransfer.TabIndex = 3
        Me.btnNewSiteTransfer.Text = "Button1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(394, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 56)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Click here to open an existing despatch."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(221, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 56)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Please click here to start a new sale order despatch."
        '
        'lblNewDespatchTosite
        '
        Me.lblNewDespatchTosite.Location = New System.Drawing.Point(29, 18)
        Me.lblNewDespatchTosite.Name = "lblNewDespatchTosite"
        Me.lblNewDespatchTosite.Size = New System.Drawing.Size(144, 56)
        Me.lblNewDespatchTosite.TabIndex = 0
        Me.lblNewDespatchTosite.Text = "Please click here to start a site despatch(site transfer created)"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(408, 258)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(86, 47)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmDespatchSelect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(504, 270)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmDespatchSelect"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "frmDespatchSelect"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
