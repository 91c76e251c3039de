<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBaseQuery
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBaseQuery))
        Me.txtQuery = New System.Windows.Forms.RichTextBox
        Me.btnNavigateBack = New System.Windows.Forms.Button
        Me.btnNavigateNext = New System.Windows.Forms.Button
        Me.pnlBottomControls = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.pnlBottomControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtQuery
        '
        Me.txtQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuery.Location = New System.Drawing.Point(12, 52)
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.Size = New System.Drawing.Size(701, 416)
        Me.txtQuery.TabIndex = 1
        Me.txtQuery.Text = ""
        '
        'btnNavigateBack
        '
        Me.btnNavigateBack.BackgroundImage = CType(resources.GetObject("btnNavigateBack.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateBack.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigateBack.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigateBack.Image = WinResourceFile.ss_sub_backward
        Me.btnNavigateBack.Location = New System.Drawing.Point(12, 8)
        Me.btnNavigateBack.Name = "btnNavigateBack"
        Me.btnNavigateBack.Size = New System.Drawing.Size(45, 38)
        Me.btnNavigateBack.TabIndex = 7
        Me.btnNavigateBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNavigateBack.UseVisualStyleBackColor = True
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.BackgroundImage = CType(resources.GetObject("btnNavigateNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigateNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigateNext.Image = WinResourceFile.ss_sub_forward
        Me.btnNavigateNext.Location = New System.Drawing.Point(58, 8)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.Size = New System.Drawing.Size(45, 38)
        Me.btnNavigateNext.TabIndex = 6
        Me.btnNavigateNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNavigateNext.UseVisualStyleBackColor = True
        '
        'pnlBottomControls
        '
        Me.pnlBottomControls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottomControls.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottomControls.Controls.Add(Me.btnSave)
        Me.pnlBottomControls.Controls.Add(Me.btnClose)
        Me.pnlBottomControls.Location = New System.Drawing.Point(7, 474)
        Me.pnlBottomControls.Name = "pnlBottomControls"
        Me.pnlBottomControls.Size = New System.Drawing.Size(717, 49)
        Me.pnlBottomControls.TabIndex = 8
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(616, 7)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(520, 7)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'frmBaseQuery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 524)
        Me.Controls.Add(Me.pnlBottomControls)
        Me.Controls.Add(Me.btnNavigateBack)
        Me.Controls.Add(Me.btnNavigateNext)
        Me.Controls.Add(Me.txtQuery)
        Me.Name = "frmBaseQuery"
        Me.Text = "base query builder"
        Me.pnlBottomControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtQuery As System.Windows.Forms.RichTextBox
    Friend WithEvents btnNavigateBack As System.Windows.Forms.Button
    Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Friend WithEvents pnlBottomControls As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
