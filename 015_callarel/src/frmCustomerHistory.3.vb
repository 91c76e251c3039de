' Loads a customer's history into this form from web service calls: a summary shown in labels and
' link labels, and sales, connections, campaigns, activities and invoices held in form-level
' DataTable and DataSet fields. GetSearchParams turns the date-range controls into one shared
' search object, and most loaders call it first, so every list uses the same customer, employee
' and period. Each loader rebuilds its table from scratch, fills it only when the service reports
' no error and returns a non-empty list, and on any exception resets the cursor and shows the
' message. LoadCustomerSummary also resets and recomputes the total counters that other form code
' reads.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.wsCustomerAPI

Partial Public Class frmCustomerHistory
    Inherits frmBase

#Region "Common"

    ''' <summary>
    ''' Builds the search criteria from the "Last" radio button or the From/To pickers. For "Last",
    ''' the first space-separated word of the combo text is the day count, e.g. "7 Days" on 10 Jun
    ''' gives 3 Jun 00:00:00 to 10 Jun 23:59:59. Integer.Parse throws if that word is not a number,
    ''' and the caller's Catch then shows the message.
    ''' </summary>
    Private Function GetSearchParams() As CustomerHistorySearchParams

        Dim oSearchParams As New CustomerHistorySearchParams

        oSearchParams.CustomerID = CustomerID
        oSearchParams.EmployeeID = cSession.LogedInEmployeeID

        If rbLast.Checked = True Then

            Dim lCount As Integer = Integer.Parse(cboLastDays.Text.Split(" "c)(0))

            oSearchParams.StartDate = Date.Now.Date.AddDays(-lCount)
            ' Midnight of tomorrow minus one second, so the range includes all of today rather
            ' than stopping at today's midnight.
            oSearchParams.EndDate = Date.Now.Date.AddDays(1).AddSeconds(-1)

        Else

            oSearchParams.StartDate = dtpDateFrom.Value.Date
            ' Only the date part of each picker is used, and the end is pushed to 23:59:59 so the
            ' To day is included in full.
            oSearchParams.EndDate = dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1)

        End If

        Return oSearchParams

    End Function

#End Region

