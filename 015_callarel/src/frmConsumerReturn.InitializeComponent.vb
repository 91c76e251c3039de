Partial Class frmConsumerReturn

    ''' <summary>
    ''' The form's controls (its designer file is not in the first commit): each control the pieces
    ''' declare, labelled from its name, top to bottom in two columns, the buttons along the foot.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnHistory = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.btnSearch1 = New System.Windows.Forms.Button()
        Me.btnSearch2 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSearchInvoiceRef = New System.Windows.Forms.TextBox()
        Me.txtSearchBarcode = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblInvoiceRef = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSaleDate = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblSalesPerson = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlActions = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pnlStatusButtons = New System.Windows.Forms.Panel()
        Me.btnStatusContinueToRO = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnStatusCancel = New System.Windows.Forms.Button()
        Me.lblHeaderCustomer = New System.Windows.Forms.Label()
        Me.lnklblCustomer = New System.Windows.Forms.LinkLabel()
        Me.pnlFooterMain = New System.Windows.Forms.Panel()
        Me.dgvSecondary = New System.Windows.Forms.DataGridView()
        Me.btnDisconnect = New System.Windows.Forms.Button()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.btnUndoReturn = New System.Windows.Forms.Button()
        Me.btnExchange = New System.Windows.Forms.Button()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.dgvPrimary = New System.Windows.Forms.DataGridView()
        Me.btnExchangeReturned = New System.Windows.Forms.Button()
        Me.lblCompleteStatus = New System.Windows.Forms.Label()
        Me.lblChannel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkSwap = New System.Windows.Forms.CheckBox()
        Me.btnUndoRejectReturns = New System.Windows.Forms.Button()
        Me.btnRejectReturns = New System.Windows.Forms.Button()
        Me.btnNavigateNext = New System.Windows.Forms.Button()
        Me.btnNavigatePrevious = New System.Windows.Forms.Button()
        Me.lnkSelectNone = New System.Windows.Forms.LinkLabel()
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.chkDisconnectAll = New System.Windows.Forms.CheckBox()
        Me.chkReturnAll = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.Panel1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Location = New System.Drawing.Point(342, 12)
        Me.GroupBox2.Size = New System.Drawing.Size(310, 150)
        Me.GroupBox2.Text = "Group Box2"
        Me.Controls.Add(Me.GroupBox2)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Location = New System.Drawing.Point(12, 192)
        Me.pnlSearch.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.pnlSearch)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Location = New System.Drawing.Point(342, 192)
        Me.GroupBox1.Size = New System.Drawing.Size(310, 150)
        Me.GroupBox1.Text = "Group Box1"
        Me.Controls.Add(Me.GroupBox1)
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 372)
        Me.Label1.Size = New System.Drawing.Size(310, 24)
        Me.Label1.Text = "Label1"
        Me.Controls.Add(Me.Label1)
        Me.txtSearchInvoiceRef.Name = "txtSearchInvoiceRef"
        Me.txtSearchInvoiceRef.Location = New System.Drawing.Point(342, 372)
        Me.txtSearchInvoiceRef.Size = New System.Drawing.Size(310, 24)
        Me.Controls.Add(Me.txtSearchInvoiceRef)
        Me.txtSearchBarcode.Name = "txtSearchBarcode"
        Me.txtSearchBarcode.Location = New System.Drawing.Point(12, 402)
        Me.txtSearchBarcode.Size = New System.Drawing.Size(310, 24)
        Me.Controls.Add(Me.txtSearchBarcode)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(342, 402)
        Me.Label2.Size = New System.Drawing.Size(310, 24)
        Me.Label2.Text = "Label2"
        Me.Controls.Add(Me.Label2)
        Me.lblInvoiceRef.Name = "lblInvoiceRef"
        Me.lblInvoiceRef.Location = New System.Drawing.Point(12, 432)
        Me.lblInvoiceRef.Size = New System.Drawing.Size(310, 24)
        Me.lblInvoiceRef.Text = "Invoice Ref"
        Me.Controls.Add(Me.lblInvoiceRef)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(342, 432)
        Me.Label3.Size = New System.Drawing.Size(310, 24)
        Me.Label3.Text = "Label3"
        Me.Controls.Add(Me.Label3)
        Me.lblSaleDate.Name = "lblSaleDate"
        Me.lblSaleDate.Location = New System.Drawing.Point(12, 462)
        Me.lblSaleDate.Size = New System.Drawing.Size(310, 24)
        Me.lblSaleDate.Text = "Sale Date"
        Me.Controls.Add(Me.lblSaleDate)
        Me.Label7.Name = "Label7"
        Me.Label7.Location = New System.Drawing.Point(342, 462)
        Me.Label7.Size = New System.Drawing.Size(310, 24)
        Me.Label7.Text = "Label7"
        Me.Controls.Add(Me.Label7)
        Me.lblSalesPerson.Name = "lblSalesPerson"
        Me.lblSalesPerson.Location = New System.Drawing.Point(12, 492)
        Me.lblSalesPerson.Size = New System.Drawing.Size(310, 24)
        Me.lblSalesPerson.Text = "Sales Person"
        Me.Controls.Add(Me.lblSalesPerson)
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(342, 492)
        Me.Label5.Size = New System.Drawing.Size(310, 24)
        Me.Label5.Text = "Label5"
        Me.Controls.Add(Me.Label5)
        Me.pnlActions.Name = "pnlActions"
        Me.pnlActions.Location = New System.Drawing.Point(12, 522)
        Me.pnlActions.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.pnlActions)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Location = New System.Drawing.Point(342, 522)
        Me.GroupBox3.Size = New System.Drawing.Size(310, 150)
        Me.GroupBox3.Text = "Group Box3"
        Me.Controls.Add(Me.GroupBox3)
        Me.pnlStatusButtons.Name = "pnlStatusButtons"
        Me.pnlStatusButtons.Location = New System.Drawing.Point(12, 702)
        Me.pnlStatusButtons.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.pnlStatusButtons)
        Me.lblHeaderCustomer.Name = "lblHeaderCustomer"
        Me.lblHeaderCustomer.Location = New System.Drawing.Point(342, 702)
        Me.lblHeaderCustomer.Size = New System.Drawing.Size(310, 24)
        Me.lblHeaderCustomer.Text = "Header Customer"
        Me.Controls.Add(Me.lblHeaderCustomer)
        Me.lnklblCustomer.Name = "lnklblCustomer"
        Me.lnklblCustomer.Location = New System.Drawing.Point(12, 882)
        Me.lnklblCustomer.Size = New System.Drawing.Size(310, 24)
        Me.lnklblCustomer.Text = "lbl Customer"
        Me.Controls.Add(Me.lnklblCustomer)
        Me.pnlFooterMain.Name = "pnlFooterMain"
        Me.pnlFooterMain.Location = New System.Drawing.Point(342, 732)
        Me.pnlFooterMain.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.pnlFooterMain)
        Me.dgvSecondary.Name = "dgvSecondary"
        Me.dgvSecondary.Location = New System.Drawing.Point(12, 912)
        Me.dgvSecondary.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.dgvSecondary)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Location = New System.Drawing.Point(342, 912)
        Me.pnlDetails.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.pnlDetails)
        Me.dgvPrimary.Name = "dgvPrimary"
        Me.dgvPrimary.Location = New System.Drawing.Point(12, 1092)
        Me.dgvPrimary.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.dgvPrimary)
        Me.lblCompleteStatus.Name = "lblCompleteStatus"
        Me.lblCompleteStatus.Location = New System.Drawing.Point(342, 1092)
        Me.lblCompleteStatus.Size = New System.Drawing.Size(310, 24)
        Me.lblCompleteStatus.Text = "Complete Status"
        Me.Controls.Add(Me.lblCompleteStatus)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Location = New System.Drawing.Point(12, 1272)
        Me.lblChannel.Size = New System.Drawing.Size(310, 24)
        Me.lblChannel.Text = "Channel"
        Me.Controls.Add(Me.lblChannel)
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(342, 1122)
        Me.Label6.Size = New System.Drawing.Size(310, 24)
        Me.Label6.Text = "Label6"
        Me.Controls.Add(Me.Label6)
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(12, 1302)
        Me.Label4.Size = New System.Drawing.Size(310, 24)
        Me.Label4.Text = "Label4"
        Me.Controls.Add(Me.Label4)
        Me.Label8.Name = "Label8"
        Me.Label8.Location = New System.Drawing.Point(342, 1152)
        Me.Label8.Size = New System.Drawing.Size(310, 24)
        Me.Label8.Text = "Label8"
        Me.Controls.Add(Me.Label8)
        Me.chkSwap.Name = "chkSwap"
        Me.chkSwap.Location = New System.Drawing.Point(12, 1332)
        Me.chkSwap.Size = New System.Drawing.Size(310, 24)
        Me.chkSwap.Text = "Swap"
        Me.Controls.Add(Me.chkSwap)
        Me.lnkSelectNone.Name = "lnkSelectNone"
        Me.lnkSelectNone.Location = New System.Drawing.Point(342, 1182)
        Me.lnkSelectNone.Size = New System.Drawing.Size(310, 24)
        Me.lnkSelectNone.Text = "Select None"
        Me.Controls.Add(Me.lnkSelectNone)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.lnkSelectAll.Location = New System.Drawing.Point(12, 1362)
        Me.lnkSelectAll.Size = New System.Drawing.Size(310, 24)
        Me.lnkSelectAll.Text = "Select All"
        Me.Controls.Add(Me.lnkSelectAll)
        Me.chkDisconnectAll.Name = "chkDisconnectAll"
        Me.chkDisconnectAll.Location = New System.Drawing.Point(342, 1212)
        Me.chkDisconnectAll.Size = New System.Drawing.Size(310, 24)
        Me.chkDisconnectAll.Text = "Disconnect All"
        Me.Controls.Add(Me.chkDisconnectAll)
        Me.chkReturnAll.Name = "chkReturnAll"
        Me.chkReturnAll.Location = New System.Drawing.Point(12, 1392)
        Me.chkReturnAll.Size = New System.Drawing.Size(310, 24)
        Me.chkReturnAll.Text = "Return All"
        Me.Controls.Add(Me.chkReturnAll)
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Location = New System.Drawing.Point(12, 1432)
        Me.btnHistory.Size = New System.Drawing.Size(100, 26)
        Me.btnHistory.Text = "History"
        Me.Controls.Add(Me.btnHistory)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Location = New System.Drawing.Point(122, 1432)
        Me.btnNew.Size = New System.Drawing.Size(100, 26)
        Me.btnNew.Text = "New"
        Me.Controls.Add(Me.btnNew)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Location = New System.Drawing.Point(232, 1432)
        Me.btnOpen.Size = New System.Drawing.Size(100, 26)
        Me.btnOpen.Text = "Open"
        Me.Controls.Add(Me.btnOpen)
        Me.btnSearch1.Name = "btnSearch1"
        Me.btnSearch1.Location = New System.Drawing.Point(342, 1432)
        Me.btnSearch1.Size = New System.Drawing.Size(100, 26)
        Me.btnSearch1.Text = "Search1"
        Me.Controls.Add(Me.btnSearch1)
        Me.btnSearch2.Name = "btnSearch2"
        Me.btnSearch2.Location = New System.Drawing.Point(452, 1432)
        Me.btnSearch2.Size = New System.Drawing.Size(100, 26)
        Me.btnSearch2.Text = "Search2"
        Me.Controls.Add(Me.btnSearch2)
        Me.btnStatusContinueToRO.Name = "btnStatusContinueToRO"
        Me.btnStatusContinueToRO.Location = New System.Drawing.Point(562, 1432)
        Me.btnStatusContinueToRO.Size = New System.Drawing.Size(100, 26)
        Me.btnStatusContinueToRO.Text = "Status Continue To RO"
        Me.Controls.Add(Me.btnStatusContinueToRO)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Location = New System.Drawing.Point(12, 1464)
        Me.btnSave.Size = New System.Drawing.Size(100, 26)
        Me.btnSave.Text = "Save"
        Me.Controls.Add(Me.btnSave)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Location = New System.Drawing.Point(122, 1464)
        Me.btnCancel.Size = New System.Drawing.Size(100, 26)
        Me.btnCancel.Text = "Cancel"
        Me.Controls.Add(Me.btnCancel)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Location = New System.Drawing.Point(232, 1464)
        Me.btnClose.Size = New System.Drawing.Size(100, 26)
        Me.btnClose.Text = "Close"
        Me.Controls.Add(Me.btnClose)
        Me.btnStatusCancel.Name = "btnStatusCancel"
        Me.btnStatusCancel.Location = New System.Drawing.Point(342, 1464)
        Me.btnStatusCancel.Size = New System.Drawing.Size(100, 26)
        Me.btnStatusCancel.Text = "Status Cancel"
        Me.Controls.Add(Me.btnStatusCancel)
        Me.btnDisconnect.Name = "btnDisconnect"
        Me.btnDisconnect.Location = New System.Drawing.Point(452, 1464)
        Me.btnDisconnect.Size = New System.Drawing.Size(100, 26)
        Me.btnDisconnect.Text = "Disconnect"
        Me.Controls.Add(Me.btnDisconnect)
        Me.btnUndoReturn.Name = "btnUndoReturn"
        Me.btnUndoReturn.Location = New System.Drawing.Point(562, 1464)
        Me.btnUndoReturn.Size = New System.Drawing.Size(100, 26)
        Me.btnUndoReturn.Text = "Undo Return"
        ' ChooseUndoOptions fills in Return or Exchange.
        Me.btnUndoReturn.Tag = "Undo {0}"
        Me.Controls.Add(Me.btnUndoReturn)
        Me.btnExchange.Name = "btnExchange"
        Me.btnExchange.Location = New System.Drawing.Point(12, 1496)
        Me.btnExchange.Size = New System.Drawing.Size(100, 26)
        Me.btnExchange.Text = "Exchange"
        Me.Controls.Add(Me.btnExchange)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Location = New System.Drawing.Point(122, 1496)
        Me.btnReturn.Size = New System.Drawing.Size(100, 26)
        Me.btnReturn.Text = "Return"
        Me.Controls.Add(Me.btnReturn)
        Me.btnExchangeReturned.Name = "btnExchangeReturned"
        Me.btnExchangeReturned.Location = New System.Drawing.Point(232, 1496)
        Me.btnExchangeReturned.Size = New System.Drawing.Size(100, 26)
        Me.btnExchangeReturned.Text = "Exchange Returned"
        Me.Controls.Add(Me.btnExchangeReturned)
        Me.btnUndoRejectReturns.Name = "btnUndoRejectReturns"
        Me.btnUndoRejectReturns.Location = New System.Drawing.Point(342, 1496)
        Me.btnUndoRejectReturns.Size = New System.Drawing.Size(100, 26)
        Me.btnUndoRejectReturns.Text = "Undo Reject Returns"
        Me.Controls.Add(Me.btnUndoRejectReturns)
        Me.btnRejectReturns.Name = "btnRejectReturns"
        Me.btnRejectReturns.Location = New System.Drawing.Point(452, 1496)
        Me.btnRejectReturns.Size = New System.Drawing.Size(100, 26)
        Me.btnRejectReturns.Text = "Reject Returns"
        Me.Controls.Add(Me.btnRejectReturns)
        Me.btnNavigateNext.Name = "btnNavigateNext"
        Me.btnNavigateNext.Location = New System.Drawing.Point(562, 1496)
        Me.btnNavigateNext.Size = New System.Drawing.Size(100, 26)
        Me.btnNavigateNext.Text = "Navigate Next"
        Me.Controls.Add(Me.btnNavigateNext)
        Me.btnNavigatePrevious.Name = "btnNavigatePrevious"
        Me.btnNavigatePrevious.Location = New System.Drawing.Point(12, 1528)
        Me.btnNavigatePrevious.Size = New System.Drawing.Size(100, 26)
        Me.btnNavigatePrevious.Text = "Navigate Previous"
        Me.Controls.Add(Me.btnNavigatePrevious)
        Me.ClientSize = New System.Drawing.Size(672, 1572)
        Me.Name = "frmConsumerReturn"
        Me.Text = "Consumer Return"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
