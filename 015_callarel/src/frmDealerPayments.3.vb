' Sets up the two grids on the dealer payments form and handles three actions: settling the
' current dealer in a separate dialog, printing a remittance advice for ticked BACS rows, and
' loading company details. formatgrids builds the column sets that the handlers later read by
' name, such as "Selected" and "DealerID". The handlers work on shared class state (dsSearchDate,
' tblRemittanceList, rptRemitList and the company fields), so those must be filled before the
' buttons are used. Option Compare Text makes VB string comparisons in this file case-insensitive,
' including the form-name check in the settle handler.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmDealerPayments
    Inherits frmBase

#Region "Screen designs setup"
    ''' <summary>
    ''' Rebuilds both grids from scratch; clearing the columns first means a repeated call does not
    ''' stack duplicate columns. The second argument of each AddDataGridViewColumn call is the name
    ''' that later code looks cells up by, so renaming one breaks those lookups.
    ''' </summary>
    Private Sub formatgrids()
        'Format the grid
        GridStyling(dgvResults)
        GridStyling(dgvBACSpayments)

        dgvResults.Columns.Clear()
        dgvBACSpayments.Columns.Clear()

        dgvResults.Columns.Add(AddDataGridViewColumn("Select", "Selected", 60, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("Bank Details", "BankDtlExsist", 60, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("Dealer", "Dealer", 230, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("Last Statement Date", "LastAccountStatementPrintDate", 80, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        ' The format is the session currency symbol followed by "##0.#0", so 1234.5 shows as the
        ' symbol then 1234.50, and 0 shows as the symbol then 0.00, with no thousands separator.
        dgvResults.Columns.Add(AddDataGridViewColumn("To Be Paid", "ToBePaid", 90, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("Current Account Balance", "CurAccBal", 90, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

        'Hide these columns
        dgvResults.Columns.Add(AddDataGridViewColumn("DealerID", "DealerID", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("CustomerReference", "CustomerReference", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("AccountNumber", "AccountNumber", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("BBMNumber", "BBMNumber", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("BankSortCode", "BankSortCode", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("ExternalReference", "ExternalReference", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("AddressLine1", "AddressLine1", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("AddressLine2", "AddressLine2", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("AddressLine3", "AddressLine3", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("AddressLine4", "AddressLine4", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("CustomerFullAddress", "CustomerFullAddress", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("State", "State", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("Country", "Country", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("City", "City", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("PostCode", "PostCode", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("AccountCode", "AccountCode", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("AccountCode", "AccountCode", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
        dgvResults.Columns.Add(AddDataGridViewColumn("bonstop", "bonstop", 0, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

        'BACS grid columns 

        dgvBACSpayments.Columns.Add(AddDataGridViewColumn("Select", "Selected", 60, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvBACSpayments.Columns.Add(AddDataGridViewColumn("Dealer", "Dealer", 441, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvBACSpayments.Columns.Add(AddDataGridViewColumn("BACS Payment Amount", "BACSpayAmt", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        'Hide these columns
        dgvBACSpayments.Columns.Add(AddDataGridViewColumn("DealerID", "DealerID", 40, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvBACSpayments.Columns.Add(AddDataGridViewColumn("AccountNumber", "AccountNumber", 40, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvBACSpayments.Columns.Add(AddDataGridViewColumn("DealerReference", "DealerReference", 40, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvBACSpayments.Columns.Add(AddDataGridViewColumn("BBMnumber", "BBMnumber", 40, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        dgvBACSpayments.Columns.Add(AddDataGridViewColumn("SortCode", "SortCode", 40, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        ' This grid's extra columns are added with width 40 and the visible flag set, then hidden
        ' here by name, so each name passed must match the second argument used above, e.g.
        ' "BBMnumber".
        HideThisColumns(dgvBACSpayments, "DealerID", "DealerReference", "AccountNumber", "BBMnumber", "SortCode")
    End Sub

#End Region

    ''' <summary>
    ''' Opens the settle-invoice dialog for the dealer on the current row, refreshes the list
    ''' afterwards and updates the count label. Any exception, including a DealerID with no matching
    ''' data row, is shown in an error box.
    ''' </summary>
    Private Sub btnPayUsingOtherMethods_Click(sender As Object, e As EventArgs) Handles btnPayUsingOtherMethods.Click
        Try
            If dgvResults.Rows.Count = 0 Then
                MsgBox("The payment list is empty.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' When the select checkbox is disabled the handler returns without any message.
            If chkSelect.Enabled = False Then Exit Sub

            Dim bIsOpen As Boolean = False

            ' Only one settle-invoice window may be open at a time: if a form owned by
            ' SalestarOwner has the same Name as that form type, its caption is shown and the
            ' handler stops.
            For Each frm As Form In SalestarOwner.OwnedForms
                If frmSettleStandedInvoice.Name = frm.Name Then
                    MsgBox("Please close '" & frm.Text & "' to use this option.", MsgBoxStyle.Information, "salestar connect")
                    bIsOpen = True
                    Exit Sub
                End If
            Next

            If dgvResults.CurrentRow IsNot Nothing Then
                Dim oSettle As New frmSettleStandedInvoice

                oSettle.SalestarOwner = SalestarOwner
                ' Builds a filter such as "DealerID=42" from the hidden DealerID cell and takes
                ' the first match; an empty result makes index 0 throw, which the Catch reports.
                oSettle.Customer = dsSearchDate.Tables(0).Select("DealerID=" & dgvResults.CurrentRow.Cells("DealerID").Value)(0)
                oSettle.FromDealerPayment = True
                ' SendKeys.Send queues a Right-arrow keystroke that is delivered to the active
                ' window once messages are processed again, which happens after the modal dialog
                ' below opens.
                SendKeys.Send("{Right}")
                oSettle.ShowDialog()

                If oSettle IsNot Nothing Then oSettle.Dispose()

                ' Runs only after the modal dialog has closed, so the list is reloaded after any
                ' settlement made in it.
                PrevDealerPayments()

                ' If reloading leaves no current row while rows exist, focus is put back on the
                ' grid.
                If dgvResults.CurrentRow Is Nothing AndAlso dgvResults.Rows.Count > 0 Then dgvResults.Select()
            Else
                MsgBox("Please select a dealer to proceed.", MsgBoxStyle.Information, "salestar connect")
            End If
            ' Shows e.g. "12 Dealers / 3 Selected" when the grid has 12 rows and GridRowCount
            ' returns 3 for the "Selected" column, with both words passed through TranslateText.
            lblMsg.Text = dgvResults.Rows.Count.ToString & " " & Calritro.View.Common.mCommon.TranslateText("Dealers", "") & " / " & GridRowCount(dgvResults, "Selected", "|", True).ToString & " " & Calritro.View.Common.mCommon.TranslateText("Selected", "")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Prints a remittance advice for the BACS rows whose Selected cell is ticked, using their rows
    ''' from tblRemittanceList as the report data.
    ''' </summary>
    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles Button5.Click
        Try
            ' A new report instance is created on each click and is closed and disposed at the end
            ' of the handler.
            rptRemitList = New Calritro.Reports.rptRemmitenceAdvice
            Dim tbltemp As New DataTable
            Dim tblDealers As New DataTable
            ' Copy followed by Rows.Clear gives an empty table with the same columns as
            ' tblRemittanceList, so ImportRow below can add matching rows.
            tbltemp = tblRemittanceList.Copy
            tbltemp.Rows.Clear()
            For Each row As DataGridViewRow In Me.dgvBACSpayments.Rows
                If row.Cells("Selected").Value = True Then
                    ' Only the first remittance row with the ticked row's DealerID is imported; if
                    ' there is none, temprow(0) throws and the Catch shows the message.
                    Dim temprow As DataRow() = tblRemittanceList.Select("DealerID=" & row.Cells("DealerId").Value.ToString)
                    tbltemp.ImportRow(temprow(0))
                End If
            Next

            Dim frmView As New frmReportViewer

            ' The report is built only when the results grid has rows and at least one BACS row
            ' was ticked; otherwise one of the two messages below is shown.
            If Me.dgvResults.RowCount > 0 Then
                If tbltemp.Rows.Count > 0 Then

                    rptRemitList.SetDataSource(tbltemp)

                    ' The logo subreport is fed from the first table of the session's company
                    ' data, separate from the main remittance table.
                    rptRemitList.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))
                    frmView.crvReport.ReportSource = rptRemitList
                    ' The report's "Currency" parameter receives the same session symbol that the
                    ' grids use in their amount formats.
                    rptRemitList.SetParameterValue("Currency", cSession.CurrencySymbol)

                    frmView.ShowDialog()
                    If frmView IsNot Nothing Then
                    End If
                Else
                    MsgBox("Please select one or more payment(s) to proceed.", MsgBoxStyle.Information, "salestar connect")
                End If
            Else
                MessageBox.Show("Please select one or more payments to view remittance list.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            frmView.Dispose()
            rptRemitList.Close()
            rptRemitList.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first company row returned for the session dealer code into the three ByRef
    ''' outputs and into several class-level company fields. If the service call or a column read
    ''' throws, the exception is ignored and the outputs keep whatever values they held when it was
    ''' raised.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim Drow As DataRow
            ' Only row 0 of the returned table is used; any further rows are ignored.
            Dim Ds As DataSet = Common.oWS.CompanyList(cSession.DealerCode)
            If Ds.Tables(0).Rows.Count > 0 Then
                Drow = Ds.Tables(0).Rows(0)
                ' IIf evaluates both branches; reading a DBNull column does not throw, and the
                ' DBNull case returns "" instead.
                CompanyName = IIf(IsDBNull(Drow("TradingName")) = True, "", Drow("TradingName"))
                CompanyAddress = IIf(IsDBNull(Drow("FullAddressLines")) = True, "", Drow("FullAddressLines"))
                Registration = IIf(IsDBNull(Drow("RegisteredName")) = True, "", Drow("RegisteredName"))

                ' The VAT number comes from the logged-in site when ConsiderSiteAsCompany is set,
                ' otherwise from the company row's VatRegNumber.
                If mCommon.ConsiderSiteAsCompany = True Then
                    strCompanyVatNo = GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    strCompanyVatNo = IIf(IsDBNull(Drow("VatRegNumber")) = True, "", Drow("VatRegNumber"))
                End If

                CRegName = IIf(IsDBNull(Drow("RegisteredName")) = True, "", Drow("RegisteredName"))
                CTempAddress = IIf(IsDBNull(Drow("FullAddress")) = True, "", Drow("FullAddress"))
                CAddress = CTempAddress
                ' Because IIf evaluates both branches, "Tel: " & DBNull is still computed when
                ' Phone is null. VB's & treats DBNull as empty text, so this does not throw, and
                ' the result is discarded in favour of "".
                CPhone = IIf(IsDBNull(Drow("Phone")) = True, "", "Tel: " & Drow("Phone"))
                ' With FullAddress "X" and Phone "123" this gives "X   Tel: 123"; with a null
                ' phone it gives "X" followed by three spaces.
                ComAddress = CAddress & "   " & CPhone
                sReportAddress = IIf(IsDBNull(Drow("FullAddress")) = True, "", Drow("FullAddress"))

            Else
                ' With no company row, only the ByRef outputs are blanked; the class-level fields
                ' set above keep their previous values.
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