#Region "Load Customer Summary"

    ''' <summary>
    ''' When isLoadCustomer is True, the service is asked for basic customer data and the customer
    ''' panel, address and balance labels are refreshed. The count and link labels below are
    ''' refreshed on every successful call either way.
    ''' </summary>
    Private Sub LoadCustomerSummary(ByVal isLoadCustomer As Boolean)

        Try

            ' Returns before the cursor changes, so calls made while the form is still loading do
            ' nothing.
            If Not isFormLoaded Then Exit Sub


            Me.Cursor = Cursors.WaitCursor

            Dim oCustHistSumamry As New CustomerHistorySummary

            Dim oCustomerHistorySearchParams As CustomerHistorySearchParams = GetSearchParams()
            oCustomerHistorySearchParams.IsCustomerBasicDataNeeded = isLoadCustomer

            If rbLast.Checked Then
                ' Caption echoes the period, e.g. "Transactions (Last 30 Days)"; only the leading
                ' words go through TranslateText.
                gbMainInfo.Text = TranslateText("Transactions (Last", "") & " " & cboLastDays.Text & ")"
            Else
                gbMainInfo.Text = TranslateText("Transactions (From", "") & " " & dtpDateFrom.Value.ToString("dd/MMM/yyyy") & "   " & TranslateText("To", "") & " " & dtpDateTo.Value.ToString("dd/MMM/yyyy") & ")"
            End If

            'Initialise the web service
            Dim oBusinessObjectOutOfCustomerHistorySummary As BusinessObjectOutOfCustomerHistorySummary = Common.oWsCustomerAPI.CustomerHistorySelect(oCustomerHistorySearchParams, auth_wsCustomerAPI)

            ' Only the first list element is used. The Else branch shows ErrorMessage both when
            ' IsError is set and when no error is flagged but the list is Nothing or empty.
            If oBusinessObjectOutOfCustomerHistorySummary.IsError = False AndAlso oBusinessObjectOutOfCustomerHistorySummary.BusinessObjectList IsNot Nothing AndAlso oBusinessObjectOutOfCustomerHistorySummary.BusinessObjectList.Length > 0 Then

                oCustHistSumamry = oBusinessObjectOutOfCustomerHistorySummary.BusinessObjectList(0)

                If isLoadCustomer Then

                    ' Kept in form fields so other form code can reuse the loaded summary and
                    ' customer type without another service call.
                    obCustomerHistorySummaryLoaded = oCustHistSumamry
                    miCustomerTypeID = oCustHistSumamry.TypeID

                    lnklblCustomer.Text = oCustHistSumamry.CustomerName & " (" & oCustHistSumamry.Reference & ")"

                    lblSystemRegisteredDate.Text = oCustHistSumamry.RegisteredDate.ToString("dd/MMM/yyyy") & " (" & TranslateText("System Registered Date", "") & ")"

                    lblPhone.Text = IIf(String.IsNullOrEmpty(oCustHistSumamry.Phone), "", oCustHistSumamry.Phone & " (" & TranslateText("Phone", "") & ")")
                    lblMobile.Text = IIf(String.IsNullOrEmpty(oCustHistSumamry.Mobile), "", oCustHistSumamry.Mobile & " (" & TranslateText("Mobile", "") & ")")
                    lblEmail.Text = IIf(String.IsNullOrEmpty(oCustHistSumamry.Email), "", oCustHistSumamry.Email & " (" & TranslateText("Email", "") & ")")

                    lblAddressLine.Text = ""

                    If oCustHistSumamry.Address IsNot Nothing Then

                        ' Assigns rather than appends, which is correct only because the label was
                        ' just cleared.
                        If String.IsNullOrEmpty(oCustHistSumamry.Address.HouseName) = False Then lblAddressLine.Text = oCustHistSumamry.Address.HouseName & ", "
                        If String.IsNullOrEmpty(oCustHistSumamry.Address.AddressLine1) = False Then lblAddressLine.Text = lblAddressLine.Text & oCustHistSumamry.Address.AddressLine1 & ", "

                        If String.IsNullOrEmpty(lblAddressLine.Text.Trim) = False Then lblAddressLine.Text = lblAddressLine.Text & vbCrLf

                        If String.IsNullOrEmpty(Trim(oCustHistSumamry.Address.AddressLine2)) = False Then lblAddressLine.Text = lblAddressLine.Text & oCustHistSumamry.Address.AddressLine2 & ", "
                        If String.IsNullOrEmpty(Trim(oCustHistSumamry.Address.AddressLine3)) = False Then lblAddressLine.Text = lblAddressLine.Text & oCustHistSumamry.Address.AddressLine3 & ", "
                        If String.IsNullOrEmpty(Trim(oCustHistSumamry.Address.AddressLine4)) = False Then lblAddressLine.Text = lblAddressLine.Text & oCustHistSumamry.Address.AddressLine4 & ", "
                        If String.IsNullOrEmpty(lblAddressLine.Text.Trim) = False AndAlso lblAddressLine.Text.EndsWith(vbCrLf) = False Then lblAddressLine.Text = lblAddressLine.Text & vbCrLf

                        If String.IsNullOrEmpty(Trim(oCustHistSumamry.Address.AddressLine5)) = False Then lblAddressLine.Text = lblAddressLine.Text & oCustHistSumamry.Address.AddressLine5 & ", "
                        If String.IsNullOrEmpty(Trim(oCustHistSumamry.Address.City)) = False Then lblAddressLine.Text = lblAddressLine.Text & oCustHistSumamry.Address.City & ", "
                        If String.IsNullOrEmpty(Trim(oCustHistSumamry.Address.State)) = False Then lblAddressLine.Text = lblAddressLine.Text & oCustHistSumamry.Address.State & ", "
                        If String.IsNullOrEmpty(lblAddressLine.Text.Trim) = False AndAlso lblAddressLine.Text.EndsWith(vbCrLf) = False Then lblAddressLine.Text = lblAddressLine.Text & vbCrLf

                        If String.IsNullOrEmpty(Trim(oCustHistSumamry.Address.PostCode)) = False Then lblAddressLine.Text = lblAddressLine.Text & oCustHistSumamry.Address.PostCode & ", "
                        ' Country is the last part, so its name is appended without a trailing
                        ' comma.
                        If String.IsNullOrEmpty(IIf(oCustHistSumamry.Address.Country Is Nothing, "", oCustHistSumamry.Address.Country.Name)) = False Then lblAddressLine.Text = lblAddressLine.Text & IIf(oCustHistSumamry.Address.Country Is Nothing, "", oCustHistSumamry.Address.Country.Name)

                        ' Trims the text and drops a trailing comma left by the last non-empty
                        ' part, e.g. "…LS1," becomes "…LS1". Only the end is trimmed, so the ", "
                        ' before each inner break stays.
                        If lblAddressLine.Text.Trim.EndsWith(",") Then lblAddressLine.Text = lblAddressLine.Text.Trim.Remove(lblAddressLine.Text.Trim.Length - 1)

                    End If

                    pnlCustomerDetails.Visible = True

                    'Summary
                    lblAccountBalance.Text = cSession.CurrencySymbol & oCustHistSumamry.AccountBalance.ToString("N2")
                    ' N2 gives two decimals with group separators after the session currency
                    ' symbol, e.g. 1234.5 is shown as 1,234.50.
                    lblCashBackBalance.Text = cSession.CurrencySymbol & oCustHistSumamry.CashBackBalance.ToString("N2")
                    lblKitFundBalance.Text = cSession.CurrencySymbol & oCustHistSumamry.KitFundBalance.ToString("N2")
                    lblCreditLimit.Text = cSession.CurrencySymbol & oCustHistSumamry.CreditLimit.ToString("N2")
                    lblTotalGP.Text = cSession.CurrencySymbol & oCustHistSumamry.TotalGP.ToString("N2")

                    lblExpectedCommission.Text = cSession.CurrencySymbol & oCustHistSumamry.TotalExpectedCommission.ToString("N2")
                    lblReceivedCommission.Text = cSession.CurrencySymbol & oCustHistSumamry.TotalReceivedCommission.ToString("N2")
                End If

                lnllblSales.Text = oCustHistSumamry.NoOfSales.ToString & " " & TranslateText("Sale(s)", "") & ",   " & oCustHistSumamry.NoOfReturnsAndExchange.ToString & " " & TranslateText("Return(s)\Exchange(s)", "") & ",   " & oCustHistSumamry.NoOfDefectOrders.ToString & " " & TranslateText("Repair(s)", "") & ",   " & oCustHistSumamry.NoOfBuyBacks.ToString & " " & TranslateText("Buy Back(s)", "") & ",   " & oCustHistSumamry.NoOfLayaways.ToString & " " & TranslateText("Layaway(s)", "")
                ' Sum of all five order counts shown in the sales link, e.g. 3 sales, 1 return, 0
                ' repairs, 2 buy backs and 0 layaways gives 6.
                totalNoOfSales = oCustHistSumamry.NoOfSales + oCustHistSumamry.NoOfReturnsAndExchange + oCustHistSumamry.NoOfDefectOrders + oCustHistSumamry.NoOfBuyBacks + oCustHistSumamry.NoOfLayaways

                ' Counters and texts are reset before each pass, so repeated loads do not
                ' accumulate onto the previous period's values.
                totalNoOfConnections = 0
                totalNoOfActivities = 0
                totalNoOfCampaigns = 0

                lnklblConnections.Text = ""
                lnklblActivities.Text = ""
                lnklblCampaigns.Text = ""

                lnklblInvoices.Text = TranslateText("Total Invoice", "") & " " & cSession.CurrencySymbol & oCustHistSumamry.TotalInvoicesAmount.ToString("N2") & ",   " & TranslateText("Payments", "") & " " & cSession.CurrencySymbol & oCustHistSumamry.TotalInvoicesPaid.ToString("N2") & ",  " & TranslateText("Outstanding", "") & " " & cSession.CurrencySymbol & oCustHistSumamry.TotalInvoicesOutstanding.ToString("N2")

                If oCustHistSumamry.ConnectionTypes IsNot Nothing Then
                    ' The code treats each entry's ID as a count, shown before the Name and
                    ' summed. E.g. entries (2, "Contract") and (3, "Upgrade") give "2 Contract,
                    ' 3 Upgrade" and a total of 5.
                    For Each oConSummary As ReferenceData In oCustHistSumamry.ConnectionTypes
                        lnklblConnections.Text = lnklblConnections.Text & CStr(oConSummary.ID) & " " & oConSummary.Name & ",   "
                        totalNoOfConnections = totalNoOfConnections + oConSummary.ID
                    Next
                    ' Trims the text and removes the trailing comma the loop left after the last
                    ' entry.
                    If lnklblConnections.Text.Trim.EndsWith(",") Then lnklblConnections.Text = lnklblConnections.Text.Trim.Remove(lnklblConnections.Text.Trim.Length - 1)

                End If
                ' Replaced whenever the summed IDs are zero, including when entries exist but all
                ' have ID 0.
                If totalNoOfConnections = 0 Then lnklblConnections.Text = TranslateText("0 Connections", "")

                If oCustHistSumamry.Activities IsNot Nothing Then
                    For Each oActSummary As ReferenceData In oCustHistSumamry.Activities
                        lnklblActivities.Text = lnklblActivities.Text & CStr(oActSummary.ID) & " " & oActSummary.Name & ",   "
                        totalNoOfActivities = totalNoOfActivities + oActSummary.ID
                    Next
                    ' Remove(index) drops everything from that index onward, so with the trimmed
                    ' length it cuts both the comma and the trailing spaces. E.g. "1 Call,   "
                    ' becomes "1 Call".
                    If lnklblActivities.Text.Trim.EndsWith(",") Then lnklblActivities.Text = lnklblActivities.Text.Remove(lnklblActivities.Text.Trim.Length - 1)

                End If
                If totalNoOfActivities = 0 Then lnklblActivities.Text = TranslateText("0 Activities", "")

                If oCustHistSumamry.Campaigns IsNot Nothing Then
                    For Each oCampSummary As ReferenceData In oCustHistSumamry.Campaigns
                        lnklblCampaigns.Text = lnklblCampaigns.Text & oCampSummary.Name & ",   "
                        ' Unlike connections and activities, campaigns are counted by number of
                        ' entries, and their IDs are not shown.
                        totalNoOfCampaigns = totalNoOfCampaigns + 1
                    Next

                    If lnklblCampaigns.Text.Trim.EndsWith(",") Then lnklblCampaigns.Text = lnklblCampaigns.Text.Remove(lnklblCampaigns.Text.Trim.Length - 1)
                End If
                If totalNoOfCampaigns = 0 Then lnklblCampaigns.Text = TranslateText("0 Campaigns", "")

            Else
                ' The cursor is reset before the modal message box, so the dialog does not appear
                ' under a wait cursor.
                Me.Cursor = Cursors.Default
                MessageBox.Show(oBusinessObjectOutOfCustomerHistorySummary.ErrorMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' Also runs after the error branch, so the cursor is default on every non-exception
            ' path.
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

#End Region

#Region "Load Sale Details"

    ''' <summary>
    ''' Rebuilds dtSale for the current search period and totals value as quantity times selling
    ''' price, e.g. quantity 2 at 10.50 adds 21.00. Rows.Add fills columns by position, so the Add
    ''' order below must match the argument order in the loop.
    ''' </summary>
    Private Sub LoadSaleDetails()

        Try

            Me.Cursor = Cursors.WaitCursor

            Dim oCustomerHistorySearchParams As CustomerHistorySearchParams = GetSearchParams()

            ' A new table each call, so any grid bound to the old instance must be rebound to see
            ' the new rows.
            dtSale = New DataTable
            dtSale.Columns.Add("SaleOrderID", GetType(Int64))
            dtSale.Columns.Add("ChannelID", GetType(Int32))
            dtSale.Columns.Add("SaleDate", GetType(Date))
            dtSale.Columns.Add("SaleOrderRef", GetType(String))
            dtSale.Columns.Add("Channel", GetType(String))
            dtSale.Columns.Add("OrderType", GetType(String))
            dtSale.Columns.Add("ProductCode", GetType(String))
            dtSale.Columns.Add("ProductName", GetType(String))
            dtSale.Columns.Add("Quantity", GetType(Int32))
            dtSale.Columns.Add("SellingPrice", GetType(Decimal))
            dtSale.Columns.Add("SaleOrderStatus", GetType(String))
            dtSale.Columns.Add("Note", GetType(String))
            dtSale.Columns.Add("TypeID", GetType(Int32))


            'Initialise the web service
            Dim oBusinessObjectOutOfSaleOrderDetail As BusinessObjectOutOfSaleOrderDetail = Common.oWsCustomerAPI.CustomerHistorySaleDetailSearch(oCustomerHistorySearchParams, auth_wsCustomerAPI)

            ' Reset before the result check, so an error or empty result leaves a zero total and
            ' an empty table with no message shown.
            totalofSales = 0
            If oBusinessObjectOutOfSaleOrderDetail.IsError = False AndAlso oBusinessObjectOutOfSaleOrderDetail.BusinessObjectList IsNot Nothing AndAlso oBusinessObjectOutOfSaleOrderDetail.BusinessObjectList.Length > 0 Then

                For Each oSaleOrderDetail As SaleOrderDetail In oBusinessObjectOutOfSaleOrderDetail.BusinessObjectList

                    totalofSales = totalofSales + (oSaleOrderDetail.Product.QtyAvailableForSale * oSaleOrderDetail.Product.SellingPrice)

                    ' Values map by position: SaleOrderID gets OwnerID, ChannelID gets
                    ' OwnerTypeID, SaleOrderRef gets AssessmentCode, Channel gets Make, OrderType
                    ' gets Model and Quantity gets QtyAvailableForSale. A Nothing Product or
                    ' Status raises an exception that the Catch reports.
                    dtSale.Rows.Add(oSaleOrderDetail.OwnerID, oSaleOrderDetail.OwnerTypeID, oSaleOrderDetail.CreatedDate, oSaleOrderDetail.Product.AssessmentCode, oSaleOrderDetail.Product.Make, oSaleOrderDetail.Product.Model, oSaleOrderDetail.Product.ProductCode, oSaleOrderDetail.Product.ProductName, oSaleOrderDetail.Product.QtyAvailableForSale, oSaleOrderDetail.Product.SellingPrice, oSaleOrderDetail.Status.Name, oSaleOrderDetail.Note, oSaleOrderDetail.TypeID)

                Next

            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

