' Fills the commission reconciliation grid, totals its commission columns, steps a one-day or
' roughly one-week window through the searched dates, and passes ticked connection IDs to the
' expected-pay, full-pay and under-paid web service calls. BindSearchResult adds the Select and
' Icon columns once, rebuilds the grid columns, picks the DataView, adds the outstanding filter,
' binds, totals and sets status icons. FilterConnectionsByViewState moves the window held in the
' form's current-view dates and calls CreateFrilteredView. CreateFrilteredView builds a
' date-filtered DataView and rebinds through BindSearchResult while mbBindingFilteredView is set,
' so that rebind does not move the window again. The GetSelected functions read ticked rows from
' the table, and the pay and mark functions send those IDs with the employee, selected service
' provider and dealer code. Option Compare Text makes string comparisons with = case-insensitive
' in this file.
Option Compare Text
Option Explicit On

Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common

Partial Public Class frmCommissionReconciliation
    Inherits callarel.frmBase

#Region "Class Level Variables"
    ''' <summary>
    ''' Set only while CreateFrilteredView is inside its BindSearchResult call. BindSearchResult
    ''' reads it to skip FilterConnectionsByViewState, which would otherwise step the period again
    ''' and call back into CreateFrilteredView without end.
    ''' </summary>
    Private mbBindingFilteredView As Boolean
#End Region
    ''' <summary>
    ''' Can be called repeatedly: the column additions are guarded and the grid columns are cleared
    ''' and rebuilt each time. With chkView checked and no filtered bind in progress, each call
    ''' first moves the view period one step forward.
    ''' </summary>
    Private Function BindSearchResult()
        Try

            ' The Select column is the marker for both added columns, so Icon is added only
            ' together with it and never a second time.
            If mdsReconciliationSearch.Tables("tblReconciliationSearch").Columns("Select") Is Nothing Then

                Dim dcColumn As DataColumn = New DataColumn("Select", GetType(System.Boolean))
                ' The column is non-null with a False default, so existing and new rows start
                ' unticked and the "Select = 1" queries below never meet a null.
                dcColumn.AllowDBNull = False
                dcColumn.DefaultValue = 0

                mdsReconciliationSearch.Tables("tblReconciliationSearch").Columns.Add(dcColumn)


                Dim colIcon As DataColumn = New DataColumn("Icon", GetType(System.Object))
                mdsReconciliationSearch.Tables("tblReconciliationSearch").Columns.Add(colIcon)


            End If

            GridStyling(dgConnection)
            dgConnection.AllowUserToAddRows = False
            dgConnection.AllowUserToDeleteRows = False
            ' With AutoGenerateColumns off, only the columns added below appear.
            dgConnection.AutoGenerateColumns = False
            dgConnection.MultiSelect = False
            dgConnection.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgConnection.RowHeadersWidth = 22


            With dgConnection.Columns
                ' Clearing first stops a rebind from duplicating columns. The later lookups by
                ' "ConnectionStatusID" and "Icon" depend on the columns added here.
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("Select", "Select", 50, DataGridViewContentAlignment.TopCenter, False, mCommon.GridColumnType.BoolColumn))
                .Add(mCommon.AddDataGridViewColumn("", "Icon", ilDisconnectIcon.Images(0).Size.Width, DataGridViewContentAlignment.TopCenter, True, mCommon.GridColumnType.ImageColumn))
                .Add(mCommon.AddDataGridViewColumn("Status", "ReconciliationStatusName", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("", "bActive", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                .Add(mCommon.AddDataGridViewColumn("Type", "Type", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Date", "ActivatedDate", 72, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd MMM yyyy"))
                .Add(mCommon.AddDataGridViewColumn("Tariff", "Tarrif", 175, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Handset", "HandSet", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("IMEI", "IMEI", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                ' The currency symbol becomes literal text ahead of the custom format "##0.#0",
                ' whose final 0 forces two decimals. For example, 5 shows as the symbol then 5.00,
                ' and 1234.5 as the symbol then 1234.50, with no group separator.
                .Add(mCommon.AddDataGridViewColumn("Total Commission", "TotalCommissionDue", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0".ToString))
                .Add(mCommon.AddDataGridViewColumn("Expected Commission", "ExpectedCommission", 65, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Paid Commission", "PaidCommission", 85, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Outstanding Commission", "Outstanding", 85, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Customer", "CustomerName", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Dealer", "dealerName", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("ConnectionStatusID", "ConnectionStatusID", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("ConnectionID", "ConnectionID", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                .Add(mCommon.AddDataGridViewColumn("SIM Phone Number", "PhoneNumberSIM", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))


            End With
            ' Hidden rather than left out, because the icon loop below reads each row's status
            ' from this column.
            dgConnection.Columns("ConnectionStatusID").Visible = False
            dgConnection.Columns("Icon").Frozen = True
            ' Unchecked chkView shows the whole table through its shared DefaultView. Checked,
            ' FilterConnectionsByViewState supplies the view. When CreateFrilteredView is the
            ' caller, the view it just assigned to mdvSearchData is kept as it is.
            If Not chkView.Checked Then
                mdvSearchData = mdsReconciliationSearch.Tables("tblReconciliationSearch").DefaultView
            ElseIf Not mbBindingFilteredView Then
                FilterConnectionsByViewState(True)
            End If
            ' The outstanding condition is joined to whatever filter the chosen view already has.
            ' For example, a date filter F becomes "(F) AND ReconciliationStatusID <> 5".
            ' DefaultView is the same object on every bind, so the Contains check stops the clause
            ' from being appended twice.
            If chkOutStanding.Checked Then
                If String.IsNullOrEmpty(mdvSearchData.RowFilter) Then
                    mdvSearchData.RowFilter = "ReconciliationStatusID <> 5"
                ElseIf Not mdvSearchData.RowFilter.Contains("ReconciliationStatusID <> 5") Then
                    mdvSearchData.RowFilter = "(" & mdvSearchData.RowFilter & ") AND ReconciliationStatusID <> 5"
                End If
            End If
            ' Blocks adding and deleting rows through the view as well as through the grid
            ' settings above.
            With mdvSearchData
                .AllowDelete = False
                .AllowNew = False

            End With
            dgConnection.DataSource = mdvSearchData
            ' Totals come from mdvSearchData, so they cover only the rows the current date and
            ' outstanding filters let through.
            CalculateTotals()
            ' Each grid row gets an ilDisconnectIcon image chosen by its hidden
            ' ConnectionStatusID: 5 and 6 share image 0, 3 gives 1, 4 gives 2, 10 gives 3, 1 gives
            ' 7, 2 gives 5, 7 gives 4, 8 gives 8 and 9 gives 6. Any other status leaves the Icon
            ' cell as it was. This runs after DataSource is set because the grid rows exist only
            ' after binding.
            For Each row As DataGridViewRow In dgConnection.Rows
                If row.Cells("ConnectionStatusID").Value = 6 Or row.Cells("ConnectionStatusID").Value = 5 Then
                    row.Cells("Icon").Value = ilDisconnectIcon.Images(0)
                Else
                    If row.Cells("ConnectionStatusID").Value = 3 Then
                        row.Cells("Icon").Value = ilDisconnectIcon.Images(1)
                    Else
                        If row.Cells("ConnectionStatusID").Value = 4 Then
                            row.Cells("Icon").Value = ilDisconnectIcon.Images(2)
                        Else
                            If row.Cells("ConnectionStatusID").Value = 10 Then
                                row.Cells("Icon").Value = ilDisconnectIcon.Images(3)
                            Else
                                If row.Cells("ConnectionStatusID").Value = 1 Then
                                    row.Cells("Icon").Value = ilDisconnectIcon.Images(7)
                                Else
                                    If row.Cells("ConnectionStatusID").Value = 2 Then
                                        row.Cells("Icon").Value = ilDisconnectIcon.Images(5)
                                    Else
                                        If row.Cells("ConnectionStatusID").Value = 7 Then
                                            row.Cells("Icon").Value = ilDisconnectIcon.Images(4)
                                        Else
                                            If row.Cells("ConnectionStatusID").Value = 8 Then
                                                row.Cells("Icon").Value = ilDisconnectIcon.Images(8)
                                            Else
                                                If row.Cells("ConnectionStatusID").Value = 9 Then
                                                    row.Cells("Icon").Value = ilDisconnectIcon.Images(6)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Sums four commission columns over the rows of mdvSearchData and writes each total, rounded
    ''' to two places, into its amount box; ctxtPaid1 and ctxtPaid2 both receive the paid total.
    ''' Errors here are shown in a message box rather than passed up to BindSearchResult. An empty
    ''' view gives zero in every box.
    ''' </summary>
    Private Function CalculateTotals()
        Dim drView As DataRowView
        Dim dTotalCommission As Decimal
        Dim dExpectedCommission As Decimal
        Dim dPaidCommission As Decimal
        Dim dOutstanding As Decimal
        Dim dDiscrepancy As Decimal
        Try
            ' These are late-bound additions. A DBNull in any of the four columns throws, and
            ' because every box is assigned after the loop, none of them is updated in that case.
            For Each drView In mdvSearchData
                dTotalCommission = dTotalCommission + drView("TotalCommissionDue")
                dPaidCommission = dPaidCommission + drView("PaidCommission")
                dExpectedCommission = dExpectedCommission + drView("ExpectedCommission")
                dOutstanding = dOutstanding + drView("Outstanding")
            Next
            ctxtExpected.Amount = Decimal.Round(dExpectedCommission, 2)
            ctxtPaid1.Amount = Decimal.Round(dPaidCommission, 2)
            ctxtPaid2.Amount = Decimal.Round(dPaidCommission, 2)
            ctxtOutstanding.Amount = Decimal.Round(dOutstanding, 2)
            ctxtTotal.Amount = Decimal.Round(dTotalCommission, 2)
            ' The discrepancy is taken from the unrounded sums and rounded afterwards. For
            ' example, expected 120.505 and paid 100 give 20.505, which the default banker's
            ' rounding of Decimal.Round turns into 20.50.
            dDiscrepancy = dExpectedCommission - dPaidCommission
            ctxtDiscrepancy.Amount = Decimal.Round(dDiscrepancy, 2)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' bIsForward sets the step direction, and iCurrentViewState picks the window: 0 is the whole
    ''' table, 1 is one day, 2 is a week-long span. The window's start is kept in
    ''' dtCurrentViewStateDate and its end in dtCurrentViewEndDate, and each step is checked against
    ''' dtSearchResultStartDate and dtSearchResultEndDate.
    ''' </summary>
    Private Function FilterConnectionsByViewState(ByVal bIsForward As Boolean)
        Try
            Dim sRowFilter As String
            Dim iDirection As Integer = 1
            If Not bIsForward Then
                iDirection = -1
            End If
            ' The select-none handler runs before any move, including when the window is already
            ' at a boundary and does not move.
            lnkSelectNone_Click(Nothing, Nothing)
            Select Case iCurrentViewState
                Case 0
                    ' This only reassigns the view and does not rebind. Called outside
                    ' BindSearchResult, it leaves the grid on its current data source.
                    mdvSearchData = mdsReconciliationSearch.Tables("tblReconciliationSearch").DefaultView
                Case 1
                    If bIsForward Then
                        ' Day view steps one day from the end date and sets start and end to that
                        ' same day. For example, day 10, with results ending on day 12, moves to
                        ' day 11. On the last day going forward, or the first day going back, the
                        ' test fails and nothing changes.
                        If dtCurrentViewEndDate.Date < dtSearchResultEndDate Then
                            dtCurrentViewStateDate = DateAdd(DateInterval.Day, 1 * iDirection, dtCurrentViewEndDate)
                            dtCurrentViewEndDate = dtCurrentViewStateDate
                            lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                            CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                            Exit Select
                        End If
                    Else
                        If dtCurrentViewEndDate.Date > dtSearchResultStartDate Then
                            dtCurrentViewStateDate = DateAdd(DateInterval.Day, 1 * iDirection, dtCurrentViewEndDate)
                            dtCurrentViewEndDate = dtCurrentViewStateDate
                            lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                            CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                            Exit Select
                        End If
                    End If
                Case 2
                    If bIsForward Then
                        ' Forward week steps: start day 1 and end day 8, with results ending on
                        ' day 20, become 9 to 16, then 17 to 20 after clamping. The next step
                        ' starts at 21, which is pulled back to 20, and every later step leaves
                        ' the window at 20 to 20.
                        If dtCurrentViewStateDate.Date <= dtSearchResultEndDate Then
                            ' The next period starts the day after the later of the current start
                            ' and end dates, but the start date is what is compared when deciding
                            ' whether to move.
                            dtCurrentViewStateDate = DateAdd(DateInterval.Day, 1 * iDirection, If(dtCurrentViewEndDate > dtCurrentViewStateDate, dtCurrentViewEndDate, dtCurrentViewStateDate))
                            If dtCurrentViewStateDate >= dtSearchResultEndDate Then
                                dtCurrentViewEndDate = dtSearchResultEndDate
                                dtCurrentViewStateDate = dtSearchResultEndDate
                                CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                                lblFilterPeriod.Text = ((Format(dtCurrentViewStateDate.Date, "dd MMM yyyy") & " ") + mCommon.TranslateText("to") & " ") + Format(dtCurrentViewEndDate.Date, "dd MMM yyyy")
                            Else
                                ' The end is set seven days after the new start, then clamped to
                                ' the result end date so the filter never reaches past the
                                ' searched range.
                                dtCurrentViewEndDate = DateAdd(DateInterval.Day, 7 * iDirection, dtCurrentViewStateDate)
                                If dtCurrentViewEndDate >= dtSearchResultEndDate Then
                                    dtCurrentViewEndDate = dtSearchResultEndDate
                                End If
                                CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                                lblFilterPeriod.Text = ((Format(dtCurrentViewStateDate.Date, "dd MMM yyyy") & " ") + mCommon.TranslateText("to") & " ") + Format(dtCurrentViewEndDate.Date, "dd MMM yyyy")
                            End If
                        End If
                    Else
                        ' Backward steps reverse the two dates' roles: dtCurrentViewEndDate
                        ' becomes the earlier bound, so the minimum picks the true start. For
                        ' example, start 20 and end 27, with results from day 1, give start 19 and
                        ' end 12, then 11 and 4, then 3 and 1 after clamping. A forward step after
                        ' that takes the later date through the maximum, so 19 and 12 would move
                        ' on to 20 and 27.
                        If dtCurrentViewStateDate.Date >= dtSearchResultStartDate Then
                            dtCurrentViewStateDate = DateAdd(DateInterval.Day, 1 * iDirection, If(dtCurrentViewStateDate < dtCurrentViewEndDate, dtCurrentViewStateDate, dtCurrentViewEndDate))
                            If dtCurrentViewStateDate <= dtSearchResultStartDate Then
                                dtCurrentViewEndDate = dtSearchResultStartDate
                                dtCurrentViewStateDate = dtSearchResultStartDate
                            Else
                                ' Seven days before the new start, clamped to the first searched
                                ' date.
                                dtCurrentViewEndDate = DateAdd(DateInterval.Day, 7 * iDirection, dtCurrentViewStateDate)
                                If dtCurrentViewEndDate <= dtSearchResultStartDate Then
                                    dtCurrentViewEndDate = dtSearchResultStartDate
                                End If
                                CreateFrilteredView(dtCurrentViewEndDate, dtCurrentViewStateDate)
                                ' Backward labels also read from the earlier date to the later, as
                                ' the filter does.
                                lblFilterPeriod.Text = ((Format(dtCurrentViewEndDate.Date, "dd MMM yyyy") & " ") + mCommon.TranslateText("to") & " ") + Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a new DataView over the table itself rather than its DefaultView, so the date filter
    ''' leaves the whole-table view used when chkView is unchecked untouched.
    ''' </summary>
    Private Function CreateFrilteredView(ByVal drViewStartDate As Date, ByVal dtViewEndDate As Date)
        Dim sRowFilter As String


        Try
            ' The range runs from 00:00 on the start date to 23:59 on the end date. It compares
            ' ActivatedDateFiltered, not the ActivatedDate column shown in the grid, and both
            ' dates are written into the filter text with a named-month format.
            sRowFilter = "ActivatedDateFiltered >= '" + Format(drViewStartDate, "dd/MMM/yyyy") + " 00:00' AND ActivatedDateFiltered <= '" + Format(dtViewEndDate, "dd/MMM/yyyy") + " 23:59'"
            mdvSearchData = New DataView(mdsReconciliationSearch.Tables("tblReconciliationSearch"), sRowFilter, "", DataViewRowState.CurrentRows)

            mbBindingFilteredView = True
            ' Finally clears mbBindingFilteredView even when the bind throws, so later binds still
            ' take the period step when chkView is checked.
            Try
                BindSearchResult()
            Finally
                mbBindingFilteredView = False
            End Try

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Replaces mdsCommissionStatment with a fresh DataSet on each call, then merges in what
    ''' CommissionStatementWithNetworkList returns for the statement ID and the session dealer code.
    ''' Nothing from an earlier statement is kept.
    ''' </summary>
    Private Function LoadCommissionStatement(ByVal iCommissionStatementID As Integer)
        Try
            mdsCommissionStatment = New DataSet

            mdsCommissionStatment.Merge(Common.oWS.CommissionStatementWithNetworkList(iCommissionStatementID, cSession.DealerCode))
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '--------------------------------Expected Pay -----------------------------------------
    Private Function PayExpectedCommission(ByVal iSelectedConnections() As Integer) As Boolean
        ' Returns True once the service call comes back without throwing; any failure reaches the
        ' caller as an exception, so False is never returned. CType turns a SelectedValue of
        ' Nothing into 0.
        Try
            Common.oWS.ReconciliationExpectedPaid(iSelectedConnections, CommissionStatementID, StatementRef, cSession.LogedInEmployeeID, CType(cmbServiceProvider.SelectedValue, Integer), cSession.DealerCode)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Reads ticked rows from the whole table with DataTable.Select, not from mdvSearchData. Rows
    ''' that were ticked and then hidden by the day, week or outstanding filter are still returned,
    ''' in table order. A ticked row with a null ConnectionID makes the cast throw.
    ''' </summary>
    Private Function GetSelectedForExpectedPay() As Integer()
        Try
            Dim drSelectedConnections As DataRow()
            Dim j As Integer
            drSelectedConnections = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")
            Dim iSelectedConnections(drSelectedConnections.Length) As Integer
            Dim drSelConnection As DataRow

            For Each drSelConnection In drSelectedConnections
                iSelectedConnections(j) = CType(drSelConnection("ConnectionID"), Integer)
                j = j + 1
            Next
            Return iSelectedConnections
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '---------------------------------- Full Pay -----------------------------------------

    Private Function GetSelectedForFullyPay() As Integer()
        ' Uses the same selection rule as GetSelectedForExpectedPay: the Select flag of every
        ' table row, whatever the current view hides.
        Try
            Dim drSelectedConnections As DataRow()
            Dim j As Integer
            drSelectedConnections = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")
            Dim iSelectedConnections(drSelectedConnections.Length) As Integer

            For Each drSelConnection As DataRow In drSelectedConnections
                iSelectedConnections(j) = CType(drSelConnection("ConnectionID"), Integer)
                j = j + 1
            Next
            Return iSelectedConnections
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '------------------------------------ Mark As paid ----------------------------------


    Private Function GetSelectedForpayments() As Integer()
        ' Selects by the table-wide Select flag, as the other GetSelected functions do; the
        ' trailing space in the filter text does not change the match.
        Try
            Dim drSelectedConnections As DataRow()
            Dim j As Integer
            drSelectedConnections = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1 ")

            Dim iSelectedConnections(drSelectedConnections.Length) As Integer

            For Each drSelConnection As DataRow In drSelectedConnections
                iSelectedConnections(j) = CType(drSelConnection("ConnectionID"), Integer)
                j = j + 1
            Next
            Return iSelectedConnections
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function PayFullCommission(ByVal iSelectedConnections() As Integer) As Boolean
        Dim bSuccess As Boolean
        Try
            ' Sends the same statement, reference, employee, service provider and dealer values as
            ' PayExpectedCommission, but to ReconciliationFullyPaid. bSuccess is set only after
            ' the call returns.
            Common.oWS.ReconciliationFullyPaid(iSelectedConnections, CommissionStatementID, StatementRef, cSession.LogedInEmployeeID, CType(cmbServiceProvider.SelectedValue, Integer), cSession.DealerCode)
            bSuccess = True
            Return bSuccess
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    Private Function GetSelectedForMarkAdUnderPaid() As Integer()
        Try
            Dim drSelectedConnections As DataRow()
            Dim j As Integer
            ' Same table-wide ticked-row query as the functions above.
            drSelectedConnections = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1 ")

            Dim iSelectedConnections(drSelectedConnections.Length) As Integer

            For Each drSelConnection As DataRow In drSelectedConnections
                iSelectedConnections(j) = CType(drSelConnection("ConnectionID"), Integer)
                j = j + 1
            Next
            Return iSelectedConnections
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function MarkAdUnderPaid(ByVal iSelectedConnections() As Integer) As Boolean
        Dim bSuccess As Boolean
        Try
            ' Unlike the two pay calls, this one sends no CommissionStatementID or StatementRef,
            ' only the connection IDs, employee, selected service provider and dealer code.
            Common.oWS.ReconciliationMarkUnderPaid(iSelectedConnections, cSession.LogedInEmployeeID, CType(cmbServiceProvider.SelectedValue, Integer), cSession.DealerCode)
            bSuccess = True
            Return bSuccess
        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
