' Lets the user choose a site, channel, cash back status and an optional date range, then shows a
' summary of matching cash back payments and writes the detailed rows to an .xls workbook.
' Searching calls SearchConnection without details, locks the filter panel and enables Export.
' Export calls SearchConnection again with details, creates a worksheet through the Jet OLE DB
' Excel provider and inserts one row per record. Undo, which is also clicked after a successful
' export, unlocks the filters and resets them. SearchConnection sets miExportingStatus, and that
' value decides which optional columns the export writes. Option Compare Text makes string
' comparisons case-insensitive, including the Select Case on the status text.
Option Compare Text

Imports Calritro.View.Common

Public Class frmCashBackExport

#Region "Declarations"
    ''' <summary>
    ''' Holds the summary result of the last search; only its first row is read.
    ''' </summary>
    Dim mdsSearch As DataSet
    ''' <summary>
    ''' Lookup tables from the service; BindLookups reads tblSite and tblChannel from it.
    ''' </summary>
    Dim mdsLookups As DataSet
    ''' <summary>
    ''' Detailed rows for the export, fetched again at export time with bWithDetails True.
    ''' </summary>
    Dim mdsExport As DataSet
    ''' <summary>
    ''' Record count from the last search that returned a row; Export refuses to run while it is
    ''' zero.
    ''' </summary>
    Dim miCount As Integer
    ''' <summary>
    ''' 1 = Outstanding, 2 = Paid, 3 = Stopped. Only SearchConnection sets it, and ExportToExcel
    ''' uses it to choose the optional columns and their placeholders.
    ''' </summary>
    Dim miExportingStatus As Integer
    ''' <summary>
    ''' Lower-case status word that is placed in the summary label, such as "due" for Outstanding.
    ''' </summary>
    Dim msStatus As String
    ''' <summary>
    ''' True while the combos are being bound, so the cmbSite change handler ignores the events that
    ''' binding raises.
    ''' </summary>
    Dim mbLoading As Boolean
#End Region