#End Region

#Region "Load Connection Details"

    ''' <summary>
    ''' Rebuilds dtConnections from the connection search for the same criteria; an error or empty
    ''' result leaves the table with columns but no rows.
    ''' </summary>
    Private Sub LoadConnectionDetails()

        Try

            Me.Cursor = Cursors.WaitCursor

            Dim oCustomerHistorySearchParams As CustomerHistorySearchParams = GetSearchParams()

            dtConnections = New DataTable
            dtConnections.Columns.Add("ConnectionID", GetType(Int64))
            dtConnections.Columns.Add("ConnectionDate", GetType(Date))
            dtConnections.Columns.Add("Reference", GetType(String))
            dtConnections.Columns.Add("ServiceProvider", GetType(String))
            dtConnections.Columns.Add("ConnectionType", GetType(String))
            dtConnections.Columns.Add("Tariff", GetType(String))
            dtConnections.Columns.Add("HandSet", GetType(String))
            dtConnections.Columns.Add("PhoneNumber", GetType(String))
            dtConnections.Columns.Add("ContractEndDate", GetType(Date))
            dtConnections.Columns.Add("ConnectionStatus", GetType(String))
            dtConnections.Columns.Add("SaleOrderRef", GetType(String))
            dtConnections.Columns.Add("Note", GetType(String))

            'Initialise the web service
            Dim oBusinessObjectOutOfConnection As BusinessObjectOutOfConnection = Common.oWsCustomerAPI.CustomerHistoryConnectionDetailSearch(oCustomerHistorySearchParams, auth_wsCustomerAPI)

            If oBusinessObjectOutOfConnection.IsError = False AndAlso oBusinessObjectOutOfConnection.BusinessObjectList IsNot Nothing AndAlso oBusinessObjectOutOfConnection.BusinessObjectList.Length > 0 Then

                For Each oConnection As Connection In oBusinessObjectOutOfConnection.BusinessObjectList

                    ' Positional mapping: ContractEndDate gets ConnectionRenewalDate,
                    ' ConnectionType gets ModelType.Name, SaleOrderRef gets
                    ' AlternateAgreementReference and Note gets Comment. Each nested object, such
                    ' as Tarrif.Product, must be present, or the Catch reports the exception.
                    dtConnections.Rows.Add(oConnection.ObjectID, oConnection.ConnectionDate, oConnection.AgreementReference, oConnection.ServiceProvider.Name, oConnection.ModelType.Name, oConnection.Tarrif.Product.ProductName, oConnection.HandSet.Product.ProductName, oConnection.PhoneNumber, oConnection.ConnectionRenewalDate, oConnection.Status.Name, oConnection.AlternateAgreementReference, oConnection.Comment)

                Next

            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

