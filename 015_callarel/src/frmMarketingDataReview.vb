' Lets a user search sale invoices by date range, export status, marketing supplier and site, tick
' invoices in a grid, and email their sale lines as a CSV attachment to each matching supplier
' address. On load, the form builds the grid columns and fills the lookup combos. It then warns if
' no marketing supplier came back and reads the export start date from system settings into a form
' field. Search refuses to run until that date is known and the from date is not earlier than it.
' Mail gathers the ticked rows of the last search, marks their data as exported, sends the CSV
' over SMTP and, only after a successful send, writes the changes back through the web service and
' reruns the search. With Option Compare Text, every = and <> between strings in this file ignores
' case, so the column-name and blank-value checks below match regardless of casing.
Option Compare Text

Imports Calritro.View.Common

Public Class frmMarketingDataReview
    Inherits callarel.frmBase

    ''' <summary>
    ''' Holds the last loaded result; its tblSaleDataHeader table is the grid's data source, so
    ''' ticks made in the grid land in its bSelect column, where btnMail_Click and SendEmails read
    ''' them.
    ''' </summary>
    Private ds As DataSet
    ''' <summary>
    ''' Filled once by BindLookUps. It is checked by ValidateMarketingSetup and btnMail_Click, and
    ''' filtered by the selected supplier in SendEmails to get the recipient and timeout rows.
    ''' </summary>
    Private mdsSupplier As DataSet
    ''' <summary>
    ''' Site list bound to cboSite. SendEmails also searches it by SiteID to find the site's
    ''' AddressID.
    ''' </summary>
    Private mdsSite As DataSet

    ''' <summary>
    ''' MaxValue marks "no export start date known". It stays so unless RefreshDateTimePickers
    ''' parses a stored value, and btnSearch_Click refuses to search while it holds.
    ''' </summary>
    Private dtMarketingExportStartdate As DateTime = DateTime.MaxValue

    ''' <summary>
    ''' Frms load.Creates the columns and binds the required look ups
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMarketingDataReview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'showing formtext using translations
        Me.Text = Calritro.View.Common.mCommon.TranslateText("marketing data review", "")

        ' Order matters: BindLookUps fills mdsSupplier, which ValidateMarketingSetup reads, and
        ' RefreshDateTimePickers sets the start date field that searches depend on.
        CreateGridColumnStyle()
        BindLookUps()
        ValidateMarketingSetup()
        'setting datetimepickers values to MarketingDataExportStartDate
        RefreshDateTimePickers()

    End Sub

    ''' <summary>
    ''' Sets the values for to date and from date dtpickers to existing marketing data export start date. If
    ''' does not exist then to date and from date locked to current date.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshDateTimePickers()
        Try
            ' Stays empty when the settings row is missing, and empty is treated as "not
            ' configured".
            Dim nMarketingExportStartDate As String
            'setting datetimepickers values to MarketingDataExportStartDate
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=72").Length > 0 Then
                nMarketingExportStartDate = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=72")(0)("Value").ToString), "", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=72")(0)("Value").ToString)
            Else
                nMarketingExportStartDate = ""
            End If

            ' With a stored date, From starts at that date and To at today, both ticked. Without
            ' one, the range is last month to today, both unticked, and the start field keeps
            ' MaxValue. If CDate cannot parse the text, the catch shows the error before the field
            ' is assigned, so searches stay blocked.
            If nMarketingExportStartDate <> "" Then
                dtMarketingExportStartdate = CDate(nMarketingExportStartDate)
                dtToDate.Value = Date.Now
                dtToDate.Checked = True
                dtFromDate.Value = dtMarketingExportStartdate
                dtFromDate.Checked = True
            Else
                dtToDate.Value = Date.Now
                dtToDate.Checked = False
                ' DateAdd by month clamps to the target month's last day, e.g. 31 March gives the
                ' end of February.
                dtFromDate.Value = DateAdd(DateInterval.Month, -1, Date.Now)
                dtFromDate.Checked = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Validates marketing set up
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValidateMarketingSetup()
        Try
            ' Check for marketting suppliers. If not null and has rows then exit
            If Not (mdsSupplier Is Nothing OrElse mdsSupplier.Tables(0) Is Nothing OrElse mdsSupplier.Tables(0).Rows.Count <= 0) Then
                Exit Sub
            End If

            ' Marketing set up is not completed
            mCommon.MsgBox("Marketing supplier and e-business process not setup correctly.", MsgBoxStyle.Information, "salestar connect")

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            Call mCommon.GridStyling(dgvDetails)
            ' Without this, binding a DataTable would add a column for every table column; only
            ' the columns defined below are created.
            dgvDetails.AutoGenerateColumns = False

            ' Later code finds these columns by the names bSelect, InvoiceReference, InvoiceDate,
            ' Customer, Channel, Site, Status and InvoiceTotal, so a name changed here must change
            ' there too.
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("ID", "ID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Invoice Reference", "InvoiceReference", 115, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Invoice Date", "InvoiceDate", 195, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer/Dealer Name", "Customer", 215, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 95, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Site", "Site", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Status", "Status", 115, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            ' The format string puts the session currency symbol before a grouped two-decimal
            ' number.
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Invoice Total", "InvoiceTotal", 85, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "#,#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            ' Widths and headers are set again by name after the columns exist. InvoiceDate ends
            ' at 120 wide, not the 195 passed above.
            dgvDetails.Columns("bSelect").Width = 25
            dgvDetails.Columns("InvoiceReference").Width = 115
            dgvDetails.Columns("InvoiceDate").Width = 120
            dgvDetails.Columns("Customer").Width = 215
            dgvDetails.Columns("Channel").Width = 95
            dgvDetails.Columns("Site").Width = 150
            dgvDetails.Columns("Status").Width = 115
            dgvDetails.Columns("InvoiceTotal").Width = 85

            dgvDetails.Columns("bSelect").HeaderText = ""
            dgvDetails.Columns("InvoiceReference").HeaderText = "Invoice Reference"
            dgvDetails.Columns("InvoiceDate").HeaderText = "Invoice Date"
            dgvDetails.Columns("Customer").HeaderText = "Customer/Dealer Name"
            dgvDetails.Columns("Channel").HeaderText = "Channel"
            dgvDetails.Columns("Site").HeaderText = "Site"
            dgvDetails.Columns("Status").HeaderText = "Status"
            dgvDetails.Columns("InvoiceTotal").HeaderText = "Invoice Total"

        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Binds the status, supplier and site look ups.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindLookUps()
        Try
            ' Status -- 0 ->  Not exported, 1 -> exported 
            Dim dt As New DataTable
            Dim dcStatusID As New DataColumn
            dcStatusID.ColumnName = "StatusID"
            dcStatusID.DataType = Type.GetType("System.Int64")
            dcStatusID.DefaultValue = 0

            Dim dcName As New DataColumn
            dcName.ColumnName = "Name"
            dcName.DataType = Type.GetType("System.String")
            dcName.DefaultValue = ""

            dt.Columns.Add(dcStatusID)
            dt.Columns.Add(dcName)

            Dim dr As DataRow = dt.NewRow
            dr("StatusID") = 0
            dr("Name") = "Not Exported"
            dt.Rows.Add(dr)

            Dim dr1 As DataRow = dt.NewRow
            dr1("StatusID") = 1
            dr1("Name") = "Exported"
            dt.Rows.Add(dr1)

            cboStatus.DataSource = dt
            cboStatus.ValueMember = "StatusID"
            cboStatus.DisplayMember = "Name"


            mdsSupplier = oWS.EBusinessSupplierListBySupplierType(10, cSession.DealerCode)
            ' When no suppliers come back, the combo stays unbound and its SelectedValue is
            ' Nothing, which SaleDataSearch and SendEmails then receive.
            If Not (mdsSupplier Is Nothing OrElse mdsSupplier.Tables(0) Is Nothing OrElse mdsSupplier.Tables(0).Rows.Count <= 0) Then
                cboSupplier.DataSource = mdsSupplier.Tables(0)
                cboSupplier.ValueMember = "SupplierID"
                cboSupplier.DisplayMember = "Name"
            End If


            mdsSite = oWS.SiteList(0, cSession.DealerCode)
            If Not (mdsSite Is Nothing OrElse mdsSite.Tables(0) Is Nothing OrElse mdsSite.Tables(0).Rows.Count <= 0) Then
                cboSite.DataSource = mdsSite.Tables(0)
                cboSite.ValueMember = "SiteID"
                cboSite.DisplayMember = "Name"
                ' Preselects the site the user logged in at, if it is in the list.
                cboSite.SelectedValue = cSession.LogedInSiteID
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns saledata from webservice and binds to grid.
    ''' </summary>
    ''' <param name="ForLoading"></param>
    ''' <remarks></remarks>
    Private Sub getMarketingDataList(ByVal ForLoading As Boolean)
        Try

            ' True loads the logged-in site's data with fixed arguments and leaves the record
            ' count label untouched. False applies the on-screen filters.
            If ForLoading Then
                ' Get all data as soon as form loads
                ds = oWS.SaleDataList(0, False, cSession.LogedInSiteID, cSession.DealerCode)
            Else
                Dim dtfrom As Date
                Dim dtTo As Date
                If dtFromDate.Checked = True Then
                    dtfrom = dtFromDate.Value
                    dtfrom = dtfrom.Date
                Else
                    ' An unticked picker is sent as 1 January 1800; the same date marks "no bound"
                    ' in the order check below.
                    dtfrom = New Date(1800, 1, 1)
                End If
                If dtToDate.Checked = True Then
                    dtTo = dtToDate.Value
                    ' .Date drops the time of day, so the range runs from midnight to midnight.
                    dtTo = dtTo.Date
                Else
                    dtTo = New Date(1800, 1, 1)
                End If


                ' Compares the two dates only when both pickers are ticked. For example, From 10
                ' May and To 2 May stops the search with a message.
                If Not (dtTo = CDate("1800/01/01") Or dtfrom = CDate("1800/01/01")) Then
                    If dtTo < dtfrom Then
                        mCommon.MsgBox("To Date should be greater than From Date", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                End If

                ds = oWS.SaleDataSearch(dtfrom, dtTo, cboStatus.SelectedValue, cboSupplier.SelectedValue, False, cboSite.SelectedValue, cSession.DealerCode)
                ' Throws, and reaches the catch, if the returned set has no tblSaleDataHeader
                ' table.
                lblRecordCount.Text = ds.Tables("tblSaleDataHeader").Rows.Count & " record(s) found"
            End If


            ' Rebinding replaces the grid rows with the new table; the styling below is reapplied
            ' after the binding.
            dgvDetails.DataSource = ds.Tables("tblSaleDataHeader")
            Call mCommon.ShowOnlyThisColumns(dgvDetails, "bSelect", "InvoiceReference", "InvoiceDate", "Customer", "Channel", "Site", "Status", "InvoiceTotal")

            dgvDetails.Columns("InvoiceReference").Width = 115
            dgvDetails.Columns("InvoiceReference").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvDetails.Columns("InvoiceReference").HeaderText = "Invoice Reference"
            dgvDetails.Columns("InvoiceDate").Width = 120
            dgvDetails.Columns("InvoiceDate").HeaderText = "Invoice Date"
            dgvDetails.Columns("Customer").Width = 215
            dgvDetails.Columns("Customer").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgvDetails.Columns("Customer").HeaderText = "Customer/Dealer Name"
            dgvDetails.Columns("InvoiceTotal").Width = 85
            dgvDetails.Columns("InvoiceTotal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvDetails.Columns("InvoiceTotal").HeaderText = "Invoice Total"

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' if marketing data export start date is nothing then before marketing setup is completed. 
            If dtMarketingExportStartdate = DateTime.MaxValue Then
                mCommon.MsgBox("Please setup marketing data export starting date.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' Allow search only if from date >= marketing set up date. 
            If (Not dtFromDate.Checked) OrElse dtFromDate.Value < dtMarketingExportStartdate Then
                mCommon.MsgBox("From date cannot be less than marketing data export starting date.", MsgBoxStyle.Information, "salestar connect")
                dtFromDate.Value = dtMarketingExportStartdate
                dtFromDate.Checked = True
                Exit Sub
            End If

            ' Also called at the end of a successful send, so the grid shows the updated export
            ' status.
            getMarketingDataList(False)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMail.Click
        Try
            If mdsSupplier Is Nothing OrElse mdsSupplier.Tables(0) Is Nothing OrElse mdsSupplier.Tables(0).Rows.Count <= 0 Then
                mCommon.MsgBox("Please setup marketing supplier and e-business process.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' Mails only when the last loaded table has at least one ticked bSelect row.
            If Not (ds Is Nothing OrElse ds.Tables("tblSaleDataHeader") Is Nothing OrElse ds.Tables("tblSaleDataHeader").Select("bSelect =" & 1).Length <= 0) Then
                SendEmails()
            Else
                mCommon.MsgBox("No Records Selected to Mail.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Sends mail with invoice details in a csv file attached.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SendEmails()
        Try
            Dim dsAddress As DataSet
            Dim dsSaleData As DataSet
            Dim sMailFrom As String
            Dim ToField As String
            Dim body As String
            Dim rEmails() As DataRow
            Dim oSiteRows() As DataRow
            Dim SiteId As Integer
            Dim Site As String
            Dim AddressID As Integer
            Dim oRows() As DataRow
            Dim oRow As DataRow


            Try
                ToField = ""
                body = ""
                ' This text grows into the message subject, not the sender: it is passed as the
                ' third MailMessage argument.
                sMailFrom = "Salestar Connect GFK Data Pack "

                ' Takes the site name and ID from the first row of the loaded result. The combo is
                ' used only when nothing is loaded.
                If Not (ds Is Nothing OrElse ds.Tables(0) Is Nothing OrElse ds.Tables(0).Rows.Count <= 0) Then
                    Site = ds.Tables(0).Rows(0)("Site")
                    SiteId = ds.Tables(0).Rows(0)("SiteID")
                Else
                    Site = cboSite.SelectedText
                    SiteId = cboSite.SelectedValue
                End If

                sMailFrom = sMailFrom & Site

                If Not (mdsSite Is Nothing OrElse mdsSite.Tables(0) Is Nothing OrElse mdsSite.Tables(0).Rows.Count <= 0) Then
                    oSiteRows = mdsSite.Tables(0).Select("SiteID =" & SiteId, Nothing, DataViewRowState.CurrentRows)
                End If
                ' The site's AddressID decides whether a postal address is fetched; DBNull or 0
                ' skips the lookup and leaves the body empty apart from the full stop.
                AddressID = IIf(IsDBNull(oSiteRows(0)("AddressID")), 0, oSiteRows(0)("AddressID"))
                If AddressID > 0 Then
                    dsAddress = oWS.AddressList(AddressID, cSession.DealerCode)
                End If

                If Not (dsAddress Is Nothing OrElse dsAddress.Tables(0) Is Nothing OrElse dsAddress.Tables(0).Rows.Count <= 0) Then
                    ToField = IIf(IsDBNull(dsAddress.Tables(0).Rows(0)("FullAddress")), "", dsAddress.Tables(0).Rows(0)("FullAddress"))
                End If
                ' Each comma of the full address becomes a comma and line break, e.g. "Unit
                ' 2,North Road" gives two lines, then a full stop is added.
                body = ToField.Replace(",", "," & vbCrLf)
                body = body & "."


                Me.Cursor = cSession.BusyMousePointer

                ' One pass per supplier row with the selected SupplierID. Each pass rebuilds the
                ' CSV from all ticked invoices and sends it to that row's AddressToSend.
                oRows = mdsSupplier.Tables(0).Select("SupplierID =" & cboSupplier.SelectedValue)
                For Each oRow In oRows
                    Dim strAttchmntFileName As String = ""
                    Dim Header As String = ""
                    Dim strEmail As String = ""
                    Dim strName As String = ""
                    Dim strPassword As String = ""
                    Dim strDomain As String = ""
                    Dim lngPort As Integer = 0
                    Dim objStreamWriter As System.IO.StreamWriter = Nothing
                    Dim intAttempt As Integer = 0
                    Dim nTimeOut As Integer = 100000
                    Dim bSSL As Boolean = False

                    ' SMTP timeout in milliseconds; 100000 when the supplier row leaves it null.
                    nTimeOut = IIf(IsDBNull(oRow("TimeOut")), 100000, oRow("TimeOut"))
                    Dim addressToSend As String = oRow("AddressToSend") & ""
                    Dim dealerIdentifier As String = oRow("DealerIdentifier") & ""

                    ' Concatenating with "" turns DBNull into an empty string, so the blank checks
                    ' below catch unset company mail settings.
                    strEmail = cSession.CompanyData.Tables(0).Rows(0).Item("OutgoingServer") & ""
                    strName = cSession.CompanyData.Tables(0).Rows(0).Item("EmailSender") & ""
                    strPassword = cSession.CompanyData.Tables(0).Rows(0).Item("PassWord") & ""
                    strDomain = cSession.CompanyData.Tables(0).Rows(0).Item("Domain") & ""
                    lngPort = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0).Item("Port")), 0, cSession.CompanyData.Tables(0).Rows(0).Item("Port"))
                    bSSL = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0).Item("bSSL")), False, cSession.CompanyData.Tables(0).Rows(0).Item("bSSL"))

                    ' Any missing setting leaves the whole method, not just this pass, and the
                    ' Finally restores the cursor.
                    If strEmail.Trim = "" Then
                        mCommon.MsgBox("Outgoing mail server is not provided.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                    If addressToSend.Trim = "" Then
                        mCommon.MsgBox("Address to send is not Provided.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If

                    If strName.Trim = "" Then
                        mCommon.MsgBox("E-Mail sender is not Provided.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If


                    'Get File Name for CSV File
                    strAttchmntFileName = Application.StartupPath.ToString & "\" & "Sales Data" & ".csv"

                    ' Get invoice id seleceted
                    rEmails = ds.Tables("tblSaleDataHeader").Select("bSelect =" & 1)
                    Dim strInvoiceID As String = ""
                    If Not (rEmails Is Nothing OrElse rEmails.Length <= 0) Then
                        Dim da As DataRow
                        For Each da In rEmails
                            Dim nInvoiceID As Integer = IIf(IsDBNull(da("InvoiceID")), 0, da("InvoiceID"))
                            ' Each ID gets a trailing comma, e.g. IDs 12 and 15 give "12,15,". The
                            ' Substring below strips the last comma to give "12,15".
                            strInvoiceID = strInvoiceID & nInvoiceID.ToString & ","
                        Next
                    End If

                    strInvoiceID = strInvoiceID.Substring(0, strInvoiceID.Length - 1)

                    dsSaleData = oWS.SaleDataListForSeletedInvoices(strInvoiceID, cSession.DealerCode)
                    If Not (dsSaleData Is Nothing OrElse dsSaleData.Tables(0) Is Nothing OrElse dsSaleData.Tables(1) Is Nothing OrElse dsSaleData.Tables(0).Rows.Count <= 0 OrElse dsSaleData.Tables(1).Rows.Count <= 0) Then

                        Dim dr As DataRow
                        ' Ticks every returned sale line so the Select below picks them all. This
                        ' also makes the changes that GetChanges sends back after the mail.
                        For Each dr In dsSaleData.Tables("tblSaleData").Rows
                            If IIf(IsDBNull(dr("bSelect")), False, dr("bSelect")) = False Then
                                dr("bSelect") = True
                            End If
                        Next

                        For Each dr In dsSaleData.Tables("tblSaleDataHeader").Rows
                            ' Headers not yet exported get the flag and the current time. Ones
                            ' already flagged keep their earlier ExportedDate.
                            If IIf(IsDBNull(dr("bExportedToGFK")), False, dr("bExportedToGFK")) = False Then
                                dr("bExportedToGFK") = True
                                dr("ExportedDate") = DateTime.Now
                            End If
                        Next
                    End If


                    'build body for the email from sales data records
                    Dim rFields() As DataRow
                    rFields = dsSaleData.Tables("tblSaleData").Select("bSelect =" & 1)
                    If Not (rFields Is Nothing OrElse rFields.Length <= 0) Then

                        Dim dc As DataColumn
                        For Each dc In dsSaleData.Tables("tblSaleData").Columns
                            ' Leaves out four fixed columns. Option Compare Text makes these name
                            ' tests case-insensitive.
                            If dc.ColumnName <> "InvoiceID" AndAlso dc.ColumnName <> "bSelect" AndAlso dc.ColumnName <> "Status" AndAlso dc.ColumnName <> "SiteID" Then
                                Dim sColumnName As String = dc.ColumnName
                                ' A trailing 1 is cut from header names only, e.g. Model1 is
                                ' written as Model. Every header entry, like every data value, is
                                ' followed by a comma.
                                If sColumnName.EndsWith("1") Then
                                    sColumnName = sColumnName.Substring(0, sColumnName.Length - 1)
                                End If
                                Header = Header & sColumnName & ","
                            End If
                        Next

                        Header = Header & vbCrLf

                        Dim dw As DataRow
                        For Each dw In rFields
                            Dim I As Integer
                            ' Data starts at ordinal 4, which assumes the four skipped columns are
                            ' the first four; only then do header and values line up. Values holding
                            ' commas, quotes or line breaks are quoted, and each line ends with a
                            ' comma like the header.
                            For I = 4 To dsSaleData.Tables("tblSaleData").Columns.Count - 1
                                Header = Header + CsvField(CStr(IIf(IsDBNull(dw(I)), "", dw(I).ToString))) + ","
                            Next
                            Header = Header & vbCrLf
                        Next

                    End If

                    ' Deleting and recreating the file means no rows from an earlier pass remain.
                    If My.Computer.FileSystem.FileExists(strAttchmntFileName) Then
                        My.Computer.FileSystem.DeleteFile(strAttchmntFileName)
                    End If
                    objStreamWriter = System.IO.File.CreateText(strAttchmntFileName) 'So it can be opened on your local system
                    objStreamWriter.Write(Header)
                    objStreamWriter.Flush()
                    ' The writer must be closed before the Attachment below opens the same file.
                    If Not objStreamWriter Is Nothing Then
                        objStreamWriter.Close()
                    End If

                    'In order to send email data
                    Call MailIniSetup()
                    Dim netcredantial As New System.Net.NetworkCredential
                    If Not strPassword.Trim = "" Then
                        netcredantial.Password = strPassword
                    End If
                    ' The sender setting serves both as the login user name and as the From
                    ' address of the message.
                    netcredantial.UserName = strName
                    If Not strDomain.Trim = "" Then
                        netcredantial.Domain = strDomain
                    End If

                    Dim mailClient As System.Net.Mail.SmtpClient
                    ' A port of 0 uses the constructor that takes only the host, leaving the port
                    ' to the SmtpClient default.
                    If lngPort = 0 Then
                        mailClient = New System.Net.Mail.SmtpClient(strEmail)
                    Else
                        mailClient = New System.Net.Mail.SmtpClient(strEmail, lngPort)
                    End If
                    mailClient.Credentials = netcredantial
                    mailClient.Timeout = nTimeOut
                    If bSSL Then
                        mailClient.EnableSsl = True
                    End If
                    Dim securityProtocol As String
                    securityProtocol = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0).Item("securityprotocol")), "", cSession.CompanyData.Tables(0).Rows(0).Item("securityprotocol"))
                    If Not securityProtocol Is Nothing AndAlso securityProtocol <> "" Then
                        ' The stored text is read as the integer value of a SecurityProtocolType
                        ' and set process-wide for all later connections. Non-numeric text throws
                        ' into the outer catch.
                        System.Net.ServicePointManager.SecurityProtocol = Convert.ToInt32(securityProtocol)
                    End If

                    If Header.Length > 0 Then
                        ' MailMessage takes from, to, subject and body in that order, so sMailFrom
                        ' is the subject. The body is set on the next lines.
                        Dim MailMsg As New System.Net.Mail.MailMessage(strName, addressToSend.Trim, sMailFrom, "")
                        MailMsg.Priority = System.Net.Mail.MailPriority.High
                        MailMsg.Attachments.Add(New System.Net.Mail.Attachment(strAttchmntFileName))
                        MailMsg.Body = " " + Site + vbCrLf + " " + body
                        Try
                            'send the email
                            mailClient.Send(MailMsg)
                            mCommon.MsgBox("Your e-mail has been successfully sent!", MsgBoxStyle.Information, "salestar connect")
                            ' Runs only after Send succeeds. GetChanges holds just the rows
                            ' modified above, so the export flags are saved only for mail that
                            ' went out.
                            oWS.InvoiceUpdateMarketingStatus(dsSaleData.GetChanges, cSession.DealerCode)
                            Call btnSearch_Click(Nothing, Nothing)
                            ' Disposing the message releases the attachment's hold on the CSV
                            ' file, so the next pass can delete it.
                            MailMsg.Dispose()
                            MailMsg = Nothing
                            mailClient = Nothing
                        Catch ex As Exception
                            ' On a failed send, the message is still disposed to free the file. No
                            ' status is written back, and the loop moves on to the next supplier
                            ' row.
                            MailMsg.Dispose()
                            MailMsg = Nothing
                            mailClient = Nothing
                            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
                        End Try
                    End If
                Next
            Catch ex As Exception
                Me.Cursor = cSession.NormalMousePointer
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
                Exit Sub
            End Try
        Finally
            ' Runs on every exit, including the early Exit Sub returns inside the loop, so the
            ' busy cursor never stays on.
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Function MailIniSetup() As Boolean
        Try
            Dim oServices() As System.ServiceProcess.ServiceController = System.ServiceProcess.ServiceController.GetServices
            Dim oService As System.ServiceProcess.ServiceController = Nothing
            Dim bFound As Boolean = False

            For Each oService In oServices
                ' Matches the Windows service whose name, lowercased, is smtpsvc. The loop stops
                ' at the first match, so oService refers to it below.
                If oService.ServiceName.ToLower = "smtpsvc" Then
                    bFound = True
                    Exit For
                End If
            Next

            If bFound = False Then
                mCommon.MsgBox("You do not have SMTP Service installed on this machine. Please check the Readme file for information on how to install SMTP Service.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If

            ' Start only requests the service start and does not wait for it to reach Running
            ' before returning True.
            If Not oService.Status = System.ServiceProcess.ServiceControllerStatus.Running Then
                Try
                    oService.Start()
                    Return True
                Catch
                    mCommon.MsgBox("There was an error when attempting to start SMTP Service. Please consult the Readme file for more information.", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End Try
            End If

            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Exit Function
        End Try
    End Function

    Private Function CsvField(ByVal sValue As String) As String
        ' A value is quoted only if it holds a comma, a double quote, CR or LF, and inner quotes
        ' are doubled. For example, a,b becomes "a,b" and say "hi" becomes "say ""hi""", while
        ' plain text passes through unchanged.
        If sValue.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & sValue.Replace("""", """""") & """"
        End If
        Return sValue
    End Function

    ''' <summary>
    ''' Closes the form without saving anything; ticks and loaded results live only in this form's
    ''' fields.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
