Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerCommunicationHistoryPreview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerCommunicationHistoryPreview))
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlBottomControls = New System.Windows.Forms.Panel
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.pnlHeaderControls = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnNavigateNext = New System.Windows.Forms.Button
        Me.btnNavigateBack = New System.Windows.Forms.Button
        Me.rtbContent = New System.Windows.Forms.RichTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.pnlMain.SuspendLayout()
        Me.pnlBottomControls.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.pnlHeaderControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.pnlHeaderControls)
        Me.pnlMain.Controls.Add(Me.pnlDetails)
        Me.pnlMain.Controls.Add(Me.pnlBottomControls)
        Me.pnlMain.Location = New System.Drawing.Point(13, 13)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(815, 703)
        Me.pnlMain.TabIndex = 0
        '
        'pnlBottomControls
        '
        Me.pnlBottomControls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottomControls.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottomControls.Controls.Add(Me.btnClose)
        Me.pnlBottomControls.Location = New System.Drawing.Point(0, 654)
        Me.pnlBottomControls.Name = "pnlBottomControls"
        Me.pnlBottomControls.Size = New System.Drawing.Size(815, 49)
        Me.pnlBottomControls.TabIndex = 1
        '
        'pnlDetails
        '
        Me.pnlDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDetails.BackColor = System.Drawing.Color.Transparent
        Me.pnlDetails.Controls.Add(Me.wbContent)
        Me.pnlDetails.Controls.Add(Me.GroupBox2)
        Me.pnlDetails.Controls.Add(Me.rtbContent)
        Me.pnlDetails.Location = New System.Drawing.Point(1, 52)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.pnlDetails.Size = New System.Drawing.Size(814, 604)
        Me.pnlDetails.TabIndex = 2
        '
        'pnlHeaderControls
        '
        Me.pnlHeaderControls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHeaderControls.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeaderControls.Controls.Add(Me.GroupBox1)
        Me.pnlHeaderControls.Controls.Add(Me.btnNavigateBack)
        Me.pnlHeaderControls.Controls.Add(Me.btnNavigateNext)
        Me.pnlHeaderControls.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeaderControls.Name = "pnlHeaderControls"
        Me.pnlHeaderControls.Size = New System.Drawing.Size(815, 52)
        Me.pnlHeaderControls.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(721, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnNavigateNext
        '
        Me.btnNavigateNext.BackgroundImage = CType(resources.GetObject("btnNavigateNext.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateNext.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigateNext.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigateNext.Image = WinResourceFile.ss_sub_forward
        Me.btnNavigateNext.Location = New System.Drawing.Point(50, 8)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.Size = New System.Drawing.Size(45, 38)
        Me.btnNavigateNext.TabIndex = 4
        Me.btnNavigateNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNavigateNext.UseVisualStyleBackColor = True
        '
        'btnNavigateBack
        '
        Me.btnNavigateBack.BackgroundImage = CType(resources.GetObject("btnNavigateBack.BackgroundImage"), System.Drawing.Image)
        Me.btnNavigateBack.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNavigateBack.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNavigateBack.Image = WinResourceFile.ss_sub_backward
        Me.btnNavigateBack.Location = New System.Drawing.Point(4, 8)
        Me.btnNavigateBack.Name = "btnNavigateBack"
        Me.btnNavigateBack.Size = New System.Drawing.Size(45, 38)
        Me.btnNavigateBack.TabIndex = 5
        Me.btnNavigateBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNavigateBack.UseVisualStyleBackColor = True
        '
        'rtbContent
        '
        Me.rtbContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbContent.Location = New System.Drawing.Point(3, 8)
        Me.rtbContent.Name = "rtbContent"
        Me.rtbContent.Size = New System.Drawing.Size(807, 588)
        Me.rtbContent.TabIndex = 0
        Me.rtbContent.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.ForeColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Location = New System.Drawing.Point(7, 52)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(800, 1)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.ForeColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Location = New System.Drawing.Point(9, 602)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(800, 1)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        '
        'wbContent
        '
        Me.wbContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbContent.Location = New System.Drawing.Point(5, 8)
        Me.wbContent.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbContent.Name = "wbContent"
        Me.wbContent.Size = New System.Drawing.Size(804, 588)
        Me.wbContent.TabIndex = 37
        '
        'frmCustomerCommunicationHistoryPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(841, 729)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "frmCustomerCommunicationHistoryPreview"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "email preview"
        Me.pnlMain.ResumeLayout(False)
        Me.pnlBottomControls.ResumeLayout(False)
        Me.pnlDetails.ResumeLayout(False)
        Me.pnlHeaderControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlBottomControls As System.Windows.Forms.Panel
    Friend WithEvents pnlHeaderControls As System.Windows.Forms.Panel
    Friend WithEvents btnNavigateNext As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnNavigateBack As System.Windows.Forms.Button
    Friend WithEvents rtbContent As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents wbContent As System.Windows.Forms.WebBrowser
End Class
