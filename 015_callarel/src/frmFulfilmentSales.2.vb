' Lets the user pick a customer, loads that customer's contacts, invoice addresses and outstanding
' balance from the web service, and turns a spreadsheet of orders into order header and line rows.
' The customer row in mdrSaleDealer and its price type (miPriceType) are set by FilDealer and then
' read by FillGrid for every header and for the product price search, so a customer must be chosen
' before an import. ReadExcelFile reads the workbook and passes the rows to a validation form.
' FillGrid then fills mdtInvoiceHD and mdtInvoiceDtl. setDefualtControls and ClearControl put the
' form back to its empty state. With Option Compare Text, the = and <> string comparisons in this
' file ignore case.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.Common
Imports Calritro.View.Utility

Partial Public Class frmFulfilmentSales
    Inherits callarel.frmBase

#Region "Variable decleration"

    ''' <summary>
    ''' Path of the workbook that ReadExcelFile opens; the provider, version and sheet-name fields
    ''' below are assigned again at the start of every ReadExcelFile call.
    ''' </summary>
    Private sXlsFilepath As String
    Private sProvider As String
    Private sXlsVer As String
    Private sXlsSheetName As String

    ''>Dealer Price and Contract Price and WSL Price 

    ''Variabe declare for Edit Purpus 

    Private IsComplete As Boolean
    ''' <summary>
    ''' Whether the gross-profit label may be shown. It is worked out once in setDefualtControls and
    ''' reused by ClearControl, so setDefualtControls has to run first or the label stays hidden.
    ''' </summary>
    Private bDisplayGP As Boolean

#End Region

    Friend WithEvents lnkShowHide As System.Windows.Forms.LinkLabel
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents pnlAddress As System.Windows.Forms.Panel
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents txtCustomerOutstanding As callarel.CurrencyTextBox
    Friend WithEvents lnklblDealer As System.Windows.Forms.LinkLabel
    Friend WithEvents tsbChangeEmployee As System.Windows.Forms.ToolStripButton

