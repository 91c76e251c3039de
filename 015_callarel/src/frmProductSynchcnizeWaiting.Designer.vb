<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductSynchcnizeWaiting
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductSynchcnizeWaiting))
        Me.grProgress = New System.Windows.Forms.GroupBox()
        Me.progbar = New System.Windows.Forms.ProgressBar()
        Me.PicMsg = New System.Windows.Forms.PictureBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblMesseage = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.grProgress.SuspendLayout()
        CType(Me.PicMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grProgress
        '
        Me.grProgress.BackColor = System.Drawing.Color.Transparent
        Me.grProgress.Controls.Add(Me.progbar)
        Me.grProgress.Controls.Add(Me.PicMsg)
        Me.grProgress.Controls.Add(Me.btnCancel)
        Me.grProgress.Controls.Add(Me.lblMesseage)
        Me.grProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grProgress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.grProgress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grProgress.Location = New System.Drawing.Point(20, 15)
        Me.grProgress.Name = "grProgress"
        Me.grProgress.Size = New System.Drawing.Size(417, 115)
        Me.grProgress.TabIndex = 0
        Me.grProgress.TabStop = False
        '
        'progbar
        '
        Me.progbar.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.progbar.Location = New System.Drawing.Point(37, 61)
        Me.progbar.MarqueeAnimationSpeed = 50
        Me.progbar.Name = "progbar"
        Me.progbar.Size = New System.Drawing.Size(350, 28)
        Me.progbar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.progbar.TabIndex = 132
        Me.progbar.Visible = False
        '
        'PicMsg
        '
        Me.PicMsg.Image = WinResourceFile.ss_sub_ok
        Me.PicMsg.Location = New System.Drawing.Point(6, 20)
        Me.PicMsg.Name = "PicMsg"
        Me.PicMsg.Size = New System.Drawing.Size(45, 38)
        Me.PicMsg.TabIndex = 8
        Me.PicMsg.TabStop = False
        Me.PicMsg.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCancel.Image = WinResourceFile.ss_sub_close
        Me.btnCancel.Location = New System.Drawing.Point(151, 61)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 38)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.Visible = False
        '
        'lblMesseage
        '
        Me.lblMesseage.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesseage.Location = New System.Drawing.Point(6, 17)
        Me.lblMesseage.Name = "lblMesseage"
        Me.lblMesseage.Size = New System.Drawing.Size(408, 41)
        Me.lblMesseage.TabIndex = 0
        Me.lblMesseage.Text = "Please wait for few minutes… Your database will be updated with all the selected " & _
            "products. "
        Me.lblMesseage.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'frmProductSynchcnizeWaiting
        '
        Me.ClientSize = New System.Drawing.Size(457, 150)
        Me.Controls.Add(Me.grProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmProductSynchcnizeWaiting"
        Me.Padding = New System.Windows.Forms.Padding(20, 15, 20, 20)
        Me.grProgress.ResumeLayout(False)
        CType(Me.PicMsg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grProgress As System.Windows.Forms.GroupBox
    Friend WithEvents lblMesseage As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents PicMsg As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents progbar As System.Windows.Forms.ProgressBar
End Class
