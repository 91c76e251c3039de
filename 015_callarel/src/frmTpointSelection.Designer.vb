<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTpointSelection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTpointSelection))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.rbAccountsReview = New System.Windows.Forms.RadioButton()
        Me.rbInsuranceReview = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbMarketingReview = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.exit1
        Me.btnClose.Location = New System.Drawing.Point(246, 118)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOk
        '
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOk.BackgroundImage = CType(resources.GetObject("btnOk.BackgroundImage"), System.Drawing.Image)
        Me.btnOk.BackgroundImageLayout = Global.callarel.My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOk.FlatStyle = Global.callarel.My.MySettings.Default.ButtonFlatStyle
        Me.btnOk.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnOk.Image = WinResourceFile.ss_sub_ok
        Me.btnOk.Location = New System.Drawing.Point(149, 118)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(90, 38)
        Me.btnOk.TabIndex = 13
        Me.btnOk.Text = "OK"
        Me.btnOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'rbAccountsReview
        '
        Me.rbAccountsReview.AutoSize = True
        Me.rbAccountsReview.BackColor = System.Drawing.Color.Transparent
        Me.rbAccountsReview.Location = New System.Drawing.Point(32, 54)
        Me.rbAccountsReview.Name = "rbAccountsReview"
        Me.rbAccountsReview.Size = New System.Drawing.Size(102, 17)
        Me.rbAccountsReview.TabIndex = 12
        Me.rbAccountsReview.TabStop = True
        Me.rbAccountsReview.Text = "Account Review"
        Me.rbAccountsReview.UseVisualStyleBackColor = False
        '
        'rbInsuranceReview
        '
        Me.rbInsuranceReview.AutoSize = True
        Me.rbInsuranceReview.BackColor = System.Drawing.Color.Transparent
        Me.rbInsuranceReview.Location = New System.Drawing.Point(32, 25)
        Me.rbInsuranceReview.Name = "rbInsuranceReview"
        Me.rbInsuranceReview.Size = New System.Drawing.Size(111, 17)
        Me.rbInsuranceReview.TabIndex = 11
        Me.rbInsuranceReview.TabStop = True
        Me.rbInsuranceReview.Text = "Insurance Review"
        Me.rbInsuranceReview.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = Global.callarel.My.MySettings.Default.SeparatorBackColor
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(7, 111)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(329, 1)
        Me.GroupBox3.TabIndex = 233
        Me.GroupBox3.TabStop = False
        '
        'rbMarketingReview
        '
        Me.rbMarketingReview.AutoSize = True
        Me.rbMarketingReview.BackColor = System.Drawing.Color.Transparent
        Me.rbMarketingReview.Location = New System.Drawing.Point(32, 83)
        Me.rbMarketingReview.Name = "rbMarketingReview"
        Me.rbMarketingReview.Size = New System.Drawing.Size(136, 17)
        Me.rbMarketingReview.TabIndex = 234
        Me.rbMarketingReview.TabStop = True
        Me.rbMarketingReview.Text = "Marketing Data Review"
        Me.rbMarketingReview.UseVisualStyleBackColor = False
        '
        'frmTpointSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 164)
        Me.Controls.Add(Me.rbMarketingReview)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.rbAccountsReview)
        Me.Controls.Add(Me.rbInsuranceReview)
        Me.MaximizeBox = False
        Me.Name = "frmTpointSelection"
        Me.Text = "t - point selection"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents rbAccountsReview As System.Windows.Forms.RadioButton
    Friend WithEvents rbInsuranceReview As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbMarketingReview As System.Windows.Forms.RadioButton
End Class