#Region "Custom Functions/Methods/subs"

    '' ''set default Value
    Private Sub setDefualtControls()
        pnlAddress.Visible = False
        lnkShowHide.Text = TranslateText("Show Advanced >>", "")
        lnkShowHide.Tag = "Show Advanced >>"
        lblFile.Visible = False
        txtFilePath.Visible = False
        btnFile.Visible = False
        CreateDataset()
        lblCustomerSaleOrderRef.Text = ""
        CreateGridColumnStyle(False)
        ' The current user's name is shown only while no sales person is chosen (ID 0).
        If iSalePersonID = 0 Then tstSalePerson.Text = cSession.UserName
        IsEdit = False
        btnPayment.Enabled = False
        btnPrint.Enabled = False
        IsComplete = False

        ' The right is checked for the chosen sales person, or for the logged-in employee when the
        ' ID is 0.
        bDisplayGP = frmUserRightsValidate.VerifyUserRight(79, 2, IIf(iSalePersonID = 0, LogedInEmployeeID, iSalePersonID), False)
        lblGP.Visible = bDisplayGP

    End Sub

    Private Sub ClearControl()
        IsDataBind = False
        pnlAddress.Visible = False
        lnkShowHide.Text = TranslateText("Show Advanced >>", "")
        lnkShowHide.Tag = "Show Advanced >>"
        lblFile.Visible = False
        txtFilePath.Visible = False
        btnFile.Visible = False

        Me.mdtInvoiceDtl.Rows.Clear()

        dgvDetails.DataSource = Nothing
        Me.mdtInvoiceHD.Rows.Clear()
        btnFile.Enabled = False
        txtFilePath.Text = ""
        lnklblDealer.Text = "Please Select"
        mdrSaleDealer = Nothing
        btnEditItem.Enabled = False
        btnNew.Enabled = True
        IsEdit = False
        txtEmail.Text = ""
        txtHdTotal.Text = 0
        txtInvoiceAddress.Text = ""
        txtCustomerOutstanding.Text = 0
        txtInvoiceAddress.Text = ""
        txtMobile.Text = ""
        txtPhone.Text = ""
        btnOpen.Enabled = True
        btnDealer.Enabled = True
        lblCustomerSaleOrderRef.Text = ""
        btnPayment.Enabled = False
        lblFlag.Text = "Incomplete Order"
        lblFlag.Visible = False
        btnComplet.Enabled = True
        ' The dataset is built again after its rows are cleared, and the grid columns are rebuilt
        ' at the end to match it.
        Me.CreateDataset()

        IsComplete = False
        lblGP.Text = sGPText
        lblGP.Visible = bDisplayGP
        tsbChangeEmployee.Enabled = False
        tstSalePerson.Text = cSession.UserName
        ' The sales person goes back to "none" (0) with the current user's name shown, the same
        ' default that setDefualtControls sets.
        iSalePersonID = 0
        btnSave.Enabled = True
        btnSaleOrder.Enabled = False
        Me.CreateGridColumnStyle((False))
    End Sub
    Private Sub FilDealer()
        ' With no customer the link text goes back to the prompt and the file button stays
        ' disabled.
        If mdrSaleDealer Is Nothing = True Then
            lnklblDealer.Text = "Please Select"
            btnFile.Enabled = False
            Exit Sub
        End If

        Try
            ' Only a positive CustomerID causes a reload. The first row the service returns
            ' replaces the cached row, so the price type, contacts and invoice address ID are
            ' current. An empty result keeps the old row.
            If CInt(mdrSaleDealer.Item("CustomerID")) > 0 Then 'Check IF Item is customer
                Dim SalestarAuth As New Calritro.View.Common.ws.cSalestarAuthentication
                'To get the latest data from customer table on each select transaction
                SalestarAuth.UserName = cSession.UserName
                SalestarAuth.Password = cSession.Password
                ' The session credentials are set on the shared service object before each request
                ' made here.
                Common.oWS.cSalestarAuthenticationValue = SalestarAuth


                Dim dsCustList As DataSet = Common.oWS.CustomerList(mdrSaleDealer.Item("CustomerID"), cSession.DealerCode)
                If dsCustList.Tables(0) Is Nothing = False Then
                    If dsCustList.Tables(0).Rows.Count > 0 Then
                        mdrSaleDealer = dsCustList.Tables(0).Rows(0)
                    End If
                End If
            End If

            'Set Price type id for select CustomerID
            ''>Dealer Price and Contract Price and WSL Price 

            miPriceType = mdrSaleDealer.Item("PriceTypeID")

            ' The price type stored above is passed to the product search in FillGrid, so changing
            ' the customer changes the prices used for imported lines.
            lnklblDealer.Text = mdrSaleDealer.Item("OrganisationName") & " ..."
            btnFile.Enabled = True

            'Update default invoice address if invoice address id not 0

            txtPhone.Text = ""
            txtMobile.Text = ""
            txtEmail.Text = ""
            ' A DBNull contact column shows as an empty box.
            txtPhone.Text = IIf(IsDBNull(mdrSaleDealer.Item("Phone")), "", mdrSaleDealer.Item("Phone"))
            txtMobile.Text = IIf(IsDBNull(mdrSaleDealer.Item("Mobile")), "", mdrSaleDealer.Item("Mobile"))
            txtEmail.Text = IIf(IsDBNull(mdrSaleDealer.Item("Email")), "", mdrSaleDealer.Item("Email"))

            Dim dtAddressList As DataTable
            dtAddressList = Me.ListCustomerAddress(mdrSaleDealer.Item("CustomerID"))
            ' If ListCustomerAddress fails, the whole selection is dropped and the form looks as
            ' if no customer had been chosen.
            If dtAddressList Is Nothing Then
                mdrSaleDealer = Nothing
                lnklblDealer.Text = "Please Select"
                btnFile.Enabled = False
                Exit Sub
            End If
            Dim dtAddress As DataTable

            ' The address is relabelled on a copy, so the table returned by ListCustomerAddress
            ' keeps its real address text.
            dtAddress = dtAddressList.Copy()

            If Not IsDBNull(mdrSaleDealer.Item("InvoiceAddressID")) Then
                If mdrSaleDealer.Item("InvoiceAddressID") <> 0 Then
                    ' Rows.Find needs the table's primary key. If the ID is not in the list, Find
                    ' returns Nothing and the .Item call throws into the Catch below.
                    dtAddress.Rows.Find(mdrSaleDealer.Item("InvoiceAddressID")).Item("FullAddress") = "Default Invoice Address"
                End If
            End If

            ' A customer with a default invoice address shows FullAddress, so that one row reads
            ' as the default. Any other customer shows LineAddress, and no value is preselected.
            With cmbInvoiceAddress
                .DataSource = dtAddress
                'Update customer default invoice address else display alternate 
                If Not IsDBNull(mdrSaleDealer.Item("InvoiceAddressID")) Then
                    If mdrSaleDealer.Item("InvoiceAddressID") <> 0 Then
                        .DisplayMember = "FullAddress"
                    Else
                        .DisplayMember = "LineAddress"
                    End If
                Else
                    .DisplayMember = "LineAddress"
                End If

                .ValueMember = "AddressID"
                If Not IsDBNull(mdrSaleDealer.Item("InvoiceAddressID")) Then
                    If mdrSaleDealer.Item("InvoiceAddressID") <> 0 Then
                        .SelectedValue = Val(mdrSaleDealer.Item("InvoiceAddressID") & "")
                    End If
                End If

            End With

            Dim dsCustomerOutstanding As DataSet = Common.oWS.CustomerOutstandingAmountDetail(mdrSaleDealer.Item("CustomerID"), cSession.DealerCode)
            ' Rows(0) needs at least one row, and an empty table throws into the Catch. DBNull
            ' becomes 0, and "#0.00" formats 1234.5 as "1234.50" and 0 as "0.00".
            Dim drCustomerOutstandingDtl As DataRow = dsCustomerOutstanding.Tables(0).Rows(0)
            txtCustomerOutstanding.Text = Format(IIf(IsDBNull(drCustomerOutstandingDtl.Item("OutstandingAmount")) = True, 0, drCustomerOutstandingDtl.Item("OutstandingAmount")), "#0.00")
            Dim item As DataRow

            ' Order headers that already exist are moved to the customer just selected.
            For Each item In mdtInvoiceHD.Rows
                item("CustomerID") = mdrSaleDealer.Item("CustomerID")
            Next

        Catch ex As Exception
            ' Any error is only shown in a message box. Fields set before the failure keep their
            ' new values.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
    ''' <summary>
    ''' Fetches the customer's address table from the service. A failure is shown to the user and is
    ''' not rethrown.
    ''' </summary>
    Private Function ListCustomerAddress(ByVal iCustomerID) As DataTable
        Dim dtAddress As DataTable
        Try
            Dim dsAddress As DataSet = Common.oWS.CustomerAddressList(iCustomerID, cSession.DealerCode)
            dtAddress = dsAddress.Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Exit Try
        End Try

        ' After a service error this returns Nothing, so the caller must check for it.
        Return dtAddress
    End Function
    Private Sub ReadExcelFile()

        ' Jet OLE DB provider with Excel 8.0 (the .xls format). IMEX=1 in the connection string
        ' makes Jet read mixed-type columns as text.
        sProvider = "provider=Microsoft.Jet.OLEDB.4.0; data source='"
        sXlsVer = "8.0"
        sXlsSheetName = "[sheet1$]"
        'Create a database connection
        Dim FilePath As String = sXlsFilepath
        Dim Connection As OleDb.OleDbConnection
        Dim DataCommand As OleDb.OleDbDataAdapter
        Dim dsData As DataSet
        Dim strSQL As String

        Try
            'Open the database connection using Jet Database engine.
            Connection = New OleDb.OleDbConnection(sProvider & FilePath & " '; Extended Properties=""Excel " & sXlsVer & "; IMEX=1;""")

            'Create a SQL query to select all the records from the sheet1$ (Data) table
            strSQL = "select * from " & sXlsSheetName & " where [Customer Name] is not null Order by [Customer Name],[Postcode] Asc"

            'Fill the dataset with the data from the table.
            DataCommand = New OleDb.OleDbDataAdapter(strSQL, Connection)
            dsData = New DataSet
            ' Rows with no Customer Name are skipped, and the rest come back sorted by customer
            ' name and then postcode, so each customer's rows arrive together.
            DataCommand.Fill(dsData, "XlsData")

            ' An empty sheet ends the import quietly. No validation form opens and btnNew stays
            ' enabled.
            If dsData.Tables("XlsData").Rows.Count = 0 Then
                Exit Sub
            End If

            Connection.Close()

            Application.DoEvents()

            ' The rows go to a non-modal validation form. This method returns without waiting for
            ' it, and btnNew is disabled at the end.
            Dim fvf As New frmValidateFile(dsData)
            fvf.Show()
            fvf.SalestarOwner = Me

            ' DoEvents lets the new form paint before Validate runs.
            Application.DoEvents()
            fvf.Validate()
            btnNew.Enabled = False

        Catch ex As Exception
            If Not Connection Is Nothing Then Connection.Close()
            ' Every failure, such as a missing sheet or column, is reported as a format message
            ' instead of the exception text.
            MsgBox("File not in standard format", MsgBoxStyle.Information, "salestar connect")
        End Try


    End Sub

    ''' <summary>
    ''' A header is created for the first row and whenever the key made of name, Post code and
    ''' CustOrderRef differs from the previous row's key. Grouping only looks at neighbouring rows,
    ''' so keys A, A, B, A give three headers.
    ''' </summary>
    Private Sub FillGrid(ByVal dtXls As DataTable)
        Try
            ' Compared with each product's ProductTypeID further down, to pick the lines that set
            ' the header's delivery method.
            Dim iColumns As Integer = 15
            Dim dsDeliveryMethods As DataSet = Common.oWS.DeliveryMethodsList(0, cSession.DealerCode)
            Dim mdrOrderHD As DataRow
            Dim mdrOrderdtl As DataRow
            Dim dHeaderTotal As Decimal
            Dim dCostTotal As Decimal
            Dim dPriceTotal As Decimal
            Dim iHeaderDeliveryMethodID As Integer
            Dim cc As String
            Dim iLine As Integer = 0
            ' The same channel is used for the product search and for the tax rule lookup.
            Dim iChannelID As Integer = 5


            Dim mdrProductDtl As DataRow

            Dim iGridCount As Integer
            ' Fetches the products for the channel, priced by miPriceType, for the selected
            ' customer (or 0 when none is selected). The result is decompressed into
            ' mdsProductDetails.
            Dim data() As Byte = Common.oWS.ProductSearchChannelByte("", "", "", 0, "", 1, 0, 0, "", "", 0, "", cSession.LogedInCountryID, cSession.LogedInSiteID, 0, 0, 0, iChannelID, 0, -1, 0, 0, 0, 0, Me.miPriceType, 0, False, 0, -1, "", 0, False, Date.MinValue, Date.MinValue, IIf(Not mdrSaleDealer Is Nothing, mdrSaleDealer.Item("CustomerID"), 0), cSession.DealerCode)
            mdsProductDetails = mCommon.DecompressDataSet(data, iGridCount)

            '>Set Default TaxRule ID
            Dim drzero() As DataRow = ChannelList.Tables("tblChannel").Select("ChannelID = " & iChannelID)
            If drzero.Length > 0 Then
                ' A DBNull tax rule becomes 2. If there is no channel row, TaxRuleID keeps its
                ' earlier value.
                TaxRuleID = IIf(IsDBNull(drzero(0)("TaxRuleID")) = True, 2, drzero(0)("TaxRuleID"))
            End If


            ' Every product code is checked before any header or line is added.
            For Each drCheck As DataRow In dtXls.Rows
                If mdsProductDetails Is Nothing = True Then Exit Sub
                ' One unknown code stops the whole import before any header or line is added.
                If mdsProductDetails.Tables("tblProductSearch").Select("ProductCode = '" & drCheck("Product Code") & "'").Length = 0 Then
                    MsgBox("Product code not found: " & drCheck("Product Code"), MsgBoxStyle.Critical, "salestar connect")
                    Exit Sub
                End If
            Next

            For Each drRow As DataRow In dtXls.Rows

                ' Update Header 
                If iLine = 0 Then
                    ' cc holds the key of the group now being filled.
                    cc = drRow("name") & drRow("Post code") & drRow("CustOrderRef")
                    'Create a new Heder Refence
                    mdrOrderHD = mdtInvoiceHD.NewRow
                    ''UpdateHeader Record

                    mdrOrderHD("CustomerID") = mdrSaleDealer.Item("CustomerID")
                    ' Each header gets a new reference. Its lines copy this reference and the
                    ' CustomerID, which is how lines are tied to their header.
                    mdrOrderHD("SalesOrderReferance") = GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 6).ToString

                    mdrOrderHD("DealerReference") = mdrSaleDealer.Item("CustomerReference")
                    mdrOrderHD("CustmerName") = drRow("Name")
                    mdrOrderHD("CustOrderRef") = drRow("CustOrderRef")
                    mdrOrderHD("Total") = 0

                    'set Header Address
                    mdrOrderHD("DeliveryAddress") = drRow("Delivary Address")

                    mdrOrderHD("PostCode") = drRow("Post Code")
                    mdrOrderHD("Address1") = drRow("Address1")
                    mdrOrderHD("Address2") = drRow("Address2")
                    mdrOrderHD("Address3") = drRow("Address3")
                    mdrOrderHD("Town") = drRow("Town")
                    mdrOrderHD("County") = drRow("County")
                    mdrOrderHD("Phonenumber") = drRow("Phonenumber")
                    mdrOrderHD("InvoiceNote") = drRow("InvoiceNote")
                    mdrOrderHD("InternalNote") = drRow("InternalNote")
                    mdrOrderHD("DeliveryNote") = drRow("DeliveryNote")

                    mdtInvoiceHD.Rows.Add(mdrOrderHD)
                End If
                'Update Header 
                Dim currentCustOrderRef As String = drRow("name") & drRow("Post code") & drRow("CustOrderRef")

                ' String.Equals compares ordinally, so case counts here despite Option Compare
                ' Text: "Smith" and "SMITH" start separate orders. Before the new header starts,
                ' the previous one gets its running total and delivery method.
                If Not currentCustOrderRef.Equals(cc) Then
                    mdrOrderHD("Total") = dHeaderTotal
                    mdrOrderHD("DeliveryMethodID") = iHeaderDeliveryMethodID
                    dHeaderTotal = 0
                    ' Each later order restarts from -1, while the first order starts from the
                    ' Integer default of 0.
                    iHeaderDeliveryMethodID = -1
                    'Create a new Heder Refence
                    mdrOrderHD = mdtInvoiceHD.NewRow
                    ''UpdateHeader Record

                    mdrOrderHD("CustomerID") = mdrSaleDealer.Item("CustomerID")
                    mdrOrderHD("SalesOrderReferance") = GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, 6).ToString

                    mdrOrderHD("DealerReference") = mdrSaleDealer.Item("CustomerReference")
                    mdrOrderHD("CustOrderRef") = drRow("CustOrderRef")
                    mdrOrderHD("CustmerName") = drRow("Name")
                    mdrOrderHD("Total") = 0

                    'set Header Address
                    mdrOrderHD("DeliveryAddress") = drRow("Delivary Address")

                    mdrOrderHD("PostCode") = drRow("Post Code")
                    mdrOrderHD("Address1") = drRow("Address1")
                    mdrOrderHD("Address2") = drRow("Address2")
                    mdrOrderHD("Address3") = drRow("Address3")
                    mdrOrderHD("Town") = drRow("Town")
                    mdrOrderHD("County") = drRow("County")
                    mdrOrderHD("Phonenumber") = drRow("Phonenumber")
                    mdrOrderHD("InvoiceNote") = drRow("InvoiceNote")
                    mdrOrderHD("InternalNote") = drRow("InternalNote")
                    mdrOrderHD("DeliveryNote") = drRow("DeliveryNote")

                    mdtInvoiceHD.Rows.Add(mdrOrderHD)
                    cc = currentCustOrderRef

                End If
                'Update details

                mdrOrderdtl = mdtInvoiceDtl.NewRow
                If mdsProductDetails Is Nothing = True Then Exit Sub
                ' Every product code was checked before the loop, so the result is not empty.
                mdrProductDtl = mdsProductDetails.Tables("tblProductSearch").Select("ProductCode = '" & drRow("Product Code") & "'")(0)

                If mdrProductDtl Is Nothing = True Then Exit Sub

                ''UpdateHeader Record

                mdrOrderdtl("CustomerID") = mdrOrderHD("CustomerID")
                mdrOrderdtl("SalesOrderReferance") = mdrOrderHD("SalesOrderReferance")

                mdrOrderdtl("ProductID") = mdrProductDtl("ProductID")
                mdrOrderdtl("ProductCode") = mdrProductDtl("ProductCode")
                mdrOrderdtl("ProductName") = mdrProductDtl("Name")
                mdrOrderdtl("OrderQty") = drRow("Qty")
                mdrOrderdtl("AvalibaleQty") = mdrProductDtl("QtyInStock")

                '--Changes manage of VAT type as 1 3 1 and 2 
                '-- Update All manage function Diveded according to TaxRuleID

                mdrOrderdtl("Price") = mdrProductDtl("SellingPrice")

                mdrOrderdtl("Discount") = 0

                ' Rule 1 uses CalculateTax and rule 2 uses GetUnitVAT. Val(x & "") turns a DBNull
                ' price or tax into 0.
                If TaxRuleID = 1 Then
                    'Update For VAT type 1,3
                    mdrOrderdtl("Vat") = CalculateTax(Val(mdrProductDtl("SellingPrice") & ""), Val(mdrProductDtl("TotalTax") & ""))
                ElseIf TaxRuleID = 2 Then
                    'Uppdate For Vat type 2
                    mdrOrderdtl("Vat") = GetUnitVAT(Val(mdrProductDtl("SellingPrice") & ""), Val(mdrProductDtl("TotalTax") & ""), 0, 0)
                End If
                'Update Taxrate as per data
                mdrOrderdtl("VatRate") = Val(mdrProductDtl("TotalTax") & "")


                ' Rule 1 example: price 10, discount 0, VAT 2, qty 3 gives (10 - 0 + 2) × 3 = 36.
                ' Rule 2 first rounds price and discount to 2 places away from zero, so a price of
                ' 10.005 gives (10.01 + 2) × 3 = 36.03.
                If TaxRuleID = 1 Then
                    'For VAT type = 1,3 as per price change
                    mdrOrderdtl("Total") = (mdrOrderdtl("Price") - mdrOrderdtl("Discount") + mdrOrderdtl("Vat")) * mdrOrderdtl("OrderQty")
                ElseIf TaxRuleID = 2 Then
                    'For VAT type = 2 as per price change
                    mdrOrderdtl("Total") = (Math.Round(mdrOrderdtl("Price"), 2, MidpointRounding.AwayFromZero) - Math.Round(mdrOrderdtl("Discount"), 2, MidpointRounding.AwayFromZero) + mdrOrderdtl("Vat")) * mdrOrderdtl("OrderQty")
                End If


                mdrOrderdtl("Cost") = mdrProductDtl("CostPrice")
                mdrOrderdtl("IsTrackable") = mdrProductDtl("bTrackable")
                mdrOrderdtl("bIsIntangible") = mdrProductDtl("bIntangible")
                mdrOrderdtl("bIntangible") = mdrProductDtl("bIntangible")


                ' These profit totals add up across every order in the file, while dHeaderTotal
                ' restarts for each header.
                dCostTotal += mdrOrderdtl("Cost") * mdrOrderdtl("OrderQty")
                dPriceTotal += mdrOrderdtl("Price") * mdrOrderdtl("OrderQty")

                ' ''Update Header Total 
                dHeaderTotal += mdrOrderdtl("Total")

                ' For these lines, the first delivery method mapped to the product becomes the
                ' header's method, a later such line overrides an earlier one, and the available
                ' quantity is blanked.
                If iColumns = mdrProductDtl("ProductTypeID") Then

                    Dim drDeliveryMethod() As DataRow = dsDeliveryMethods.Tables(0).Select("ProductID = " & mdrProductDtl("ProductID"))
                    If drDeliveryMethod.Length > 0 Then
                        iHeaderDeliveryMethodID = drDeliveryMethod(0).Item("DeliveryMethodID")

                    End If
                    mdrOrderdtl("AvalibaleQty") = DBNull.Value
                End If
                mdtInvoiceDtl.Rows.Add(mdrOrderdtl)

                iLine += 1
            Next
            'Update Value of total and deliveryMethod
            If mdrOrderHD Is Nothing = False Then
                mdrOrderHD("Total") = dHeaderTotal
                mdrOrderHD("DeliveryMethodID") = iHeaderDeliveryMethodID
            End If

            btnPayment.Enabled = True
            btnEditItem.Enabled = True
            btnSave.Enabled = True
            ' The file button is disabled once a file has loaded, and payment, item editing and
            ' saving are enabled.
            btnFile.Enabled = False
            IsDataBind = True

            SelectDetails()
            txtHdTotal.Text = Format(CalculateOrderTotel, "#.00")
            ' Gross profit is price total minus cost total, with no discount or VAT. Price 30 and
            ' cost 18 show as "12.00", and "#.00" shows zero as ".00".
            lblGP.Text = sGPText & CurrencySymbol & Format(dPriceTotal + 0 - (dCostTotal + 0 + 0), "#.00")

        Catch ex As Exception
            ' Errors are shown in a message box, such as a missing customer when mdrSaleDealer is
            ' Nothing. Rows added before the failure stay in the tables.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

#End Region


End Class