#End Region

#Region "Load Campaign Details"

    ''' <summary>
    ''' Rebuilds dtCampaign from the campaign search for the same criteria, following the same
    ''' empty-on-error pattern as the other detail loaders.
    ''' </summary>
    Private Sub LoadCampaignDetails()

        Try

            Me.Cursor = Cursors.WaitCursor

            Dim oCustomerHistorySearchParams As CustomerHistorySearchParams = GetSearchParams()

            dtCampaign = New DataTable
            dtCampaign.Columns.Add("CampaignID", GetType(Int64))
            dtCampaign.Columns.Add("CampaignName", GetType(String))
            dtCampaign.Columns.Add("CampaignCode", GetType(String))
            dtCampaign.Columns.Add("CampaignCategory", GetType(String))
            dtCampaign.Columns.Add("CampaignGroup", GetType(String))
            dtCampaign.Columns.Add("CampaignStatus", GetType(String))
            dtCampaign.Columns.Add("Channel", GetType(String))

            'Initialise the web service
            Dim oBusinessObjectOutOfCampaign As BusinessObjectOutOfCampaign = Common.oWsCustomerAPI.CustomerHistoryCampaignDetailSearch(oCustomerHistorySearchParams, auth_wsCustomerAPI)

            If oBusinessObjectOutOfCampaign.IsError = False AndAlso oBusinessObjectOutOfCampaign.BusinessObjectList IsNot Nothing AndAlso oBusinessObjectOutOfCampaign.BusinessObjectList.Length > 0 Then

                For Each oCampaign As Campaign In oBusinessObjectOutOfCampaign.BusinessObjectList

                    ' Category, Group, Status and Channel must all be set, since their Name is
                    ' read directly.
                    dtCampaign.Rows.Add(oCampaign.ObjectID, oCampaign.Name, oCampaign.CampaignCode, oCampaign.Category.Name, oCampaign.Group.Name, oCampaign.Status.Name, oCampaign.Channel.Name)

                Next

            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

