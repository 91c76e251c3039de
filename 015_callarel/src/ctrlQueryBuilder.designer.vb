<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlQueryBuilder
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlQueryBuilder))
        Me.lblField = New System.Windows.Forms.Label
        Me.cbField = New System.Windows.Forms.ComboBox
        Me.cbFilter = New System.Windows.Forms.ComboBox
        Me.lblFilter = New System.Windows.Forms.Label
        Me.lblValue = New System.Windows.Forms.Label
        Me.pnlCtrl = New System.Windows.Forms.Panel
        Me.btnDelete = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblField
        '
        Me.lblField.AutoSize = True
        Me.lblField.BackColor = System.Drawing.Color.Transparent
        Me.lblField.Location = New System.Drawing.Point(3, 5)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(32, 13)
        Me.lblField.TabIndex = 0
        Me.lblField.Text = "Field:"
        '
        'cbField
        '
        Me.cbField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbField.FormattingEnabled = True
        Me.cbField.Location = New System.Drawing.Point(38, 1)
        Me.cbField.Name = "cbField"
        Me.cbField.Size = New System.Drawing.Size(207, 21)
        Me.cbField.TabIndex = 1
        '
        'cbFilter
        '
        Me.cbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFilter.FormattingEnabled = True
        Me.cbFilter.Location = New System.Drawing.Point(292, 1)
        Me.cbFilter.Name = "cbFilter"
        Me.cbFilter.Size = New System.Drawing.Size(118, 21)
        Me.cbFilter.TabIndex = 3
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.BackColor = System.Drawing.Color.Transparent
        Me.lblFilter.Location = New System.Drawing.Point(257, 5)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(32, 13)
        Me.lblFilter.TabIndex = 2
        Me.lblFilter.Text = "Filter:"
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.BackColor = System.Drawing.Color.Transparent
        Me.lblValue.Location = New System.Drawing.Point(423, 5)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(37, 13)
        Me.lblValue.TabIndex = 4
        Me.lblValue.Text = "Value:"
        '
        'pnlCtrl
        '
        Me.pnlCtrl.BackColor = System.Drawing.Color.Transparent
        Me.pnlCtrl.Location = New System.Drawing.Point(463, 0)
        Me.pnlCtrl.Name = "pnlCtrl"
        Me.pnlCtrl.Size = New System.Drawing.Size(150, 23)
        Me.pnlCtrl.TabIndex = 5
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDelete.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Image = WinResourceFile.ani_button_close_deactive
        Me.btnDelete.Location = New System.Drawing.Point(623, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(25, 19)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'ctrlQueryBuilder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.pnlCtrl)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.cbFilter)
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.cbField)
        Me.Controls.Add(Me.lblField)
        Me.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Name = "ctrlQueryBuilder"
        Me.Size = New System.Drawing.Size(659, 23)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblField As System.Windows.Forms.Label
    Friend WithEvents cbField As System.Windows.Forms.ComboBox
    Friend WithEvents cbFilter As System.Windows.Forms.ComboBox
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents pnlCtrl As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button

End Class
