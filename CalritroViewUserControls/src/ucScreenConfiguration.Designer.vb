<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucScreenConfiguration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucScreenConfiguration))
        Me.tvScreenFunctions = New System.Windows.Forms.TreeView()
        Me.tvFuntionControls = New System.Windows.Forms.TreeView()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'tvScreenFunctions
        '
        Me.tvScreenFunctions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvScreenFunctions.CheckBoxes = True
        Me.tvScreenFunctions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvScreenFunctions.FullRowSelect = True
        Me.tvScreenFunctions.Location = New System.Drawing.Point(32, 3)
        Me.tvScreenFunctions.Name = "tvScreenFunctions"
        Me.tvScreenFunctions.ShowNodeToolTips = True
        Me.tvScreenFunctions.Size = New System.Drawing.Size(202, 343)
        Me.tvScreenFunctions.TabIndex = 0
        '
        'tvFuntionControls
        '
        Me.tvFuntionControls.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvFuntionControls.CheckBoxes = True
        Me.tvFuntionControls.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvFuntionControls.Location = New System.Drawing.Point(255, 3)
        Me.tvFuntionControls.Name = "tvFuntionControls"
        Me.tvFuntionControls.ShowNodeToolTips = True
        Me.tvFuntionControls.Size = New System.Drawing.Size(432, 343)
        Me.tvFuntionControls.TabIndex = 1
        '
        'btnDown
        '
        Me.btnDown.BackgroundImage = CType(resources.GetObject("btnDown.BackgroundImage"), System.Drawing.Image)
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDown.Image = Global.Calritro.View.UserControls.My.Resources.Resources.down_blue
        Me.btnDown.Location = New System.Drawing.Point(3, 30)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(23, 21)
        Me.btnDown.TabIndex = 52
        Me.btnDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnUp
        '
        Me.btnUp.BackgroundImage = CType(resources.GetObject("btnUp.BackgroundImage"), System.Drawing.Image)
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUp.Image = Global.Calritro.View.UserControls.My.Resources.Resources.up_blue
        Me.btnUp.Location = New System.Drawing.Point(3, 3)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(23, 21)
        Me.btnUp.TabIndex = 51
        Me.btnUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'ucScreenConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.tvFuntionControls)
        Me.Controls.Add(Me.tvScreenFunctions)
        Me.Name = "ucScreenConfiguration"
        Me.Size = New System.Drawing.Size(690, 349)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvScreenFunctions As System.Windows.Forms.TreeView
    Friend WithEvents tvFuntionControls As System.Windows.Forms.TreeView
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button

End Class