#End Region

#Region "Load Activity Details"

    ''' <summary>
    ''' Loads communication history into the mdsCommHistory DataSet through Common.oWS rather than
    ''' the customer API, so GetSearchParams is not used and the date range is rebuilt here with the
    ''' same rules.
    ''' </summary>
    Private Sub LoadActivityDetails()

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Placeholder values that both branches below overwrite.
            Dim dtFrom As Date = CDate("01/01/1800")
            Dim dtTo As Date = CDate("01/01/1800")

            If rbLast.Checked = True Then

                Dim lCount As Integer = Integer.Parse(cboLastDays.Text.Split(" "c)(0))

                dtFrom = Date.Now.Date.AddDays(-lCount)
                ' The repeated .Date has no further effect; the end is still 23:59:59 today.
                dtTo = Date.Now.Date.Date.AddDays(1).AddSeconds(-1)

            Else

                dtFrom = dtpDateFrom.Value.Date
                dtTo = dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1)

            End If

            ' The empty DataSet is replaced at once by the service result. The call passes
            ' miCustomerID, the session dealer code and employee, and zeros and an empty string
            ' for the other filter arguments.
            mdsCommHistory = New DataSet
            mdsCommHistory = Common.oWS.CustomerCommunocationHistoryList(miCustomerID, 0, 0, 0, 0, dtFrom, dtTo, "", 0, cSession.DealerCode, cSession.LogedInEmployeeID)

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' Errors here go through mCommon.MsgBox with a critical icon instead of the
            ' exclamation MessageBox used above.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try

    End Sub

#End Region

#Region "Load Invoice Details"

    ''' <summary>
    ''' Rebuilds dtInvoiceDetails from the account detail search. Unlike the other loaders, the
    ''' cursor is not changed here.
    ''' </summary>
    Private Sub LoadInvoiceDetails()


        Try

            dtInvoiceDetails = New DataTable
            dtInvoiceDetails.Columns.Add("ID", GetType(Int64))
            dtInvoiceDetails.Columns.Add("Date", GetType(Date))
            dtInvoiceDetails.Columns.Add("Reference", GetType(String))
            dtInvoiceDetails.Columns.Add("PaymentType", GetType(String))
            dtInvoiceDetails.Columns.Add("PaymentTypeID", GetType(Int32))
            dtInvoiceDetails.Columns.Add("CreditAmount", GetType(Decimal))
            dtInvoiceDetails.Columns.Add("DebitAmount", GetType(Decimal))
            dtInvoiceDetails.Columns.Add("OutstandingAmount", GetType(Decimal))
            dtInvoiceDetails.Columns.Add("Details", GetType(String))

            ' The search params are built inline, so the same date-range rules apply as for the
            ' other lists.
            Dim oBusinessObjectOutOfInvoice As BusinessObjectOutOfInvoice = Common.oWsCustomerAPI.CustomerHistoryAccountDetailSearch(GetSearchParams(), auth_wsCustomerAPI)

            If oBusinessObjectOutOfInvoice.IsError = False AndAlso oBusinessObjectOutOfInvoice.BusinessObjectList IsNot Nothing AndAlso oBusinessObjectOutOfInvoice.BusinessObjectList.Length > 0 Then

                For Each oInvoice As Invoice In oBusinessObjectOutOfInvoice.BusinessObjectList
                    ' Positional mapping: CreditAmount gets PaidAmount, DebitAmount gets
                    ' InvoiceAmount, OutstandingAmount gets InvoiceTotal, and Details is always an
                    ' empty string.
                    dtInvoiceDetails.Rows.Add(oInvoice.ObjectID, oInvoice.InvoiceDate, oInvoice.InvoiceReference, oInvoice.ModelType.Name, oInvoice.ModelType.ID, oInvoice.PaidAmount, oInvoice.InvoiceAmount, oInvoice.InvoiceTotal, "")
                Next

            End If

        Catch ex As Exception
            ' Any exception, including a Nothing ModelType on an invoice, stops the loop, so rows
            ' added before it stay in the table.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try

    End Sub

#End Region

End Class
