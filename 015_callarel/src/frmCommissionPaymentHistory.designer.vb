<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommissionPaymentHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCommissionPaymentHistory))
        Me.pnlSelection = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblConnection = New System.Windows.Forms.Label()
        Me.lblConnectionComponent = New System.Windows.Forms.Label()
        Me.pnlAction = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dgvDealer = New System.Windows.Forms.DataGridView()
        Me.pnlSelection.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvDealer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlSelection
        '
        Me.pnlSelection.AutoSize = True
        Me.pnlSelection.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelection.Controls.Add(Me.lblConnection)
        Me.pnlSelection.Controls.Add(Me.lblConnectionComponent)
        Me.pnlSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSelection.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlSelection.Location = New System.Drawing.Point(10, 10)
        Me.pnlSelection.Name = "pnlSelection"
        Me.pnlSelection.Size = New System.Drawing.Size(527, 50)
        Me.pnlSelection.TabIndex = 0
        Me.pnlSelection.WrapContents = False
        '
        'lblConnection
        '
        Me.lblConnection.AutoSize = True
        Me.lblConnection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnection.Location = New System.Drawing.Point(3, 7)
        Me.lblConnection.Margin = New System.Windows.Forms.Padding(3, 7, 3, 5)
        Me.lblConnection.Name = "lblConnection"
        Me.lblConnection.Size = New System.Drawing.Size(44, 13)
        Me.lblConnection.TabIndex = 21
        Me.lblConnection.Text = "Label1"
        '
        'lblConnectionComponent
        '
        Me.lblConnectionComponent.AutoSize = True
        Me.lblConnectionComponent.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectionComponent.Location = New System.Drawing.Point(3, 30)
        Me.lblConnectionComponent.Margin = New System.Windows.Forms.Padding(3, 5, 3, 7)
        Me.lblConnectionComponent.Name = "lblConnectionComponent"
        Me.lblConnectionComponent.Size = New System.Drawing.Size(44, 13)
        Me.lblConnectionComponent.TabIndex = 22
        Me.lblConnectionComponent.Text = "Label1"
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = System.Drawing.Color.Transparent
        Me.pnlAction.Controls.Add(Me.GroupBox1)
        Me.pnlAction.Controls.Add(Me.btnClose)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(10, 464)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(527, 53)
        Me.pnlAction.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox1.Location = New System.Drawing.Point(2, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(523, 1)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(436, 14)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = " Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlDetails.Controls.Add(Me.GroupBox2)
        Me.pnlDetails.Controls.Add(Me.GroupBox3)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(10, 60)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(527, 404)
        Me.pnlDetails.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvDetails)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(527, 232)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Network"
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.AllowUserToResizeColumns = False
        Me.dgvDetails.AllowUserToResizeRows = False
        Me.dgvDetails.ColumnHeadersHeight = 50
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetails.Location = New System.Drawing.Point(3, 17)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.RowHeadersVisible = False
        Me.dgvDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDetails.RowTemplate.ReadOnly = True
        Me.dgvDetails.Size = New System.Drawing.Size(521, 212)
        Me.dgvDetails.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dgvDealer)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.Location = New System.Drawing.Point(0, 232)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(527, 172)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Dealer"
        '
        'dgvDealer
        '
        Me.dgvDealer.AllowUserToAddRows = False
        Me.dgvDealer.AllowUserToDeleteRows = False
        Me.dgvDealer.AllowUserToResizeColumns = False
        Me.dgvDealer.AllowUserToResizeRows = False
        Me.dgvDealer.ColumnHeadersHeight = 50
        Me.dgvDealer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDealer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDealer.Location = New System.Drawing.Point(3, 17)
        Me.dgvDealer.Name = "dgvDealer"
        Me.dgvDealer.RowHeadersVisible = False
        Me.dgvDealer.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDealer.RowTemplate.ReadOnly = True
        Me.dgvDealer.Size = New System.Drawing.Size(521, 152)
        Me.dgvDealer.TabIndex = 3
        '
        'frmCommissionPaymentHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(547, 527)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.pnlSelection)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(555, 561)
        Me.MinimumSize = New System.Drawing.Size(555, 561)
        Me.Name = "frmCommissionPaymentHistory"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "commission payment history"
        Me.pnlSelection.ResumeLayout(False)
        Me.pnlSelection.PerformLayout()
        Me.pnlAction.ResumeLayout(False)
        Me.pnlDetails.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgvDealer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlSelection As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Protected Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents lblConnection As System.Windows.Forms.Label
    Friend WithEvents lblConnectionComponent As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvDealer As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
End Class
