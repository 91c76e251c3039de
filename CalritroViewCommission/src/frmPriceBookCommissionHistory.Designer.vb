<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceBookCommissionHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceBookCommissionHistory))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblProduct = New System.Windows.Forms.Label
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.dtpEffectiveFrom = New System.Windows.Forms.DateTimePicker
        Me.cboCommissionElement = New System.Windows.Forms.ComboBox
        Me.cboPriceBookCategory = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNetwork = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.pnlTop.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblProduct)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(979, 37)
        Me.pnlTop.TabIndex = 0
        '
        'lblProduct
        '
        Me.lblProduct.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.Location = New System.Drawing.Point(12, 9)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(667, 21)
        Me.lblProduct.TabIndex = 2
        Me.lblProduct.Text = "Product Name"
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.Transparent
        Me.pnlSearch.Controls.Add(Me.dtpEffectiveFrom)
        Me.pnlSearch.Controls.Add(Me.cboCommissionElement)
        Me.pnlSearch.Controls.Add(Me.cboPriceBookCategory)
        Me.pnlSearch.Controls.Add(Me.Label2)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.lblNetwork)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 37)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(979, 38)
        Me.pnlSearch.TabIndex = 1
        '
        'dtpEffectiveFrom
        '
        Me.dtpEffectiveFrom.Checked = False
        Me.dtpEffectiveFrom.CustomFormat = "dd/MMM/yyyy"
        Me.dtpEffectiveFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEffectiveFrom.Location = New System.Drawing.Point(485, 3)
        Me.dtpEffectiveFrom.Name = "dtpEffectiveFrom"
        Me.dtpEffectiveFrom.ShowCheckBox = True
        Me.dtpEffectiveFrom.Size = New System.Drawing.Size(125, 21)
        Me.dtpEffectiveFrom.TabIndex = 1
        '
        'cboCommissionElement
        '
        Me.cboCommissionElement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommissionElement.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboCommissionElement.Location = New System.Drawing.Point(765, 3)
        Me.cboCommissionElement.MaxDropDownItems = 100
        Me.cboCommissionElement.Name = "cboCommissionElement"
        Me.cboCommissionElement.Size = New System.Drawing.Size(200, 21)
        Me.cboCommissionElement.TabIndex = 2
        '
        'cboPriceBookCategory
        '
        Me.cboPriceBookCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriceBookCategory.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cboPriceBookCategory.Location = New System.Drawing.Point(157, 3)
        Me.cboPriceBookCategory.MaxDropDownItems = 100
        Me.cboPriceBookCategory.Name = "cboPriceBookCategory"
        Me.cboPriceBookCategory.Size = New System.Drawing.Size(200, 21)
        Me.cboPriceBookCategory.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(625, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 21)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Commission Element:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(369, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Effective From:"
        '
        'lblNetwork
        '
        Me.lblNetwork.Location = New System.Drawing.Point(12, 5)
        Me.lblNetwork.Name = "lblNetwork"
        Me.lblNetwork.Size = New System.Drawing.Size(139, 21)
        Me.lblNetwork.TabIndex = 1
        Me.lblNetwork.Text = "Price Book Category:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 538)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(979, 55)
        Me.Panel1.TabIndex = 3
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = My.Resources.Resources.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(875, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.dgvDetails)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 75)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(979, 463)
        Me.Panel2.TabIndex = 2
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(15, 6)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(950, 451)
        Me.dgvDetails.TabIndex = 0
        '
        'frmPriceBookCommissionHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(979, 593)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "frmPriceBookCommissionHistory"
        Me.Text = "product commission history"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNetwork As System.Windows.Forms.Label
    Friend WithEvents cboCommissionElement As System.Windows.Forms.ComboBox
    Friend WithEvents cboPriceBookCategory As System.Windows.Forms.ComboBox
    Friend WithEvents dtpEffectiveFrom As System.Windows.Forms.DateTimePicker
End Class
