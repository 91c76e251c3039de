<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDealerConnectionReturn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDealerConnectionReturn))
        Me.pnlAction = New System.Windows.Forms.Panel
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.lnklblCustomer = New System.Windows.Forms.LinkLabel
        Me.lblHeaderCustomer = New System.Windows.Forms.Label
        Me.lblConnectionDate = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblConnectionRef = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlFooterMain = New System.Windows.Forms.Panel
        Me.btnExchangeReturned = New System.Windows.Forms.Button
        Me.btnUndoReturn = New System.Windows.Forms.Button
        Me.dgvSecondary = New System.Windows.Forms.DataGridView
        Me.pnlActions = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlDetails = New System.Windows.Forms.Panel
        Me.btnDisconnect = New System.Windows.Forms.Button
        Me.dgvPrimary = New System.Windows.Forms.DataGridView
        Me.btnExchange = New System.Windows.Forms.Button
        Me.btnReturn = New System.Windows.Forms.Button
        Me.pnlAction.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlFooterMain.SuspendLayout()
        CType(Me.dgvSecondary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlActions.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        CType(Me.dgvPrimary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlAction.Controls.Add(Me.btnNew)
        Me.pnlAction.Controls.Add(Me.btnOpen)
        Me.pnlAction.Controls.Add(Me.GroupBox2)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAction.Location = New System.Drawing.Point(10, 10)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(872, 59)
        Me.pnlAction.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnNew.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.Image = WinResourceFile.ss_sub_new
        Me.btnNew.Location = New System.Drawing.Point(10, 10)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(90, 38)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        Me.btnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnOpen
        '
        Me.btnOpen.BackgroundImage = CType(resources.GetObject("btnOpen.BackgroundImage"), System.Drawing.Image)
        Me.btnOpen.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnOpen.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnOpen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpen.Image = WinResourceFile.ss_sub_open
        Me.btnOpen.Location = New System.Drawing.Point(106, 10)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(90, 38)
        Me.btnOpen.TabIndex = 1
        Me.btnOpen.Text = "Open"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOpen.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(10, 53)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(853, 1)
        Me.GroupBox2.TabIndex = 230
        Me.GroupBox2.TabStop = False
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlSearch.Controls.Add(Me.lnklblCustomer)
        Me.pnlSearch.Controls.Add(Me.lblHeaderCustomer)
        Me.pnlSearch.Controls.Add(Me.lblConnectionDate)
        Me.pnlSearch.Controls.Add(Me.Label7)
        Me.pnlSearch.Controls.Add(Me.lblConnectionRef)
        Me.pnlSearch.Controls.Add(Me.Label3)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(10, 69)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(872, 33)
        Me.pnlSearch.TabIndex = 1
        '
        'lnklblCustomer
        '
        Me.lnklblCustomer.AutoSize = True
        Me.lnklblCustomer.Location = New System.Drawing.Point(676, 7)
        Me.lnklblCustomer.Name = "lnklblCustomer"
        Me.lnklblCustomer.Size = New System.Drawing.Size(76, 13)
        Me.lnklblCustomer.TabIndex = 294
        Me.lnklblCustomer.TabStop = True
        Me.lnklblCustomer.Tag = "clear"
        Me.lnklblCustomer.Text = "lnklblCustomer"
        '
        'lblHeaderCustomer
        '
        Me.lblHeaderCustomer.AutoSize = True
        Me.lblHeaderCustomer.Location = New System.Drawing.Point(625, 7)
        Me.lblHeaderCustomer.Name = "lblHeaderCustomer"
        Me.lblHeaderCustomer.Size = New System.Drawing.Size(45, 13)
        Me.lblHeaderCustomer.TabIndex = 242
        Me.lblHeaderCustomer.Text = "Dealer :"
        '
        'lblConnectionDate
        '
        Me.lblConnectionDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectionDate.Location = New System.Drawing.Point(424, 7)
        Me.lblConnectionDate.Name = "lblConnectionDate"
        Me.lblConnectionDate.Size = New System.Drawing.Size(111, 17)
        Me.lblConnectionDate.TabIndex = 241
        Me.lblConnectionDate.Tag = "clear"
        Me.lblConnectionDate.Text = "Connection Date"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(314, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 240
        Me.Label7.Text = "Connection Date :"
        '
        'lblConnectionRef
        '
        Me.lblConnectionRef.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectionRef.Location = New System.Drawing.Point(105, 7)
        Me.lblConnectionRef.Name = "lblConnectionRef"
        Me.lblConnectionRef.Size = New System.Drawing.Size(203, 17)
        Me.lblConnectionRef.TabIndex = 237
        Me.lblConnectionRef.Tag = "clear"
        Me.lblConnectionRef.Text = "Connection Ref"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 236
        Me.Label3.Text = "Connection Ref.:"
        '
        'pnlFooterMain
        '
        Me.pnlFooterMain.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlFooterMain.Controls.Add(Me.btnExchangeReturned)
        Me.pnlFooterMain.Controls.Add(Me.btnUndoReturn)
        Me.pnlFooterMain.Controls.Add(Me.dgvSecondary)
        Me.pnlFooterMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooterMain.Location = New System.Drawing.Point(10, 342)
        Me.pnlFooterMain.Name = "pnlFooterMain"
        Me.pnlFooterMain.Size = New System.Drawing.Size(872, 198)
        Me.pnlFooterMain.TabIndex = 3
        '
        'btnExchangeReturned
        '
        Me.btnExchangeReturned.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExchangeReturned.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnExchangeReturned.BackgroundImage = CType(resources.GetObject("btnExchangeReturned.BackgroundImage"), System.Drawing.Image)
        Me.btnExchangeReturned.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExchangeReturned.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExchangeReturned.Image = WinResourceFile.ss_sub_exchange
        Me.btnExchangeReturned.Location = New System.Drawing.Point(772, 51)
        Me.btnExchangeReturned.Name = "btnExchangeReturned"
        Me.btnExchangeReturned.Size = New System.Drawing.Size(90, 38)
        Me.btnExchangeReturned.TabIndex = 2
        Me.btnExchangeReturned.Text = "Exchange"
        Me.btnExchangeReturned.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExchangeReturned.UseVisualStyleBackColor = True
        '
        'btnUndoReturn
        '
        Me.btnUndoReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUndoReturn.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnUndoReturn.BackgroundImage = CType(resources.GetObject("btnUndoReturn.BackgroundImage"), System.Drawing.Image)
        Me.btnUndoReturn.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnUndoReturn.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnUndoReturn.Image = WinResourceFile.ss_sub_undo_receive
        Me.btnUndoReturn.Location = New System.Drawing.Point(772, 7)
        Me.btnUndoReturn.Name = "btnUndoReturn"
        Me.btnUndoReturn.Size = New System.Drawing.Size(90, 38)
        Me.btnUndoReturn.TabIndex = 1
        Me.btnUndoReturn.Tag = "Undo {0}"
        Me.btnUndoReturn.Text = "Undo Return"
        Me.btnUndoReturn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndoReturn.UseVisualStyleBackColor = True
        '
        'dgvSecondary
        '
        Me.dgvSecondary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSecondary.Location = New System.Drawing.Point(10, 6)
        Me.dgvSecondary.Name = "dgvSecondary"
        Me.dgvSecondary.Size = New System.Drawing.Size(752, 186)
        Me.dgvSecondary.TabIndex = 0
        '
        'pnlActions
        '
        Me.pnlActions.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlActions.Controls.Add(Me.GroupBox3)
        Me.pnlActions.Controls.Add(Me.btnSave)
        Me.pnlActions.Controls.Add(Me.btnCancel)
        Me.pnlActions.Controls.Add(Me.btnClose)
        Me.pnlActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlActions.Location = New System.Drawing.Point(10, 540)
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Size = New System.Drawing.Size(872, 60)
        Me.pnlActions.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(10, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(850, 1)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(580, 14)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnCancel.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnCancel.Image = WinResourceFile.undo_24x24
        Me.btnCancel.Location = New System.Drawing.Point(676, 14)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 38)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Refresh"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(772, 14)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlDetails.Controls.Add(Me.btnDisconnect)
        Me.pnlDetails.Controls.Add(Me.dgvPrimary)
        Me.pnlDetails.Controls.Add(Me.btnExchange)
        Me.pnlDetails.Controls.Add(Me.btnReturn)
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetails.Location = New System.Drawing.Point(10, 102)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(872, 240)
        Me.pnlDetails.TabIndex = 2
        '
        'btnDisconnect
        '
        Me.btnDisconnect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDisconnect.BackColor = System.Drawing.Color.Transparent
        Me.btnDisconnect.BackgroundImage = CType(resources.GetObject("btnDisconnect.BackgroundImage"), System.Drawing.Image)
        Me.btnDisconnect.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnDisconnect.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnDisconnect.Image = WinResourceFile.ss_sub_disconnect
        Me.btnDisconnect.Location = New System.Drawing.Point(772, 98)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Size = New System.Drawing.Size(91, 38)
        Me.btnDisconnect.TabIndex = 2
        Me.btnDisconnect.Text = "Disconnect"
        Me.btnDisconnect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDisconnect.UseVisualStyleBackColor = False
        '
        'dgvPrimary
        '
        Me.dgvPrimary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPrimary.Location = New System.Drawing.Point(10, 10)
        Me.dgvPrimary.Name = "dgvPrimary"
        Me.dgvPrimary.Size = New System.Drawing.Size(752, 224)
        Me.dgvPrimary.TabIndex = 0
        '
        'btnExchange
        '
        Me.btnExchange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExchange.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnExchange.BackgroundImage = CType(resources.GetObject("btnExchange.BackgroundImage"), System.Drawing.Image)
        Me.btnExchange.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnExchange.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnExchange.Image = WinResourceFile.ss_sub_exchange
        Me.btnExchange.Location = New System.Drawing.Point(772, 54)
        Me.btnExchange.Name = "btnExchange"
        Me.btnExchange.Size = New System.Drawing.Size(90, 38)
        Me.btnExchange.TabIndex = 1
        Me.btnExchange.Text = "Exchange"
        Me.btnExchange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExchange.UseVisualStyleBackColor = True
        '
        'btnReturn
        '
        Me.btnReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReturn.BackColor = My.MySettings.Default.PanelBackColor
        Me.btnReturn.BackgroundImage = CType(resources.GetObject("btnReturn.BackgroundImage"), System.Drawing.Image)
        Me.btnReturn.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnReturn.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnReturn.Image = WinResourceFile.ss_sub_reject
        Me.btnReturn.Location = New System.Drawing.Point(772, 10)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Size = New System.Drawing.Size(90, 38)
        Me.btnReturn.TabIndex = 0
        Me.btnReturn.Text = "Return"
        Me.btnReturn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnReturn.UseVisualStyleBackColor = True
        '
        'frmDealerConnectionReturn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 610)
        Me.Controls.Add(Me.pnlDetails)
        Me.Controls.Add(Me.pnlFooterMain)
        Me.Controls.Add(Me.pnlActions)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlAction)
        Me.Name = "frmDealerConnectionReturn"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlAction.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlFooterMain.ResumeLayout(False)
        CType(Me.dgvSecondary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlActions.ResumeLayout(False)
        Me.pnlDetails.ResumeLayout(False)
        CType(Me.dgvPrimary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents lnklblCustomer As System.Windows.Forms.LinkLabel
    Friend WithEvents lblHeaderCustomer As System.Windows.Forms.Label
    Friend WithEvents lblConnectionDate As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblConnectionRef As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlFooterMain As System.Windows.Forms.Panel
    Friend WithEvents btnExchangeReturned As System.Windows.Forms.Button
    Friend WithEvents btnUndoReturn As System.Windows.Forms.Button
    Friend WithEvents dgvSecondary As System.Windows.Forms.DataGridView
    Friend WithEvents pnlActions As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents dgvPrimary As System.Windows.Forms.DataGridView
    Friend WithEvents btnExchange As System.Windows.Forms.Button
    Friend WithEvents btnReturn As System.Windows.Forms.Button
    Protected Friend WithEvents btnDisconnect As System.Windows.Forms.Button
End Class
