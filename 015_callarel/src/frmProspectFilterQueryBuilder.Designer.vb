<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProspectFilterQueryBuilder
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
       Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProspectFilterQueryBuilder))
       Me.btnAddCustomerPastSalesFilter = New System.Windows.Forms.Button
       Me.btnAddCustomerFilter = New System.Windows.Forms.Button
       Me.AddCustPastMailingFilter = New System.Windows.Forms.Button
       Me.Panel1 = New System.Windows.Forms.Panel
       Me.btnCancel = New System.Windows.Forms.Button
       Me.btnOk = New System.Windows.Forms.Button
       Me.pnlCustomerPastSalesFilter = New System.Windows.Forms.FlowLayoutPanel
       Me.pnlCustomerFilter = New System.Windows.Forms.FlowLayoutPanel
       Me.pnlCustomerPastMailing = New System.Windows.Forms.FlowLayoutPanel
       Me.GroupBox1 = New System.Windows.Forms.GroupBox
       Me.GroupBox2 = New System.Windows.Forms.GroupBox
       Me.GroupBox3 = New System.Windows.Forms.GroupBox
       Me.GroupBox4 = New System.Windows.Forms.GroupBox
       Me.Panel1.SuspendLayout()
       Me.GroupBox1.SuspendLayout()
       Me.GroupBox2.SuspendLayout()
       Me.GroupBox3.SuspendLayout()
       Me.SuspendLayout()
       '
       'btnAddCustomerPastSalesFilter
       '
       Me.btnAddCustomerPastSalesFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
       Me.btnAddCustomerPastSalesFilter.BackgroundImage = CType(resources.GetObject("btnAddCustomerPastSalesFilter.BackgroundImage"), System.Drawing.Image)
       Me.btnAddCustomerPastSalesFilter.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
       Me.btnAddCustomerPastSalesFilter.FlatStyle = My.MySettings.Default.ButtonFlatStyle
       Me.btnAddCustomerPastSalesFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.btnAddCustomerPastSalesFilter.Image = CType(resources.GetObject("btnAddCustomerPastSalesFilter.Image"), System.Drawing.Image)
       Me.btnAddCustomerPastSalesFilter.Location = New System.Drawing.Point(696, 11)
       Me.btnAddCustomerPastSalesFilter.Name = "btnAddCustomerPastSalesFilter"
       Me.btnAddCustomerPastSalesFilter.Size = New System.Drawing.Size(25, 19)
       Me.btnAddCustomerPastSalesFilter.TabIndex = 5
       Me.btnAddCustomerPastSalesFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
       '
       'btnAddCustomerFilter
       '
       Me.btnAddCustomerFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
       Me.btnAddCustomerFilter.BackgroundImage = CType(resources.GetObject("btnAddCustomerFilter.BackgroundImage"), System.Drawing.Image)
       Me.btnAddCustomerFilter.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
       Me.btnAddCustomerFilter.FlatStyle = My.MySettings.Default.ButtonFlatStyle
       Me.btnAddCustomerFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.btnAddCustomerFilter.Image = CType(resources.GetObject("btnAddCustomerFilter.Image"), System.Drawing.Image)
       Me.btnAddCustomerFilter.Location = New System.Drawing.Point(697, 11)
       Me.btnAddCustomerFilter.Name = "btnAddCustomerFilter"
       Me.btnAddCustomerFilter.Size = New System.Drawing.Size(25, 19)
       Me.btnAddCustomerFilter.TabIndex = 6
       Me.btnAddCustomerFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
       '
       'AddCustPastMailingFilter
       '
       Me.AddCustPastMailingFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
       Me.AddCustPastMailingFilter.BackgroundImage = CType(resources.GetObject("AddCustPastMailingFilter.BackgroundImage"), System.Drawing.Image)
       Me.AddCustPastMailingFilter.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
       Me.AddCustPastMailingFilter.FlatStyle = My.MySettings.Default.ButtonFlatStyle
       Me.AddCustPastMailingFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
       Me.AddCustPastMailingFilter.Image = CType(resources.GetObject("AddCustPastMailingFilter.Image"), System.Drawing.Image)
       Me.AddCustPastMailingFilter.Location = New System.Drawing.Point(694, 11)
       Me.AddCustPastMailingFilter.Name = "AddCustPastMailingFilter"
       Me.AddCustPastMailingFilter.Size = New System.Drawing.Size(25, 19)
       Me.AddCustPastMailingFilter.TabIndex = 9
       Me.AddCustPastMailingFilter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
       '
       'Panel1
       '
       Me.Panel1.BackColor = System.Drawing.Color.Transparent
       Me.Panel1.Controls.Add(Me.btnCancel)
       Me.Panel1.Controls.Add(Me.btnOk)
       Me.Panel1.Location = New System.Drawing.Point(0, 492)
       Me.Panel1.Name = "Panel1"
       Me.Panel1.Size = New System.Drawing.Size(762, 55)
       Me.Panel1.TabIndex = 10
       '
       'btnCancel
       '
       Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
       Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
       Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
       Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
       Me.btnCancel.Image = WinResourceFile.ss_sub_close
       Me.btnCancel.Location = New System.Drawing.Point(658, 9)
       Me.btnCancel.Name = "btnCancel"
       Me.btnCancel.Size = New System.Drawing.Size(90, 38)
       Me.btnCancel.TabIndex = 135
       Me.btnCancel.Text = "Cancel"
       Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
       Me.btnCancel.UseVisualStyleBackColor = True
       '
       'btnOk
       '
       Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
       Me.btnOk.BackgroundImage = CType(resources.GetObject("btnOk.BackgroundImage"), System.Drawing.Image)
       Me.btnOk.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
       Me.btnOk.FlatStyle = My.MySettings.Default.ButtonFlatStyle
       Me.btnOk.Image = WinResourceFile.ss_sub_ok
       Me.btnOk.Location = New System.Drawing.Point(562, 9)
       Me.btnOk.Name = "btnOk"
       Me.btnOk.Size = New System.Drawing.Size(90, 38)
       Me.btnOk.TabIndex = 134
       Me.btnOk.Text = "Ok"
       Me.btnOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
       Me.btnOk.UseVisualStyleBackColor = True
       '
       'pnlCustomerPastSalesFilter
       '
       Me.pnlCustomerPastSalesFilter.AutoScroll = True
       Me.pnlCustomerPastSalesFilter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
       Me.pnlCustomerPastSalesFilter.BackColor = System.Drawing.Color.Transparent
       Me.pnlCustomerPastSalesFilter.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
       Me.pnlCustomerPastSalesFilter.Location = New System.Drawing.Point(6, 36)
       Me.pnlCustomerPastSalesFilter.Name = "pnlCustomerPastSalesFilter"
       Me.pnlCustomerPastSalesFilter.Size = New System.Drawing.Size(730, 96)
       Me.pnlCustomerPastSalesFilter.TabIndex = 136
       Me.pnlCustomerPastSalesFilter.WrapContents = False
       '
       'pnlCustomerFilter
       '
       Me.pnlCustomerFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
       Me.pnlCustomerFilter.AutoScroll = True
       Me.pnlCustomerFilter.BackColor = System.Drawing.Color.Transparent
       Me.pnlCustomerFilter.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
       Me.pnlCustomerFilter.Location = New System.Drawing.Point(6, 36)
       Me.pnlCustomerFilter.Name = "pnlCustomerFilter"
       Me.pnlCustomerFilter.Size = New System.Drawing.Size(730, 151)
       Me.pnlCustomerFilter.TabIndex = 137
       Me.pnlCustomerFilter.WrapContents = False
       '
       'pnlCustomerPastMailing
       '
       Me.pnlCustomerPastMailing.AutoScroll = True
       Me.pnlCustomerPastMailing.BackColor = System.Drawing.Color.Transparent
       Me.pnlCustomerPastMailing.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
       Me.pnlCustomerPastMailing.Location = New System.Drawing.Point(5, 36)
       Me.pnlCustomerPastMailing.Name = "pnlCustomerPastMailing"
       Me.pnlCustomerPastMailing.Size = New System.Drawing.Size(730, 96)
       Me.pnlCustomerPastMailing.TabIndex = 138
       Me.pnlCustomerPastMailing.WrapContents = False
       '
       'GroupBox1
       '
       Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
       Me.GroupBox1.Controls.Add(Me.btnAddCustomerFilter)
       Me.GroupBox1.Controls.Add(Me.pnlCustomerFilter)
       Me.GroupBox1.Location = New System.Drawing.Point(13, 12)
       Me.GroupBox1.Name = "GroupBox1"
       Me.GroupBox1.Size = New System.Drawing.Size(739, 190)
       Me.GroupBox1.TabIndex = 139
       Me.GroupBox1.TabStop = False
       Me.GroupBox1.Text = "Customer Information:"
       '
       'GroupBox2
       '
       Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
       Me.GroupBox2.Controls.Add(Me.btnAddCustomerPastSalesFilter)
       Me.GroupBox2.Controls.Add(Me.pnlCustomerPastSalesFilter)
       Me.GroupBox2.Location = New System.Drawing.Point(13, 208)
       Me.GroupBox2.Name = "GroupBox2"
       Me.GroupBox2.Size = New System.Drawing.Size(736, 136)
       Me.GroupBox2.TabIndex = 140
       Me.GroupBox2.TabStop = False
       Me.GroupBox2.Text = "Customer Past Sales:"
       '
       'GroupBox3
       '
       Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
       Me.GroupBox3.Controls.Add(Me.AddCustPastMailingFilter)
       Me.GroupBox3.Controls.Add(Me.pnlCustomerPastMailing)
       Me.GroupBox3.Location = New System.Drawing.Point(14, 350)
       Me.GroupBox3.Name = "GroupBox3"
       Me.GroupBox3.Size = New System.Drawing.Size(735, 136)
       Me.GroupBox3.TabIndex = 141
       Me.GroupBox3.TabStop = False
       Me.GroupBox3.Text = "Customer Past Mailing:"
       '
       'GroupBox4
       '
       Me.GroupBox4.BackColor = System.Drawing.Color.Black
       Me.GroupBox4.Location = New System.Drawing.Point(14, 491)
       Me.GroupBox4.Name = "GroupBox4"
       Me.GroupBox4.Size = New System.Drawing.Size(735, 1)
       Me.GroupBox4.TabIndex = 136
       Me.GroupBox4.TabStop = False
       Me.GroupBox4.Text = "GroupBox4"
       '
       'frmProspectFilterQueryBuilder
       '
       Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
       Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
       Me.ClientSize = New System.Drawing.Size(764, 550)
       Me.Controls.Add(Me.GroupBox4)
       Me.Controls.Add(Me.GroupBox3)
       Me.Controls.Add(Me.GroupBox2)
       Me.Controls.Add(Me.GroupBox1)
       Me.Controls.Add(Me.Panel1)
       Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
       Me.MaximizeBox = False
       Me.Name = "frmProspectFilterQueryBuilder"
       Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
       Me.Text = "add filter"
       Me.Panel1.ResumeLayout(False)
       Me.GroupBox1.ResumeLayout(False)
       Me.GroupBox2.ResumeLayout(False)
       Me.GroupBox3.ResumeLayout(False)
       Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAddCustomerPastSalesFilter As System.Windows.Forms.Button
    Friend WithEvents btnAddCustomerFilter As System.Windows.Forms.Button
    Friend WithEvents AddCustPastMailingFilter As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents pnlCustomerPastSalesFilter As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlCustomerFilter As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlCustomerPastMailing As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
End Class
