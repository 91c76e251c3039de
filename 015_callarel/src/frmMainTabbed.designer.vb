<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainTabbed
    Inherits Calritro.View.Common.frmMainTabbed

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainTabbed))
        Me.sbMain = New System.Windows.Forms.StatusBar()
        Me.pnlSite = New System.Windows.Forms.StatusBarPanel()
        Me.pnlWorkstation = New System.Windows.Forms.StatusBarPanel()
        Me.pnlLogedInUser = New System.Windows.Forms.StatusBarPanel()
        Me.pnlTime = New System.Windows.Forms.StatusBarPanel()
        Me.pnlVersion = New System.Windows.Forms.StatusBarPanel()
        Me.tcMain = New System.Windows.Forms.CustomTabControll()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        CType(Me.pnlSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlWorkstation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlLogedInUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbMain
        '
        Me.sbMain.Location = New System.Drawing.Point(0, 652)
        Me.sbMain.Name = "sbMain"
        Me.sbMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlSite, Me.pnlWorkstation, Me.pnlLogedInUser, Me.pnlTime, Me.pnlVersion})
        Me.sbMain.ShowPanels = True
        Me.sbMain.Size = New System.Drawing.Size(1016, 24)
        Me.sbMain.TabIndex = 3
        Me.sbMain.Text = "StatusBar1"
        '
        'pnlSite
        '
        Me.pnlSite.Name = "pnlSite"
        Me.pnlSite.ToolTipText = "Site"
        Me.pnlSite.Width = 150
        '
        'pnlWorkstation
        '
        Me.pnlWorkstation.Name = "pnlWorkstation"
        Me.pnlWorkstation.ToolTipText = "Workstation"
        Me.pnlWorkstation.Width = 150
        '
        'pnlLogedInUser
        '
        Me.pnlLogedInUser.Name = "pnlLogedInUser"
        Me.pnlLogedInUser.ToolTipText = "Logged in user"
        Me.pnlLogedInUser.Width = 200
        '
        'pnlTime
        '
        Me.pnlTime.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.ToolTipText = "Time"
        Me.pnlTime.Width = 349
        '
        'pnlVersion
        '
        Me.pnlVersion.Name = "pnlVersion"
        Me.pnlVersion.ToolTipText = "Version"
        Me.pnlVersion.Width = 150
        '
        'tcMain
        '
        Me.tcMain.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.tcMain.Controls.Add(Me.TabPage1)
        Me.tcMain.Controls.Add(Me.TabPage2)
        Me.tcMain.DisplayStyle = System.Windows.Forms.TabStyle.Chrome
        Me.tcMain.DisplayStyleProvider.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.tcMain.DisplayStyleProvider.BorderColorHot = System.Drawing.SystemColors.ControlDark
        Me.tcMain.DisplayStyleProvider.BorderColorSelected = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tcMain.DisplayStyleProvider.CloserColor = System.Drawing.Color.DarkGray
        Me.tcMain.DisplayStyleProvider.CloserColorActive = System.Drawing.Color.White
        Me.tcMain.DisplayStyleProvider.FocusTrack = False
        Me.tcMain.DisplayStyleProvider.HotTrack = True
        Me.tcMain.DisplayStyleProvider.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tcMain.DisplayStyleProvider.Opacity = 1.0!
        Me.tcMain.DisplayStyleProvider.Overlap = 16
        Me.tcMain.DisplayStyleProvider.Padding = New System.Drawing.Point(7, 5)
        Me.tcMain.DisplayStyleProvider.Radius = 16
        Me.tcMain.DisplayStyleProvider.ShowTabCloser = True
        Me.tcMain.DisplayStyleProvider.TextColor = System.Drawing.SystemColors.ControlText
        Me.tcMain.DisplayStyleProvider.TextColorDisabled = System.Drawing.SystemColors.ControlDark
        Me.tcMain.DisplayStyleProvider.TextColorSelected = System.Drawing.SystemColors.ControlText
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.HotTrack = True
        Me.tcMain.Location = New System.Drawing.Point(0, 0)
        Me.tcMain.Multiline = True
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(1016, 652)
        Me.tcMain.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(28, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(984, 644)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(28, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(984, 644)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressBar1.Location = New System.Drawing.Point(506, 656)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(268, 17)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 133
        Me.ProgressBar1.Visible = False
        '
        'frmMainTabbed
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BackgroundImage = WinResourceFile.ss_inner_bg
        Me.ClientSize = New System.Drawing.Size(1016, 676)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.sbMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1022, 704)
        Me.Name = "frmMainTabbed"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "calritro connect"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.pnlSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlWorkstation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlLogedInUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlVersion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents sbMain As StatusBar
    Friend WithEvents pnlSite As StatusBarPanel
    Friend WithEvents pnlWorkstation As StatusBarPanel
    Friend WithEvents pnlLogedInUser As StatusBarPanel
    Friend WithEvents pnlTime As StatusBarPanel
    Friend WithEvents pnlVersion As StatusBarPanel
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents ProgressBar1 As ProgressBar
    Public Shared WithEvents tcMain As Global.System.Windows.Forms.CustomTabControll
End Class
