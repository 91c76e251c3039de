<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTariffChange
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTariffChange))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnProductSearch = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNewTariff = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCurrentTariff = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnExchange = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnProductSearch)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNewTariff)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtCurrentTariff)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(494, 121)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General"
        '
        'btnProductSearch
        '
        Me.btnProductSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnProductSearch.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnProductSearch.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.btnProductSearch.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnProductSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProductSearch.Image = CType(resources.GetObject("btnProductSearch.Image"), System.Drawing.Image)
        Me.btnProductSearch.Location = New System.Drawing.Point(395, 69)
        Me.btnProductSearch.Name = "btnProductSearch"
        Me.btnProductSearch.Size = New System.Drawing.Size(90, 38)
        Me.btnProductSearch.TabIndex = 91
        Me.btnProductSearch.Text = "Browse"
        Me.btnProductSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnProductSearch.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "New Tariff:"
        '
        'txtNewTariff
        '
        Me.txtNewTariff.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtNewTariff.Location = New System.Drawing.Point(94, 68)
        Me.txtNewTariff.Multiline = True
        Me.txtNewTariff.Name = "txtNewTariff"
        Me.txtNewTariff.ReadOnly = True
        Me.txtNewTariff.Size = New System.Drawing.Size(295, 40)
        Me.txtNewTariff.TabIndex = 89
        Me.txtNewTariff.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Current Tariff:"
        '
        'txtCurrentTariff
        '
        Me.txtCurrentTariff.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.txtCurrentTariff.Location = New System.Drawing.Point(94, 22)
        Me.txtCurrentTariff.Multiline = True
        Me.txtCurrentTariff.Name = "txtCurrentTariff"
        Me.txtCurrentTariff.ReadOnly = True
        Me.txtCurrentTariff.Size = New System.Drawing.Size(295, 40)
        Me.txtCurrentTariff.TabIndex = 87
        Me.txtCurrentTariff.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(1, 130)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(510, 1)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'btnExchange
        '
        Me.btnExchange.BackColor = System.Drawing.Color.Transparent
        Me.btnExchange.BackgroundImage = WinResourceFile.ss_inner_button_active
        Me.btnExchange.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExchange.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExchange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExchange.Image = CType(resources.GetObject("btnExchange.Image"), System.Drawing.Image)
        Me.btnExchange.Location = New System.Drawing.Point(317, 136)
        Me.btnExchange.Name = "btnExchange"
        Me.btnExchange.Size = New System.Drawing.Size(90, 38)
        Me.btnExchange.TabIndex = 19
        Me.btnExchange.Text = "Accept"
        Me.btnExchange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExchange.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(411, 136)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 20
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'frmTariffChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(508, 180)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExchange)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmTariffChange"
        Me.Text = "frmTariffChange"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNewTariff As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCurrentTariff As System.Windows.Forms.TextBox
    Friend WithEvents btnProductSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnExchange As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
