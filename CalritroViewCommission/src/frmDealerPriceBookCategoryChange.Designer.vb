<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDealerPriceBookCategoryChange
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerPriceBookCategoryChange))
        Me.pnlDevide = New System.Windows.Forms.Panel
        Me.lblSeperator = New System.Windows.Forms.Label
        Me.lblDealer = New System.Windows.Forms.Label
        Me.pnlCenter = New System.Windows.Forms.Panel
        Me.lblEffectiveDate = New System.Windows.Forms.Label
        Me.dtpEffectiveDate = New System.Windows.Forms.DateTimePicker
        Me.cboPriceBookCategory = New System.Windows.Forms.ComboBox
        Me.lblPriceBookCategory = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnHistory = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlDealer = New System.Windows.Forms.Panel
        Me.pnlNetwork = New System.Windows.Forms.Panel
        Me.lblNetwork = New System.Windows.Forms.Label
        Me.cboNetwork = New System.Windows.Forms.ComboBox
        Me.pnlDevide.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlDealer.SuspendLayout()
        Me.pnlNetwork.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDevide
        '
        Me.pnlDevide.BackColor = System.Drawing.Color.Transparent
        Me.pnlDevide.Controls.Add(Me.lblSeperator)
        Me.pnlDevide.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDevide.Location = New System.Drawing.Point(0, 65)
        Me.pnlDevide.Name = "pnlDevide"
        Me.pnlDevide.Size = New System.Drawing.Size(411, 10)
        Me.pnlDevide.TabIndex = 1
        '
        'lblSeperator
        '
        Me.lblSeperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSeperator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeperator.Location = New System.Drawing.Point(5, 5)
        Me.lblSeperator.Name = "lblSeperator"
        Me.lblSeperator.Size = New System.Drawing.Size(399, 2)
        Me.lblSeperator.TabIndex = 21
        '
        'lblDealer
        '
        Me.lblDealer.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDealer.Location = New System.Drawing.Point(9, 9)
        Me.lblDealer.Name = "lblDealer"
        Me.lblDealer.Size = New System.Drawing.Size(395, 21)
        Me.lblDealer.TabIndex = 1
        Me.lblDealer.Text = "Dealer"
        '
        'pnlCenter
        '
        Me.pnlCenter.BackColor = System.Drawing.Color.Transparent
        Me.pnlCenter.Controls.Add(Me.lblEffectiveDate)
        Me.pnlCenter.Controls.Add(Me.dtpEffectiveDate)
        Me.pnlCenter.Controls.Add(Me.cboPriceBookCategory)
        Me.pnlCenter.Controls.Add(Me.lblPriceBookCategory)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 75)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(411, 62)
        Me.pnlCenter.TabIndex = 2
        '
        'lblEffectiveDate
        '
        Me.lblEffectiveDate.Location = New System.Drawing.Point(12, 33)
        Me.lblEffectiveDate.Name = "lblEffectiveDate"
        Me.lblEffectiveDate.Size = New System.Drawing.Size(152, 21)
        Me.lblEffectiveDate.TabIndex = 21
        Me.lblEffectiveDate.Text = "Effective Date:"
        '
        'dtpEffectiveDate
        '
        Me.dtpEffectiveDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpEffectiveDate.Checked = False
        Me.dtpEffectiveDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffectiveDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffectiveDate.Location = New System.Drawing.Point(167, 33)
        Me.dtpEffectiveDate.Name = "dtpEffectiveDate"
        Me.dtpEffectiveDate.Size = New System.Drawing.Size(225, 21)
        Me.dtpEffectiveDate.TabIndex = 2
        '
        'cboPriceBookCategory
        '
        Me.cboPriceBookCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPriceBookCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceBookCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboPriceBookCategory.Location = New System.Drawing.Point(167, 6)
        Me.cboPriceBookCategory.MaxDropDownItems = 100
        Me.cboPriceBookCategory.Name = "cboPriceBookCategory"
        Me.cboPriceBookCategory.Size = New System.Drawing.Size(225, 21)
        Me.cboPriceBookCategory.TabIndex = 1
        '
        'lblPriceBookCategory
        '
        Me.lblPriceBookCategory.Location = New System.Drawing.Point(12, 6)
        Me.lblPriceBookCategory.Name = "lblPriceBookCategory"
        Me.lblPriceBookCategory.Size = New System.Drawing.Size(152, 21)
        Me.lblPriceBookCategory.TabIndex = 19
        Me.lblPriceBookCategory.Text = "Price Book Category:"
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.Transparent
        Me.pnlBottom.Controls.Add(Me.btnHistory)
        Me.pnlBottom.Controls.Add(Me.btnSave)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 137)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(411, 53)
        Me.pnlBottom.TabIndex = 3
        '
        'btnHistory
        '
        Me.btnHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHistory.BackgroundImage = CType(resources.GetObject("btnHistory.BackgroundImage"), System.Drawing.Image)
        Me.btnHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHistory.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnHistory.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHistory.Image = My.Resources.Resources.ss_sub_history
        Me.btnHistory.Location = New System.Drawing.Point(12, 7)
        Me.btnHistory.Margin = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.btnHistory.Size = New System.Drawing.Size(90, 38)
        Me.btnHistory.TabIndex = 3
        Me.btnHistory.Text = "History"
        Me.btnHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = My.Resources.Resources.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(204, 7)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(3)
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Image = My.Resources.Resources.ss_sub_cancel_main
        Me.btnCancel.Location = New System.Drawing.Point(302, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnlDealer
        '
        Me.pnlDealer.BackColor = System.Drawing.Color.Transparent
        Me.pnlDealer.Controls.Add(Me.lblDealer)
        Me.pnlDealer.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDealer.Location = New System.Drawing.Point(0, 0)
        Me.pnlDealer.Name = "pnlDealer"
        Me.pnlDealer.Size = New System.Drawing.Size(411, 39)
        Me.pnlDealer.TabIndex = 4
        '
        'pnlNetwork
        '
        Me.pnlNetwork.BackColor = System.Drawing.Color.Transparent
        Me.pnlNetwork.Controls.Add(Me.lblNetwork)
        Me.pnlNetwork.Controls.Add(Me.cboNetwork)
        Me.pnlNetwork.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNetwork.Location = New System.Drawing.Point(0, 39)
        Me.pnlNetwork.Name = "pnlNetwork"
        Me.pnlNetwork.Size = New System.Drawing.Size(411, 26)
        Me.pnlNetwork.TabIndex = 5
        '
        'lblNetwork
        '
        Me.lblNetwork.Location = New System.Drawing.Point(12, 3)
        Me.lblNetwork.Name = "lblNetwork"
        Me.lblNetwork.Size = New System.Drawing.Size(152, 21)
        Me.lblNetwork.TabIndex = 18
        Me.lblNetwork.Text = "Network:"
        '
        'cboNetwork
        '
        Me.cboNetwork.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNetwork.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboNetwork.Location = New System.Drawing.Point(167, 3)
        Me.cboNetwork.MaxDropDownItems = 100
        Me.cboNetwork.Name = "cboNetwork"
        Me.cboNetwork.Size = New System.Drawing.Size(225, 21)
        Me.cboNetwork.TabIndex = 0
        '
        'frmDealerPriceBookCategoryChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 190)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlDevide)
        Me.Controls.Add(Me.pnlNetwork)
        Me.Controls.Add(Me.pnlDealer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDealerPriceBookCategoryChange"
        Me.Text = "change dealer price book category"
        Me.pnlDevide.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlDealer.ResumeLayout(False)
        Me.pnlNetwork.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlDevide As System.Windows.Forms.Panel
    Friend WithEvents lblDealer As System.Windows.Forms.Label
    Friend WithEvents lblSeperator As System.Windows.Forms.Label
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents cboPriceBookCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblPriceBookCategory As System.Windows.Forms.Label
    Friend WithEvents lblEffectiveDate As System.Windows.Forms.Label
    Friend WithEvents dtpEffectiveDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents pnlDealer As System.Windows.Forms.Panel
    Friend WithEvents pnlNetwork As System.Windows.Forms.Panel
    Friend WithEvents lblNetwork As System.Windows.Forms.Label
    Friend WithEvents cboNetwork As System.Windows.Forms.ComboBox
End Class
