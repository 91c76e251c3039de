Partial Class frmSaleReturn

    ''' <summary>
    ''' The form's controls (its designer file is not in the first commit): each control the pieces
    ''' declare, labelled from its name, top to bottom in two columns, the buttons along the foot, which the
    ''' form scrolls to (it is 900 high, to fit a screen of 1024 lines).
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtSoldDate = New System.Windows.Forms.TextBox()
        Me.txtInvReference = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnUndoExchange = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtInvoiceRef = New System.Windows.Forms.TextBox()
        Me.btnInvoiceSearch = New System.Windows.Forms.Button()
        Me.dgSearchresult = New callarel.GRNDataGrid()
        Me.pnlSearchResults = New System.Windows.Forms.Panel()
        Me.pnlSearchValues = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnUndoReturn = New System.Windows.Forms.Button()
        Me.btnExchange = New System.Windows.Forms.Button()
        Me.btnReturn = New System.Windows.Forms.Button()
        Me.pnlExchange = New System.Windows.Forms.Panel()
        Me.btnComplete = New System.Windows.Forms.Button()
        Me.dgExchanged = New System.Windows.Forms.DataGrid()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDateTime = New System.Windows.Forms.TextBox()
        Me.txtSalePerson = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgReturn = New System.Windows.Forms.DataGrid()
        Me.dgDetailSelect = New callarel.DataGridNoSort()
        Me.btnBarcodeSearch = New System.Windows.Forms.Button()
        Me.txtBarcode = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        Me.Label6.Name = "Label6"
        Me.Label6.Location = New System.Drawing.Point(12, 12)
        Me.Label6.Size = New System.Drawing.Size(310, 24)
        Me.Label6.Text = "Label6"
        Me.Controls.Add(Me.Label6)
        Me.Label4.Name = "Label4"
        Me.Label4.Location = New System.Drawing.Point(342, 12)
        Me.Label4.Size = New System.Drawing.Size(310, 24)
        Me.Label4.Text = "Label4"
        Me.Controls.Add(Me.Label4)
        Me.txtSoldDate.Name = "txtSoldDate"
        Me.txtSoldDate.Location = New System.Drawing.Point(12, 42)
        Me.txtSoldDate.Size = New System.Drawing.Size(310, 24)
        Me.Controls.Add(Me.txtSoldDate)
        Me.txtInvReference.Name = "txtInvReference"
        Me.txtInvReference.Location = New System.Drawing.Point(342, 42)
        Me.txtInvReference.Size = New System.Drawing.Size(310, 24)
        Me.Controls.Add(Me.txtInvReference)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(12, 72)
        Me.Panel1.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.Panel1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Location = New System.Drawing.Point(342, 72)
        Me.GroupBox2.Size = New System.Drawing.Size(310, 150)
        Me.GroupBox2.Text = "Group Box2"
        Me.Controls.Add(Me.GroupBox2)
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(12, 252)
        Me.Label1.Size = New System.Drawing.Size(310, 24)
        Me.Label1.Text = "Label1"
        Me.Controls.Add(Me.Label1)
        Me.txtInvoiceRef.Name = "txtInvoiceRef"
        Me.txtInvoiceRef.Location = New System.Drawing.Point(342, 252)
        Me.txtInvoiceRef.Size = New System.Drawing.Size(310, 24)
        Me.Controls.Add(Me.txtInvoiceRef)
        Me.dgSearchresult.Name = "dgSearchresult"
        Me.dgSearchresult.Location = New System.Drawing.Point(12, 282)
        Me.dgSearchresult.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.dgSearchresult)
        Me.pnlSearchResults.Name = "pnlSearchResults"
        Me.pnlSearchResults.Location = New System.Drawing.Point(342, 282)
        Me.pnlSearchResults.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.pnlSearchResults)
        Me.pnlSearchValues.Name = "pnlSearchValues"
        Me.pnlSearchValues.Location = New System.Drawing.Point(12, 462)
        Me.pnlSearchValues.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.pnlSearchValues)
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(342, 462)
        Me.Label2.Size = New System.Drawing.Size(310, 24)
        Me.Label2.Text = "Label2"
        Me.Controls.Add(Me.Label2)
        Me.pnlExchange.Name = "pnlExchange"
        Me.pnlExchange.Location = New System.Drawing.Point(12, 642)
        Me.pnlExchange.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.pnlExchange)
        Me.dgExchanged.Name = "dgExchanged"
        Me.dgExchanged.Location = New System.Drawing.Point(342, 492)
        Me.dgExchanged.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.dgExchanged)
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(12, 822)
        Me.Label3.Size = New System.Drawing.Size(310, 24)
        Me.Label3.Text = "Label3"
        Me.Controls.Add(Me.Label3)
        Me.txtDateTime.Name = "txtDateTime"
        Me.txtDateTime.Location = New System.Drawing.Point(342, 672)
        Me.txtDateTime.Size = New System.Drawing.Size(310, 24)
        Me.Controls.Add(Me.txtDateTime)
        Me.txtSalePerson.Name = "txtSalePerson"
        Me.txtSalePerson.Location = New System.Drawing.Point(12, 852)
        Me.txtSalePerson.Size = New System.Drawing.Size(310, 24)
        Me.Controls.Add(Me.txtSalePerson)
        Me.Label5.Name = "Label5"
        Me.Label5.Location = New System.Drawing.Point(342, 702)
        Me.Label5.Size = New System.Drawing.Size(310, 24)
        Me.Label5.Text = "Label5"
        Me.Controls.Add(Me.Label5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Location = New System.Drawing.Point(12, 882)
        Me.GroupBox1.Size = New System.Drawing.Size(310, 150)
        Me.GroupBox1.Text = "Group Box1"
        Me.Controls.Add(Me.GroupBox1)
        Me.dgReturn.Name = "dgReturn"
        Me.dgReturn.Location = New System.Drawing.Point(342, 732)
        Me.dgReturn.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.dgReturn)
        Me.dgDetailSelect.Name = "dgDetailSelect"
        Me.dgDetailSelect.Location = New System.Drawing.Point(12, 1062)
        Me.dgDetailSelect.Size = New System.Drawing.Size(310, 150)
        Me.Controls.Add(Me.dgDetailSelect)
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Location = New System.Drawing.Point(342, 912)
        Me.txtBarcode.Size = New System.Drawing.Size(310, 24)
        Me.Controls.Add(Me.txtBarcode)
        Me.btnUndoExchange.Name = "btnUndoExchange"
        Me.btnUndoExchange.Location = New System.Drawing.Point(12, 1252)
        Me.btnUndoExchange.Size = New System.Drawing.Size(100, 26)
        Me.btnUndoExchange.Text = "Undo Exchange"
        Me.Controls.Add(Me.btnUndoExchange)
        Me.btnInvoiceSearch.Name = "btnInvoiceSearch"
        Me.btnInvoiceSearch.Location = New System.Drawing.Point(122, 1252)
        Me.btnInvoiceSearch.Size = New System.Drawing.Size(100, 26)
        Me.btnInvoiceSearch.Text = "Invoice Search"
        Me.Controls.Add(Me.btnInvoiceSearch)
        Me.btnUndoReturn.Name = "btnUndoReturn"
        Me.btnUndoReturn.Location = New System.Drawing.Point(232, 1252)
        Me.btnUndoReturn.Size = New System.Drawing.Size(100, 26)
        Me.btnUndoReturn.Text = "Undo Return"
        Me.Controls.Add(Me.btnUndoReturn)
        Me.btnExchange.Name = "btnExchange"
        Me.btnExchange.Location = New System.Drawing.Point(342, 1252)
        Me.btnExchange.Size = New System.Drawing.Size(100, 26)
        Me.btnExchange.Text = "Exchange"
        Me.Controls.Add(Me.btnExchange)
        Me.btnReturn.Name = "btnReturn"
        Me.btnReturn.Location = New System.Drawing.Point(452, 1252)
        Me.btnReturn.Size = New System.Drawing.Size(100, 26)
        Me.btnReturn.Text = "Return"
        Me.Controls.Add(Me.btnReturn)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Location = New System.Drawing.Point(562, 1252)
        Me.btnComplete.Size = New System.Drawing.Size(100, 26)
        Me.btnComplete.Text = "Complete"
        Me.Controls.Add(Me.btnComplete)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Location = New System.Drawing.Point(12, 1284)
        Me.btnClose.Size = New System.Drawing.Size(100, 26)
        Me.btnClose.Text = "Close"
        Me.Controls.Add(Me.btnClose)
        Me.btnBarcodeSearch.Name = "btnBarcodeSearch"
        Me.btnBarcodeSearch.Location = New System.Drawing.Point(122, 1284)
        Me.btnBarcodeSearch.Size = New System.Drawing.Size(100, 26)
        Me.btnBarcodeSearch.Text = "Barcode Search"
        Me.Controls.Add(Me.btnBarcodeSearch)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(689, 900)
        Me.Name = "frmSaleReturn"
        Me.Text = "Sale Return"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