#Region "Form Events"
    ''' <summary>
    ''' LoadLookups must run before BindLookups because binding reads the tables that LoadLookups
    ''' fills. Export stays disabled until a search has run.
    ''' </summary>
    Private Sub frmCashBackExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mbLoading = True
            LoadLookups()
            BindLookups()
            btnExport.Enabled = False
            mbLoading = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim dTotal As Decimal
            Dim iCount As Integer
            Dim dr As DataRow

            ' The site handler sets channel 0 when a site has no active channel 1 or 2, so this
            ' check stops a search for that site.
            If cmbChannel.SelectedValue = 0 Then
                mCommon.MsgBox("Selected site is not valid for cash back export operation.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            btnSearch.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            lblCount.Text = ""

            mdsSearch = New DataSet
            ' An unchecked date picker sends 1 Jan 1800 in place of a date. Passing False asks for
            ' the aggregated row only. SearchConnection also sets msStatus here, which the label
            ' below needs.
            mdsSearch = SearchConnection(cmbSite.SelectedValue, cmbChannel.SelectedValue, IIf(dtpDateFrom.Checked, dtpDateFrom.Value.Date, "01/01/1800"), IIf(dtpDateTo.Checked, dtpDateTo.Value.Date, "01/01/1800"), False)

            If mdsSearch.Tables(0).Rows.Count > 0 Then
                iCount = 0
                dTotal = 0

                ' A null sum or count falls back to 0.
                dr = mdsSearch.Tables(0).Rows(0)
                If Not IsDBNull(dr("SumOfAmount")) Then
                    dTotal = dr("SumOfAmount")
                End If
                If Not IsDBNull(dr("RecCount")) Then
                    iCount = dr("RecCount")
                End If
                miCount = iCount
                ' Example: status Paid, a total of 1234.5, 3 records and symbol "£" give "Total
                ' cash back paid amount is £1234.50 for 3 payments." The "#0.00" format adds no
                ' thousands separator.
                lblSearch.Text = mCommon.TranslateText("Total cash back", "") & " " & msStatus & " " & mCommon.TranslateText("amount is", "") & " " & Format(dTotal, cSession.CurrencySymbol & "#0.00") & " " & mCommon.TranslateText("for", "") & " " & CStr(iCount) & " " & mCommon.TranslateText("payments.", "")
            Else
                lblSearch.Text = ""
            End If
            ' Locking the filters matters because Export repeats the query from the current
            ' control values and must match what was summarised.
            pnlHeader.Enabled = False
            btnExport.Enabled = True

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
            btnSearch.Enabled = True
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            If miCount > 0 Then
                ExportToExcel()
            Else
                mCommon.MsgBox("No records to export.", MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the form to its filter-editing state. ExportToExcel also clicks this button after a
    ''' successful export.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUndo.Click
        Try
            pnlHeader.Enabled = True
            btnExport.Enabled = False
            lblSearch.Text = ""
            ClearSavedSearch()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Choosing "All" (value 0) lets the user pick any listed channel. Choosing a specific site
    ''' forces the channel to that site's first active channel 1 or 2 and locks the channel combo.
    ''' Channel 6 can therefore only be chosen with "All".
    ''' </summary>
    Private Sub cmbSite_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSite.SelectedValueChanged
        Try
            If mbLoading Then Exit Sub
            If cmbSite.SelectedValue = 0 Then
                cmbChannel.Enabled = True
            Else
                Dim mdsSiteChannels As DataSet
                Dim drSiteChannels() As DataRow

                mdsSiteChannels = New DataSet
                ' Channels are fetched per site and dealer on every site change.
                mdsSiteChannels.Merge(Common.oWS.SiteChannelList(cmbSite.SelectedValue, 0, cSession.DealerCode))

                If mdsSiteChannels.Tables(0).Rows.Count > 0 Then
                    ' Only active rows for channel 1 or 2 qualify. When several match, the first
                    ' row returned wins.
                    drSiteChannels = mdsSiteChannels.Tables(0).Select("bActive=1 AND (ChannelID = 1 OR ChannelID = 2)")
                    If drSiteChannels.Length > 0 Then
                        cmbChannel.SelectedValue = drSiteChannels(0)("ChannelID")
                    Else
                        mCommon.MsgBox("Selected site is not valid for cash back export operation.", MsgBoxStyle.Information, "salestar connect")
                        cmbChannel.SelectedValue = 0
                    End If
                Else
                    mCommon.MsgBox("No active channels for selected site", MsgBoxStyle.Information, "salestar connect")
                    cmbChannel.SelectedValue = 0
                End If

                cmbChannel.Enabled = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Maps the status combo's translated text to a status code and label word, then calls the
    ''' service. If no case matches, msStatus stays empty and miExportingStatus keeps its previous
    ''' value.
    ''' </summary>
    Private Function SearchConnection(ByVal iSiteID As Integer, ByVal iChannelID As Integer, ByVal dDateFrom As Date, ByVal dDateTo As Date, ByVal bWithDetails As Boolean) As DataSet
        Try
            msStatus = ""
            Select Case cmbStatus.SelectedItem.ToString
                Case mCommon.TranslateText("Outstanding", "")
                    miExportingStatus = 1
                    msStatus = "due"
                Case mCommon.TranslateText("Paid", "")
                    miExportingStatus = 2
                    msStatus = "paid"
                Case mCommon.TranslateText("Stopped", "")
                    miExportingStatus = 3
                    msStatus = "stopped"
            End Select
            ' The dealer code from the session scopes every query. Site 0 is passed through
            ' unchanged for the "All" choice.
            Return Common.oWS.CashBackExport(miExportingStatus, iSiteID, iChannelID, dDateFrom, dDateTo, bWithDetails, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' If the service call fails, the error is shown and mdsLookups stays an empty DataSet.
    ''' BindLookups then fails on the missing table and shows its own message.
    ''' </summary>
    Private Sub LoadLookups()
        Try
            mdsLookups = New DataSet
            mdsLookups.Merge(Common.oWS.CashBackExportLoadLookups(cSession.DealerCode))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub BindLookups()
        Try

            Dim dtSites As DataTable
            Dim drAll As DataRow
            Dim cbo As ComboBox
            Dim dt As DataTable
            Dim dRow As DataRow

            ' The site table is copied so that inserting the "All" row leaves the lookup table
            ' unchanged.
            dtSites = mdsLookups.Tables("tblSite").Copy
            drAll = dtSites.NewRow
            drAll("SiteID") = 0
            drAll("Name") = mCommon.TranslateText("<< All >>", "")
            ' The "All" row sits at index 0 with SiteID 0. Selecting index 0 while mbLoading is
            ' set does not trigger the site handler.
            dtSites.Rows.InsertAt(drAll, 0)

            With cmbSite
                .DisplayMember = "Name"
                .ValueMember = "SiteID"
                .DataSource = dtSites.DefaultView
                .SelectedIndex = 0
            End With

            dt = mdsLookups.Tables("tblChannel")
            ' Delete only marks an unchanged row, and AcceptChanges then removes the marked rows,
            ' so the loop keeps channels 1, 2 and 6 without shrinking the collection while it is
            ' walked. This trims the lookup table itself, not a copy.
            For Each dRow In dt.Rows
                If Not (dRow("ChannelID") = 1 Or dRow("ChannelID") = 2 Or dRow("ChannelID") = 6) Then
                    dRow.Delete()
                End If
            Next
            dt.AcceptChanges()

            cbo = cmbChannel
            With cbo
                .DisplayMember = "Name"
                .ValueMember = "ChannelID"
                .DataSource = dt
            End With
            cbo = Nothing


            With cmbStatus.Items
                ' The status items are the same translated strings that SearchConnection compares
                ' against, so the two must stay in step.
                .AddRange(New Object() {mCommon.TranslateText("Outstanding", ""), mCommon.TranslateText("Paid", ""), mCommon.TranslateText("Stopped", "")})
            End With

            ' Outstanding is the default status, which SearchConnection maps to code 1.
            cmbStatus.SelectedItem = mCommon.TranslateText("Outstanding", "")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Setting the site to 0 with mbLoading False runs the site handler, which re-enables the
    ''' channel combo before the channel is reset to 1. The dates are set to today and then
    ''' unchecked, so the next search sends the 1800 date.
    ''' </summary>
    Private Sub ClearSavedSearch()
        Try
            cmbStatus.SelectedItem = mCommon.TranslateText("Outstanding", "")
            cmbSite.SelectedValue = 0
            cmbChannel.SelectedValue = 1
            dtpDateFrom.Value = Date.Today
            dtpDateTo.Value = Date.Today

            dtpDateFrom.Checked = False
            dtpDateTo.Checked = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' The connection and command are declared outside Try so that Finally can dispose them on
    ''' success, failure or cancel.
    ''' </summary>
    Private Sub ExportToExcel()
        Dim cnnConnection As New OleDb.OleDbConnection
        Dim excelCmd As New OleDb.OleDbCommand
        Try
            Dim strFileName As String
            Dim strSheetName As String

            Dim sFile As String

            Dim strCustomerName As String
            Dim strAddress As String
            Dim strPhoneNum As String
            Dim strDueDate As String
            Dim strPaidDate As String
            Dim strAmount As String
            Dim strStatus As String
            Dim strVoucherNumber As String
            Dim strSaleOrderRef As String
            Dim strIssuedDate As String
            Dim strSalePerson As String
            Dim strSite As String
            Dim strEquipment As String
            Dim strTariff As String
            Dim strComment As String
            Dim strStopComment As String

            Dim sSQLString As String

            Dim drExportRow As DataRow

            ProgressBar1.Show()
            Me.Cursor = Cursors.WaitCursor

            ' The suggested name is the status text, "CashBack" and today's date as day,
            ' abbreviated month and four-digit year, for example PaidCashBack followed by that
            ' date and ".xls".
            strFileName = cmbStatus.SelectedItem.ToString & "CashBack" & Format(Date.Today, "ddMMMyyyy") & ".xls"
            strSheetName = "Sheet1"

            Dim sfdChequesExport As SaveFileDialog = New SaveFileDialog
            With sfdChequesExport
                .Title = "Save File As..."
                .FileName = strFileName
                .Filter = "XLS (*.xls)|*.xls"
                .AddExtension = True
                .FilterIndex = 0
            End With
            ' Cancelling leaves the method here. Finally still restores the cursor and hides the
            ' progress bar.
            If sfdChequesExport.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            sFile = sfdChequesExport.FileName

            ' Any existing file at the chosen path is deleted, so the sheet is created in a new
            ' workbook.
            If My.Computer.FileSystem.FileExists(sFile) Then
                Kill(sFile)
            End If

            mdsExport = New DataSet
            ' The search is repeated with details, using the control values that the locked panel
            ' has kept unchanged since the summary.
            mdsExport = SearchConnection(cmbSite.SelectedValue, cmbChannel.SelectedValue, IIf(dtpDateFrom.Checked, dtpDateFrom.Value.Date, "01/01/1800"), IIf(dtpDateTo.Checked, dtpDateTo.Value.Date, "01/01/1800"), True)

            cnnConnection.ConnectionString = "Data Source=" & sFile & ";Provider=Microsoft.Jet.OLEDB.4.0;Extended Properties=Excel 8.0;"
            excelCmd.Connection = cnnConnection
            cnnConnection.Open()

            ' Each column name is a translated string with spaces and hyphens changed to
            ' underscores, and every column is a string. Outstanding gives 13 columns. Paid adds
            ' Paid_Due and Comment for 15, and Stopped adds Stop_Comment for 14.
            excelCmd.CommandText = "CREATE TABLE  [" & strSheetName & "] ( " & mCommon.TranslateText("Customer_Name", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Address", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Phone_Number", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Date_Due", "").Replace(" ", "_").Replace("-", "_") & " string,"
            If miExportingStatus = 2 Then excelCmd.CommandText &= mCommon.TranslateText("Paid_Due", "").Replace(" ", "_").Replace("-", "_") & " string,"
            excelCmd.CommandText &= mCommon.TranslateText("Amount", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Status", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Voucher_Number", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Sale_Order_Reference", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Issued_Date", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Sale_Person", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Site", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Equipment", "").Replace(" ", "_").Replace("-", "_") & " string," & mCommon.TranslateText("Tariff", "").Replace(" ", "_").Replace("-", "_") & " string"
            If miExportingStatus = 2 Then excelCmd.CommandText &= "," & mCommon.TranslateText("Comment", "").Replace(" ", "_").Replace("-", "_") & " string"
            If miExportingStatus = 3 Then excelCmd.CommandText &= "," & mCommon.TranslateText("Stop_Comment", "").Replace(" ", "_").Replace("-", "_") & " string"
            excelCmd.CommandText &= ");"

            ' Running the CREATE TABLE command creates the worksheet that the inserts fill.
            excelCmd.ExecuteNonQuery()

            For Each drExportRow In mdsExport.Tables(0).Rows
                strCustomerName = ""
                strAddress = ""
                strPhoneNum = ""
                strDueDate = ""
                strPaidDate = ""
                strAmount = ""
                strStatus = ""
                strVoucherNumber = ""
                strSaleOrderRef = ""
                strIssuedDate = ""
                strSalePerson = ""
                strSite = ""
                strEquipment = ""
                strTariff = ""
                strComment = ""
                strStopComment = ""

                excelCmd.CommandType = CommandType.Text
                ' The insert names the sheet with a trailing "$". Its column list must repeat the
                ' CREATE TABLE order exactly, because the placeholders below are matched by
                ' position, not by parameter name.
                sSQLString = "INSERT INTO [" & strSheetName & "$] (" & mCommon.TranslateText("Customer_Name", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Address", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Phone_Number", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Date_Due", "").Replace(" ", "_").Replace("-", "_") & ","
                If miExportingStatus = 2 Then sSQLString &= mCommon.TranslateText("Paid_Due", "").Replace(" ", "_").Replace("-", "_") & ","
                sSQLString &= mCommon.TranslateText("Amount", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Status", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Voucher_Number", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Sale_Order_Reference", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Issued_Date", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Sale_Person", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Site", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Equipment", "").Replace(" ", "_").Replace("-", "_") & "," & mCommon.TranslateText("Tariff", "").Replace(" ", "_").Replace("-", "_")
                If miExportingStatus = 2 Then sSQLString &= "," & mCommon.TranslateText("Comment", "").Replace(" ", "_").Replace("-", "_")
                If miExportingStatus = 3 Then sSQLString &= "," & mCommon.TranslateText("Stop_Comment", "").Replace(" ", "_").Replace("-", "_")
                sSQLString &= ") VALUES ("

                ' Apostrophes are removed from these text fields before the values are passed as
                ' parameters.
                strCustomerName = drExportRow("Customer").ToString.Replace("'", String.Empty)
                strAddress = drExportRow("CustomerAddress").ToString.Replace("'", String.Empty)
                ' These four fields are read through ToString, so a null value is written as an
                ' empty string.
                strPhoneNum = drExportRow("PhoneNumber").ToString
                ' Dates are written as dd/MM/yyyy text, and a null date becomes an empty string.
                If IsDBNull(drExportRow("DueDate")) Then
                    strDueDate = ""
                Else
                    strDueDate = Format(drExportRow("DueDate"), "dd/MM/yyyy")
                End If
                If IsDBNull(drExportRow("PaidDate")) Then
                    strPaidDate = ""
                Else
                    strPaidDate = Format(drExportRow("PaidDate"), "dd/MM/yyyy")
                End If
                If IsDBNull(drExportRow("Amount")) Then
                    strAmount = ""
                Else
                    ' The amount uses the same currency format as the summary label.
                    strAmount = Format(drExportRow("Amount"), cSession.CurrencySymbol & "#0.00")
                End If
                strStatus = drExportRow("Status").ToString
                strVoucherNumber = drExportRow("VoucherNumber").ToString
                strSaleOrderRef = drExportRow("SaleOrderRef").ToString
                If IsDBNull(drExportRow("IssuedDate")) Then
                    strIssuedDate = ""
                Else
                    strIssuedDate = Format(drExportRow("IssuedDate"), "dd/MM/yyyy")
                End If
                strSalePerson = drExportRow("Employee").ToString.Replace("'", String.Empty)
                strSite = drExportRow("SiteName").ToString.Replace("'", String.Empty)
                strEquipment = drExportRow("Equipment").ToString.Replace("'", String.Empty)
                strTariff = drExportRow("Tariff").ToString.Replace("'", String.Empty)
                ' Comment and StopComment are read for every row, so the detail result must
                ' contain both columns even when the status writes neither.
                strComment = drExportRow("Comment").ToString.Replace("'", String.Empty)
                strStopComment = drExportRow("StopComment").ToString.Replace("'", String.Empty)

                ' The command is reused for each row, so the previous row's parameters are cleared
                ' first.
                excelCmd.Parameters.Clear()
                ' Placeholders and parameters are added together in column order. For Paid this
                ' gives 4 + 1 + 9 + 1 = 15, which matches the 15 columns created.
                sSQLString &= "?,?,?,?,"
                excelCmd.Parameters.AddWithValue("@CustomerName", strCustomerName)
                excelCmd.Parameters.AddWithValue("@Address", strAddress)
                excelCmd.Parameters.AddWithValue("@PhoneNum", strPhoneNum)
                excelCmd.Parameters.AddWithValue("@DueDate", strDueDate)
                If miExportingStatus = 2 Then
                    sSQLString &= "?,"
                    excelCmd.Parameters.AddWithValue("@PaidDate", strPaidDate)
                End If
                sSQLString &= "?,?,?,?,?,?,?,?,?"
                excelCmd.Parameters.AddWithValue("@Amount", strAmount)
                excelCmd.Parameters.AddWithValue("@Status", strStatus)
                excelCmd.Parameters.AddWithValue("@VoucherNumber", strVoucherNumber)
                excelCmd.Parameters.AddWithValue("@SaleOrderRef", strSaleOrderRef)
                excelCmd.Parameters.AddWithValue("@IssuedDate", strIssuedDate)
                excelCmd.Parameters.AddWithValue("@SalePerson", strSalePerson)
                excelCmd.Parameters.AddWithValue("@Site", strSite)
                excelCmd.Parameters.AddWithValue("@Equipment", strEquipment)
                excelCmd.Parameters.AddWithValue("@Tariff", strTariff)
                If miExportingStatus = 2 Then
                    sSQLString &= ",?"
                    excelCmd.Parameters.AddWithValue("@Comment", strComment)
                End If
                If miExportingStatus = 3 Then
                    sSQLString &= ",?"
                    excelCmd.Parameters.AddWithValue("@StopComment", strStopComment)
                End If
                sSQLString &= ");"

                excelCmd.CommandText = sSQLString
                excelCmd.ExecuteNonQuery()
            Next

            ProgressBar1.Hide()
            MessageBox.Show("Successfully exported.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Clicking Undo after success unlocks and resets the filters and disables Export
            ' again.
            btnUndo.PerformClick()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Disposing the connection also closes it, whether the export finished, failed or was
            ' cancelled.
            cnnConnection.Dispose()
            excelCmd.Dispose()
            Me.Cursor = Cursors.Default
            ProgressBar1.Hide()
        End Try
    End Sub
#End Region


End Class
