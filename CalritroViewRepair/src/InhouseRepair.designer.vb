<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InhouseRepair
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
        Me.components = New System.ComponentModel.Container
        Me.ucItemLocation = New Calritro.View.Repair.ItemLocation
        Me.Label1 = New System.Windows.Forms.Label
        Me.gpbDetails = New BarTender.GroupPaneBar
        Me.ctxtCost = New Calritro.View.Common.CurrencyTextBox
        Me.btnApply = New System.Windows.Forms.Button
        Me.ToolTip = New Calritro.View.Common.ToolTip(Me.components)
        Me.chkInclusiveVATInhouse = New System.Windows.Forms.CheckBox
        CType(Me.gpbDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ucItemLocation
        '
        Me.ucItemLocation.BackColor = System.Drawing.Color.Transparent
        Me.ucItemLocation.IsBinBulkVisible = True
        Me.ucItemLocation.ItemContainerList = Nothing
        Me.ucItemLocation.ItemLocationList = Nothing
        Me.ucItemLocation.Location = New System.Drawing.Point(2, 3)
        Me.ucItemLocation.Name = "ucItemLocation"
        Me.ucItemLocation.SelectedItemContainerID = 0
        Me.ucItemLocation.SelectedItemLocationID = 0
        Me.ucItemLocation.Size = New System.Drawing.Size(636, 30)
        Me.ucItemLocation.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Costs:"
        '
        'gpbDetails
        '
        Me.gpbDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbDetails.AutoScroll = True
        Me.gpbDetails.BackColor = System.Drawing.Color.AliceBlue
        Me.gpbDetails.BorderColor = System.Drawing.Color.Transparent
        Me.gpbDetails.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.gpbDetails.ButtonArrowColor = System.Drawing.Color.MidnightBlue
        Me.gpbDetails.ButtonHighlightColor = System.Drawing.Color.DodgerBlue
        Me.gpbDetails.HeaderColor1 = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gpbDetails.HeaderColor2 = System.Drawing.Color.FromArgb(CType(CType(179, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gpbDetails.Location = New System.Drawing.Point(4, 66)
        Me.gpbDetails.MinimumExpandedHeight = 30
        Me.gpbDetails.Name = "gpbDetails"
        Me.gpbDetails.Padding = New System.Windows.Forms.Padding(1)
        Me.gpbDetails.Size = New System.Drawing.Size(786, 180)
        Me.gpbDetails.TabIndex = 10
        '
        'ctxtCost
        '
        Me.ctxtCost.Amount = New Decimal(New Integer() {0, 0, 0, 131072})
        Me.ctxtCost.Location = New System.Drawing.Point(112, 36)
        Me.ctxtCost.Name = "ctxtCost"
        Me.ctxtCost.Size = New System.Drawing.Size(100, 20)
        Me.ctxtCost.TabIndex = 8
        Me.ctxtCost.Text = "0.00"
        Me.ctxtCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnApply
        '
        Me.btnApply.BackgroundImage = Global.Calritro.View.Repair.My.Resources.Resources.ss_inner_bg
        Me.btnApply.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnApply.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApply.Image = Global.Calritro.View.Repair.My.Resources.Resources.check24x241
        Me.btnApply.Location = New System.Drawing.Point(218, 28)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(42, 36)
        Me.btnApply.TabIndex = 144
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnApply, "Apply")
        '
        'ToolTip
        '
        '
        'chkInclusiveVATInhouse
        '
        Me.chkInclusiveVATInhouse.Checked = True
        Me.chkInclusiveVATInhouse.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInclusiveVATInhouse.Location = New System.Drawing.Point(266, 40)
        Me.chkInclusiveVATInhouse.Name = "chkInclusiveVATInhouse"
        Me.chkInclusiveVATInhouse.Size = New System.Drawing.Size(102, 17)
        Me.chkInclusiveVATInhouse.TabIndex = 1077
        Me.chkInclusiveVATInhouse.Text = "Inclusive VAT"
        Me.chkInclusiveVATInhouse.UseVisualStyleBackColor = True
        '
        'InhouseRepair
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.chkInclusiveVATInhouse)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.gpbDetails)
        Me.Controls.Add(Me.ctxtCost)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ucItemLocation)
        Me.Name = "InhouseRepair"
        Me.Size = New System.Drawing.Size(800, 247)
        CType(Me.gpbDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ucItemLocation As Calritro.View.Repair.ItemLocation
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents ctxtCost As Calritro.View.Common.CurrencyTextBox
    Public WithEvents gpbDetails As BarTender.GroupPaneBar
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents ToolTip As Calritro.View.Common.ToolTip
    Friend WithEvents chkInclusiveVATInhouse As System.Windows.Forms.CheckBox
End Class
