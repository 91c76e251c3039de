Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The sale search's lookups and its searches against the server, which its pieces call and none
''' holds: the order search of a channel (or of every channel from the main window), the search of
''' one customer's orders, the returnable orders of a return, and the orders a global purchase
''' order takes.
''' </summary>
Partial Public Class frmSaleSearchForChannels

    ''' <summary>The employee rights the search checks.</summary>
    Private Enum EmployeeRight
        ''' <summary>The number is this program's own and needs the real server's.</summary>
        RestrictDetailsViewing = 1184
    End Enum

    Private Const NO_FROM_DATE As Date = #1/1/1900#
    Private Const NO_TO_DATE As Date = #12/31/9999#

    ''' <summary>
    ''' Loads the order statuses, sites and employees from the server, the channels from the
    ''' session and the order types, each with an "all" row of ID 0 first. False when the server
    ''' refuses the credentials.
    ''' </summary>
    Private Function LoadLookups() As Boolean
        Try
            mdsLookUps = New DataSet
            mdsLookUps.Merge(oWS.SalesOrderStatusSelect(cSession.DealerCode))
            mdsLookUps.Merge(oWS.SiteList(0, cSession.DealerCode))
            mdsLookUps.Merge(oWS.GetEmployee(0, cSession.DealerCode))
            If cSession.ChannelList IsNot Nothing AndAlso cSession.ChannelList.Tables("tblChannel") IsNot Nothing Then mdsLookUps.Merge(cSession.ChannelList.Tables("tblChannel").Copy())

            Dim dtType As DataTable = mdsLookUps.Tables.Add("tblSaleOrderType")
            dtType.Columns.Add("SaleOrderTypeID", GetType(Integer))
            dtType.Columns.Add("Name", GetType(String))
            For Each eType As mCommon.SaleOrderType In New mCommon.SaleOrderType() {mCommon.SaleOrderType.Sale, mCommon.SaleOrderType.Returns, mCommon.SaleOrderType.LargeStockSale, _
                                                                                  mCommon.SaleOrderType.DealerReturn, mCommon.SaleOrderType.ChargeOrder, mCommon.SaleOrderType.PhysicalSale}
                dtType.Rows.Add(CInt(eType), TranslateText(eType.ToString()))
            Next
            Dim dtResponse As DataTable = mdsLookUps.Tables.Add("tblSupplierResponseStatus")
            dtResponse.Columns.Add("SupplierRespondStatusID", GetType(Integer))
            dtResponse.Columns.Add("Name", GetType(String))

            AddAllRow("tblSalesOrderStatus", "SaleOrderStatusID", "Name", "<< All >>")
            AddAllRow("tblSite", "SiteID", "Name", "<< All >>")
            AddAllRow("tblEmployee", "EmployeeID", "FullName", "<< Any >>")
            AddAllRow("tblChannel", "ChannelID", "Name", "<< All >>")
            AddAllRow("tblSaleOrderType", "SaleOrderTypeID", "Name", "<< All >>")
            AddAllRow("tblSupplierResponseStatus", "SupplierRespondStatusID", "Name", "<< All >>")
            Return True
        Catch soapex As System.Web.Services.Protocols.SoapException
            MessageBox.Show(soapex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>Puts an "all" row of ID 0 first in the lookup (an empty list when the server sent none).</summary>
    Private Sub AddAllRow(ByVal sTable As String, ByVal sIDColumn As String, ByVal sNameColumn As String, ByVal sText As String)
        Dim dt As DataTable = mdsLookUps.Tables(sTable)
        If dt Is Nothing Then dt = mdsLookUps.Tables.Add(sTable)
        If Not dt.Columns.Contains(sIDColumn) Then dt.Columns.Add(sIDColumn, GetType(Integer))
        If Not dt.Columns.Contains(sNameColumn) Then dt.Columns.Add(sNameColumn, GetType(String))
        Dim drNew As DataRow = dt.NewRow()
        drNew(sIDColumn) = 0
        drNew(sNameColumn) = TranslateText(sText)
        dt.Rows.InsertAt(drNew, 0)
    End Sub

    ''' <summary>
    ''' Binds the combos of both panels to the lookups: the sites start on the signed-in site, the
    ''' basic channel on the screen's channel, the rest on their "all" row.
    ''' </summary>
    Private Sub BindLookups()
        BindCombo(cboSite, "tblSite", "SiteID", "Name")
        BindCombo(cboCusSite, "tblSite", "SiteID", "Name")
        BindCombo(cboStatus, "tblSalesOrderStatus", "SaleOrderStatusID", "Name")
        BindCombo(cbocusSaleStatus, "tblSalesOrderStatus", "SaleOrderStatusID", "Name")
        BindCombo(cboEmployee, "tblEmployee", "EmployeeID", "FullName")
        BindCombo(cboCusStaff, "tblEmployee", "EmployeeID", "FullName")
        BindCombo(cboBasicChannel, "tblChannel", "ChannelID", "Name")
        BindCombo(cboCusChannel, "tblChannel", "ChannelID", "Name")
        BindCombo(cmbSaleordertype, "tblSaleOrderType", "SaleOrderTypeID", "Name")
        BindCombo(cboCusSaleType, "tblSaleOrderType", "SaleOrderTypeID", "Name")
        BindCombo(cboSupResStatus, "tblSupplierResponseStatus", "SupplierRespondStatusID", "Name")
        cboSite.SelectedValue = cSession.LogedInSiteID
        If miSaleChannelID > 0 Then cboBasicChannel.SelectedValue = CInt(miSaleChannelID)
        ' A customer's orders are searched over every site.
        cboCusSite.SelectedIndex = 0
    End Sub

    Private Sub BindCombo(ByVal cbo As ComboBox, ByVal sTable As String, ByVal sValueMember As String, ByVal sDisplayMember As String)
        cbo.DisplayMember = sDisplayMember
        cbo.ValueMember = sValueMember
        cbo.DataSource = New DataView(mdsLookUps.Tables(sTable))
        cbo.SelectedIndex = 0
    End Sub

    Private Shared Function ComboValue(ByVal cbo As ComboBox) As Integer
        Return CInt(Val(cbo.SelectedValue & ""))
    End Function

    ''' <summary>
    ''' Searches the orders the criteria name (every one found with bShowAll, else as many as the
    ''' server shows at once) into mdsSearchData: one customer's orders from the customer panel,
    ''' the returnable orders for a return search, else the orders of the channel.
    ''' </summary>
    Private Sub SearchSaleOrder(ByVal bShowAll As Boolean)
        Dim iLoginUser As Integer = LoginUser
        If mbForCustomer Then
            Dim iSaleType As Integer = ComboValue(cboCusSaleType)
            mdsSearchData = oWS.SaleOrderSearchForCustomerWithNotewithInvoiceDtlFlag(miCustomerID, ComboValue(cboCusSite), ComboValue(cbocusSaleStatus), _
                                IIf(dtpCusFrom.Checked, dtpCusFrom.Value.Date, NO_FROM_DATE), IIf(dtpCusTo.Checked, dtpCusTo.Value.Date, NO_TO_DATE), _
                                txtCusTrackableDetail.Text.Trim, ComboValue(cboCusStaff), ComboValue(cboCusChannel), _
                                txtCustomerNote.Text.Trim, iLoginUser, bShowAll, False, False, iSaleType, cSession.DealerCode)
        ElseIf mbSearchReturns Or mbOnlyReturnable Then
            mdsSearchData = oWS.SaleOrderSearchForChannelReturnableOnlyWithNotes(txtSaleRef.Text.Trim, txtInvoiceRef.Text.Trim, ComboValue(cboSite), ComboValue(cboStatus), _
                                IIf(dtpFromDate.Checked, dtpFromDate.Value.Date, NO_FROM_DATE), IIf(dtpToDate.Checked, dtpToDate.Value.Date, NO_TO_DATE), _
                                txtTrackableDetails.Text.Trim, txtPostCode.Text.Trim, txtCustomername.Text.Trim, ComboValue(cboEmployee), txtMobileNumber.Text.Trim, _
                                CInt(miSaleChannelID), txtDealerCode.Text.Trim, txtCustomerOrderRef.Text.Trim, mbOnlyReturnable, Not mbSearchReturns, _
                                TypeOf CalritroOwner Is frmSaleReprint, txtNote.Text.Trim, iLoginUser, bShowAll, False, CInt(miSaleChannelID), bRetailReturn, _
                                chkStartWith.Checked, cSession.DealerCode)
        Else
            Dim iRecords As Integer
            Dim iSaleType As Integer = ComboValue(cmbSaleordertype)
            Dim bytSearch() As Byte = oWS.SaleOrderSearchChannelByteWithNoteforAllType(txtSaleRef.Text.Trim, txtInvoiceRef.Text.Trim, ComboValue(cboSite), ComboValue(cboStatus), _
                                IIf(dtpFromDate.Checked, dtpFromDate.Value.Date, NO_FROM_DATE), IIf(dtpToDate.Checked, dtpToDate.Value.Date, NO_TO_DATE), _
                                txtTrackableDetails.Text.Trim, txtPostCode.Text.Trim, txtCustomername.Text.Trim, ComboValue(cboEmployee), txtMobileNumber.Text.Trim, _
                                CInt(miSaleChannelID), txtDealerCode.Text.Trim, txtCustomerOrderRef.Text.Trim, txtNote.Text.Trim, iLoginUser, _
                                iSaleType = mCommon.SaleOrderChannel.NotDefined, False, False, bShowAll, ComboValue(cboSupResStatus), iSaleType, chkStartWith.Checked, cSession.DealerCode)
            mdsSearchData = mCommon.DecompressDataSet(bytSearch, iRecords)
        End If
    End Sub

    ''' <summary>
    ''' The sale orders a global purchase order can take (the channel search over the chosen site
    ''' and type), into mdsSearchData.
    ''' </summary>
    Private Sub SearchSaleOrderForPO(ByVal bShowAll As Boolean)
        Dim iRecords As Integer
        Dim bytSearch() As Byte = oWS.SaleOrderSearchChannelByteWithNoteforAllType(txtSaleRef.Text.Trim, txtInvoiceRef.Text.Trim, ComboValue(cboSite), ComboValue(cboStatus), _
                            IIf(dtpFromDate.Checked, dtpFromDate.Value.Date, NO_FROM_DATE), IIf(dtpToDate.Checked, dtpToDate.Value.Date, NO_TO_DATE), _
                            txtTrackableDetails.Text.Trim, txtPostCode.Text.Trim, txtCustomername.Text.Trim, ComboValue(cboEmployee), txtMobileNumber.Text.Trim, _
                            ComboValue(cboBasicChannel), txtDealerCode.Text.Trim, txtPOReference.Text.Trim, txtNote.Text.Trim, LoginUser, _
                            False, False, False, bShowAll, ComboValue(cboSupResStatus), ComboValue(cmbSaleordertype), chkStartWith.Checked, cSession.DealerCode)
        mdsSearchData = mCommon.DecompressDataSet(bytSearch, iRecords)
    End Sub

    ''' <summary>
    ''' Shows the found orders (tblSaleOrderSearch, with an unticked bSelect column for the
    ''' multiple choice) and how many were found (tblSaleOrderSearch1's RecordsCount) against how
    ''' many are shown; Show All is offered when not all are.
    ''' </summary>
    Private Sub BindSearchResult()
        If mdsSearchData Is Nothing OrElse mdsSearchData.Tables("tblSaleOrderSearch") Is Nothing Then
            dgvDetails.DataSource = Nothing
            Exit Sub
        End If
        Dim dtSearch As DataTable = mdsSearchData.Tables("tblSaleOrderSearch")
        If Not dtSearch.Columns.Contains("bSelect") Then
            dtSearch.Columns.Add("bSelect", GetType(Boolean)).DefaultValue = False
            For Each dr As DataRow In dtSearch.Rows
                dr("bSelect") = False
            Next
            dtSearch.AcceptChanges()
        End If
        mdvSearchData = dtSearch.DefaultView
        mdvSearchData.AllowNew = False
        mdvSearchData.AllowDelete = False
        dgvDetails.DataSource = mdvSearchData

        Dim iFound As Integer = dtSearch.Rows.Count
        Dim dtCount As DataTable = mdsSearchData.Tables("tblSaleOrderSearch1")
        If dtCount IsNot Nothing AndAlso dtCount.Rows.Count > 0 AndAlso dtCount.Columns.Contains("RecordsCount") Then iFound = CInt(Val(dtCount.Rows(0)("RecordsCount") & ""))
        pnlSearchStatus.Visible = True
        lblSearchResults.Visible = True
        lblSearchResults.Text = iFound & " " & TranslateText("sale order(s) found", "") & ", " & dtSearch.Rows.Count & " " & TranslateText("sale order(s) displayed.", "")
        lnkShowAll.Visible = iFound > dtSearch.Rows.Count
        lnkShowAll.Enabled = lnkShowAll.Visible
    End Sub
End Class
