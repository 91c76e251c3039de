<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaleConfirmationDialog
    Inherits Calritro.View.Common.frmBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaleConfirmationDialog))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOne = New System.Windows.Forms.Button()
        Me.btnTwo = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblMsg2 = New System.Windows.Forms.Label()
        Me.lblMsg1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnOne)
        Me.Panel1.Controls.Add(Me.btnTwo)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(5, 67)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(434, 48)
        Me.Panel1.TabIndex = 5
        '
        'btnOne
        '
        Me.btnOne.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOne.BackgroundImage = CType(resources.GetObject("btnOne.BackgroundImage"), System.Drawing.Image)
        Me.btnOne.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOne.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOne.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOne.Image = Global.Calritro.View.Sale.My.Resources.Resources.ss_sub_make_payment
        Me.btnOne.Location = New System.Drawing.Point(138, 7)
        Me.btnOne.Name = "btnOne"
        Me.btnOne.Size = New System.Drawing.Size(90, 38)
        Me.btnOne.TabIndex = 14
        Me.btnOne.Text = "Button1"
        Me.btnOne.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOne.UseVisualStyleBackColor = False
        '
        'btnTwo
        '
        Me.btnTwo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTwo.BackgroundImage = CType(resources.GetObject("btnTwo.BackgroundImage"), System.Drawing.Image)
        Me.btnTwo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTwo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnTwo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTwo.Image = Global.Calritro.View.Sale.My.Resources.Resources.ss_sub_clear_po_quantities
        Me.btnTwo.Location = New System.Drawing.Point(234, 7)
        Me.btnTwo.Name = "btnTwo"
        Me.btnTwo.Size = New System.Drawing.Size(90, 38)
        Me.btnTwo.TabIndex = 13
        Me.btnTwo.Text = "Button 2"
        Me.btnTwo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTwo.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = Global.Calritro.View.Sale.My.Resources.Resources.ss_sub_cancel_main
        Me.btnCancel.Location = New System.Drawing.Point(330, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblMsg2
        '
        Me.lblMsg2.Location = New System.Drawing.Point(3, 39)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(417, 13)
        Me.lblMsg2.TabIndex = 6
        Me.lblMsg2.Text = "Msg2"
        '
        'lblMsg1
        '
        Me.lblMsg1.Location = New System.Drawing.Point(3, 15)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Size = New System.Drawing.Size(417, 13)
        Me.lblMsg1.TabIndex = 7
        Me.lblMsg1.Text = "Msg1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.lblMsg1)
        Me.Panel2.Controls.Add(Me.lblMsg2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(5, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(434, 62)
        Me.Panel2.TabIndex = 8
        '
        'frmSaleConfirmationDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 120)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaleConfirmationDialog"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Text = "title"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOne As System.Windows.Forms.Button
    Friend WithEvents btnTwo As System.Windows.Forms.Button
    Friend WithEvents lblMsg2 As System.Windows.Forms.Label
    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
