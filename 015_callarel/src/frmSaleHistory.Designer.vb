<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleHistory))
        Me.dgvSalesHistory = New System.Windows.Forms.DataGridView()
        Me.btnSaveNClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        CType(Me.dgvSalesHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvSalesHistory
        '
        Me.dgvSalesHistory.AllowUserToAddRows = False
        Me.dgvSalesHistory.AllowUserToDeleteRows = False
        Me.dgvSalesHistory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvSalesHistory.ColumnHeadersHeight = 30
        Me.dgvSalesHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvSalesHistory.Location = New System.Drawing.Point(13, 13)
        Me.dgvSalesHistory.Name = "dgvSalesHistory"
        Me.dgvSalesHistory.ReadOnly = True
        Me.dgvSalesHistory.RowHeadersWidth = 22
        Me.dgvSalesHistory.Size = New System.Drawing.Size(600, 307)
        Me.dgvSalesHistory.TabIndex = 30
        '
        'btnSaveNClose
        '
        Me.btnSaveNClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveNClose.BackgroundImage = CType(resources.GetObject("btnSaveNClose.BackgroundImage"), System.Drawing.Image)
        Me.btnSaveNClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSaveNClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSaveNClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveNClose.Image = WinResourceFile.ss_sub_close
        Me.btnSaveNClose.Location = New System.Drawing.Point(523, 327)
        Me.btnSaveNClose.Name = "btnSaveNClose"
        Me.btnSaveNClose.Size = New System.Drawing.Size(90, 38)
        Me.btnSaveNClose.TabIndex = 158
        Me.btnSaveNClose.Text = "Close"
        Me.btnSaveNClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(13, 323)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(601, 1)
        Me.GroupBox1.TabIndex = 159
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'frmSaleHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(626, 373)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSaveNClose)
        Me.Controls.Add(Me.dgvSalesHistory)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSaleHistory"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "sale history"
        CType(Me.dgvSalesHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvSalesHistory As System.Windows.Forms.DataGridView
    Friend WithEvents btnSaveNClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
