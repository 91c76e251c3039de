' Drives the search-result grid of the commission reconciliation resolve form. BindSearchResult
' rebuilds the grid over a DataView of tblReconciliationSearch, sets a status icon on each row and
' refreshes the disputed total through CalculateTotals. The GetSelected helpers read ticked rows
' from the whole table and turn them into ID arrays, which the action methods pass to oWS
' reconciliation calls along with the session's employee ID and dealer code.
' FilterConnectionsByViewState moves a day or week window through the search date range, keeping
' its position in dtCurrentViewStateDate and dtCurrentViewEndDate. CreateFrilteredView turns that
' window into a new view and rebinds. mdvSearchData is the view shared by binding, totals and
' filtering, and each of them reads or replaces it.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmCommissionReconciliationResolve
    Inherits frmBase

    
    ''' <summary>
    ''' Rebuilds the grid on every call: columns are cleared and added again. The bound view is
    ''' mdvSearchData. When chkView is unchecked it is reset to the table's default view; otherwise
    ''' whatever view was last assigned, such as a date-filtered one, is kept.
    ''' </summary>
    Private Function BindSearchResult() As Boolean
        Try
            'add select column to datatable
            If (mdsReconciliationSearch.Tables("tblReconciliationSearch").Columns("Select") Is Nothing) Then
                ' The Select column is added to the table itself, and only once, so ticks survive
                ' rebinds and filter changes. Its non-null default of 0 leaves new rows unticked,
                ' which the "Select = 1" queries below rely on.
                Dim oSelectChecks As New DataColumn("Select", GetType(Boolean))
                oSelectChecks.AllowDBNull = False
                oSelectChecks.DefaultValue = 0
                mdsReconciliationSearch.Tables("tblReconciliationSearch").Columns.Add(oSelectChecks)
            End If

            Dim tblStyle As Windows.Forms.DataGridTableStyle = AddGridTableStyle("tblReconciliationSearch")
            Call GridStyling(dgConnection)
            dgConnection.AllowUserToAddRows = False
            dgConnection.AllowUserToDeleteRows = False
            dgConnection.AutoGenerateColumns = False
            dgConnection.MultiSelect = False
            dgConnection.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgConnection.AllowUserToResizeColumns = True
            dgConnection.RowHeadersWidth = 22
            dgConnection.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgConnection.Columns
                .Clear()

                ' Select is the only column passing False in the fifth argument.
                ' ConnectionStatusID and ConnectionID are the only ones passing False near the
                ' end, and the icon loop and the GetSelected helpers still read them by name.
                .Add(AddDataGridViewColumn("Select", "Select", 45, DataGridViewContentAlignment.TopCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' This column has no data property, and its width comes from the first image of
                ' ilDisconnectIcon, so that list must hold images before binding. Its cells are
                ' filled by the loop after DataSource is set.
                .Add(AddDataGridViewColumn("", "Icon", ilDisconnectIcon.Images(0).Size.Width, DataGridViewContentAlignment.TopCenter, True, GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Service Provider", "ServiceProvider", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Type", "Type", 125, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Date", "ActivatedDate", 75, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "dd-MMM-yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Description", "Description", 470, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Disputed Amount", "DisputeAmt", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, [cSession].CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("ConnectionStatusID", "ConnectionStatusID", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("Dispute Note", "DisputeNote", 200, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Customer", "CustomerName", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Dealer", "DealerName", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Channel", "Channel", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("ConnectionID", "ConnectionID", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("SIM Phone Number", "PhoneNumberSIM", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            If chkView.Checked = False Then
                mdvSearchData = mdsReconciliationSearch.Tables("tblReconciliationSearch").DefaultView
            End If
            ' Both flags are set on whichever view is bound, so the grid can neither add nor
            ' remove rows through it.
            With mdvSearchData
                .AllowDelete = False
                .AllowNew = False
            End With
            dgConnection.DataSource = mdvSearchData
            ' Totals are taken from the bound view, so while a date window is active the label
            ' covers only the rows in that window.
            CalculateTotals()
            ' Icons are assigned after DataSource is set, because grid rows exist only once the
            ' grid is bound, and every rebind repeats this loop. Status 5 or 6 gives image 0, 3
            ' gives image 1, 4 gives image 2, 10 gives image 3, and any other value gives image 4.
            For Each oConnectionRow As DataGridViewRow In dgConnection.Rows
                If oConnectionRow.Cells("ConnectionStatusID").Value = 6 Or _
                    oConnectionRow.Cells("ConnectionStatusID").Value = 5 Then
                    oConnectionRow.Cells("Icon").Value = ilDisconnectIcon.Images(0)
                ElseIf oConnectionRow.Cells("ConnectionStatusID").Value = 3 Then
                    oConnectionRow.Cells("Icon").Value = ilDisconnectIcon.Images(1)
                ElseIf oConnectionRow.Cells("ConnectionStatusID").Value = 4 Then
                    oConnectionRow.Cells("Icon").Value = ilDisconnectIcon.Images(2)
                ElseIf oConnectionRow.Cells("ConnectionStatusID").Value = 10 Then
                    oConnectionRow.Cells("Icon").Value = ilDisconnectIcon.Images(3)
                Else
                    oConnectionRow.Cells("Icon").Value = ilDisconnectIcon.Images(4)
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Sums DisputeAmt over the rows of mdvSearchData and shows the result in lblDisputedAmount,
    ''' coloured by its sign.
    ''' </summary>
    Private Function CalculateTotals() As Boolean
        Try
            Dim dTotalCost As Decimal = 0
            For Each drSingleRow As DataRowView In mdvSearchData
                ' Null amounts are skipped, so an empty view or one with only nulls gives 0, which
                ' is shown in green.
                If Not IsDBNull(drSingleRow.Item("DisputeAmt")) Then
                    dTotalCost += drSingleRow.Item("DisputeAmt")
                End If
            Next
            ' Decimal.Round rounds halves to even, so a sum of 19.845 is shown as the currency
            ' symbol followed by 19.84, not 19.85.
            Me.lblDisputedAmount.Text = Format(Decimal.Round(dTotalCost, 2), [cSession].CurrencySymbol & "#0.00")
            ' Only a positive total turns red; zero and negative totals are green.
            If dTotalCost > 0 Then
                Me.lblDisputedAmount.ForeColor = Color.Red
            Else
                Me.lblDisputedAmount.ForeColor = Color.Green
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Collects the ConnectionIDs of ticked rows by querying the table rather than mdvSearchData,
    ''' so a ticked row outside the current date window is still included.
    ''' </summary>
    Private Function GetSelected() As Integer()
        Try
            'if line is selected then add it to the list
            Dim drSelectedRows As DataRow()
            Dim iConnectionIDs As Integer()
            drSelectedRows = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1 ")
            ' One ticked row with ConnectionID 0 is enough to make the result a single-element
            ' array holding 0. Those are exactly the rows that
            ' GetSelectedForResolveUnrecognisedPayment accepts, so the two helpers split the
            ' selection on this value.
            For Each drSelectedRow As DataRow In drSelectedRows
                If drSelectedRow.Item("ConnectionID") = 0 Then
                    ReDim iConnectionIDs(0)
                    Return iConnectionIDs
                End If
            Next
            Dim iCount As Integer = 0
            ' The upper bound equals the row count, so the array has one more slot than rows and
            ' the last slot stays 0. For example, ticked IDs 11, 12, 13 give {11, 12, 13, 0}. With
            ' nothing ticked, UBound is -1 and the result is {0}, the same as the rejection case.
            ReDim iConnectionIDs(UBound(drSelectedRows) + 1)
            For Each drSelectedRow As DataRow In drSelectedRows
                iConnectionIDs(iCount) = drSelectedRow.Item("ConnectionID")
                iCount = iCount + 1
            Next
            Return iConnectionIDs
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Mirrors GetSelected for rows whose ConnectionID is 0, returning their CommissionPaymentID
    ''' values instead.
    ''' </summary>
    Private Function GetSelectedForResolveUnrecognisedPayment() As Integer()
        Try
            'if line is selected then add it to the list
            Dim drSelectedRows As DataRow()
            Dim iCommissionPaymentIDs As Integer()
            drSelectedRows = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")
            For Each drSelectedRow As DataRow In drSelectedRows
                ' Any ticked row linked to a connection (non-zero ConnectionID) makes the whole
                ' result {0}.
                If drSelectedRow.Item("ConnectionID") <> 0 Then
                    ReDim iCommissionPaymentIDs(0)
                    Return iCommissionPaymentIDs
                End If
            Next
            Dim iCount As Integer = 0
            ' Sized the same way as in GetSelected: one trailing 0 slot, and {0} when nothing is
            ' ticked.
            ReDim iCommissionPaymentIDs(UBound(drSelectedRows) + 1)
            For Each drSelectedRow As DataRow In drSelectedRows
                iCommissionPaymentIDs(iCount) = drSelectedRow.Item("CommissionPaymentID")
                iCount = iCount + 1
            Next
            Return iCommissionPaymentIDs
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Works on rows supplied by the caller rather than on ticked rows. Besides returning their
    ''' CommissionPaymentIDs, it sets the form field dTotalPayAmount to their total dispute amount.
    ''' </summary>
    Private Function GetSelectedAllResolveUnrecognisedPayment(ByVal drSelected() As DataRow) As Integer()
        Try
            Dim iCommissionPaymentIDs As Integer()
            For Each drSelectedRow As DataRow In drSelected
                If drSelectedRow.Item("ConnectionID") <> 0 Then
                    ' On this early return dTotalPayAmount is not touched, so it keeps whatever an
                    ' earlier call left in it.
                    ReDim iCommissionPaymentIDs(0)
                    Return iCommissionPaymentIDs
                End If
            Next
            Dim iCount As Integer = 0
            ' Using Length as the upper bound gives Length + 1 elements; the last one stays 0.
            ReDim iCommissionPaymentIDs(drSelected.Length)
            dTotalPayAmount = 0.0
            For Each drSelectedRow As DataRow In drSelected
                iCommissionPaymentIDs(iCount) = drSelectedRow.Item("CommissionPaymentID")
                ' A null DisputeAmt counts as 0. For example, amounts 10.50, null and 4.25 leave
                ' dTotalPayAmount at 14.75.
                dTotalPayAmount += Decimal.Parse(IIf(IsDBNull(drSelectedRow.Item("DisputeAmt")), 0, drSelectedRow.Item("DisputeAmt")))
                iCount = iCount + 1
            Next
            Return iCommissionPaymentIDs
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function PaidAmountAdjusted(ByVal iSelectedConnections() As Integer) As Boolean
        Try
            ' Sends the IDs together with the statement ID and reference, the provider and dispute
            ' values from the two combos, a fixed 0, and the session employee ID and dealer code.
            ' True means only that the call did not throw; exceptions pass to the caller.
            oWS.ReconciliationPaymentAmtAdjusted(iSelectedConnections, CommissionStatementID, StatementRef, cSession.LogedInEmployeeID, cmbServiceProvider.SelectedValue, 0, cmbDispute.SelectedValue, [cSession].DealerCode)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ResolvedSelected(ByVal iSelectedConnections() As Integer) As Boolean
        Try
            ' Sends the IDs with the selected provider and the session employee ID and dealer
            ' code. It returns True whenever the service call does not throw.
            oWS.ReconciliationResolveDisputes(iSelectedConnections, cmbServiceProvider.SelectedValue, cSession.LogedInEmployeeID, [cSession].DealerCode)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function ResolveUnrecognisedPayments(ByVal iSelectedCommissionPaymentIDs() As Integer) As Boolean
        Try
            ' Takes commission payment IDs rather than connection IDs, matching the array built by
            ' the unrecognised-payment helpers.
            oWS.ReconciliationResolveUnrecognisedPayments(iSelectedCommissionPaymentIDs, cSession.LogedInEmployeeID, [cSession].DealerCode)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function EnquirewithNetwork(ByVal iSelectedConnections() As Integer) As Boolean
        Try
            ' Indexing the result with (0) throws when no supplier row matches the selected
            ' provider, and that exception reaches the caller before any dialog opens.
            Dim drSupplier As DataRow = mdsLookUp.Tables("tblSupplier").Select("SupplierID =" & cmbServiceProvider.SelectedValue)(0)
            Dim f As New frmCommissionDisputeEnquiry
            f.StartPosition = FormStartPosition.CenterParent
            f.SelectedConnections = iSelectedConnections
            f.ServiceProvider = cmbServiceProvider.SelectedValue
            f.ServiceProviderData = drSupplier
            ' Only an OK result from the enquiry dialog leads to the service call that marks the
            ' connections; any other result returns False and sends nothing. The form is disposed
            ' on both paths because closing a form shown with ShowDialog does not dispose it.
            If f.ShowDialog <> DialogResult.OK Then
                f.Dispose()
                Return False
            End If
            oWS.ReconciliationMarkEnqWithNetwork(iSelectedConnections, cSession.LogedInEmployeeID, [cSession].DealerCode)
            f.Dispose()
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function AwaitingPayment(ByVal iSelectedConnections() As Integer) As Boolean
        Try
            ' Marks the given connections as awaiting payment and returns True when the call does
            ' not throw.
            oWS.ReconciliationAwaitingPayment(iSelectedConnections, cSession.LogedInEmployeeID, [cSession].DealerCode)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function FullRowSelect() As Boolean
        Try
        Catch ex As Exception

        End Try
    End Function
    Private Function SetButtonText()
        Try
            ' Each caption is built from two translated halves joined by CR LF, so every button
            ' shows two lines.
            Dim btnText As String = mCommon.TranslateText("Resolve Selected - Paid", "") & vbCrLf & mCommon.TranslateText("Amount Adjusted", "")
            Me.btnAmountAdjust.Text = btnText
            btnText = mCommon.TranslateText("Resolve Selected - No", "") & vbCrLf & mCommon.TranslateText("Payment Added", "")
            Me.btnNoPaymentAdded.Text = btnText
            btnText = mCommon.TranslateText("Enter Payments", "") & vbCrLf & mCommon.TranslateText("for Selected", "")
            Me.btnEnterPayments.Text = btnText
            btnText = mCommon.TranslateText("Enquire with", "") & vbCrLf & mCommon.TranslateText("Network", "")
            Me.btnEnquireWithNetwok.Text = btnText
            btnText = mCommon.TranslateText("Resolve Selected", "") & vbCrLf & mCommon.TranslateText("Payments", "")
            Me.btnPaymentAccept.Text = btnText
            btnText = mCommon.TranslateText("Match Selected", "") & vbCrLf & mCommon.TranslateText("Payments", "")
            Me.btnMatchPayment.Text = btnText
            btnText = mCommon.TranslateText("Awaiting", "") & vbCrLf & mCommon.TranslateText("Payments", "")
            Me.btnAwaitingPayment.Text = btnText
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Moves the date window one step back or forward according to iCurrentViewState. bIsForward
    ''' only sets the sign of iDateOffset, which scales every day step below.
    ''' </summary>
    Private Function FilterConnectionsByViewState(ByVal bIsForward As Boolean)
        Try
            Dim iDateOffset As Integer = 1
            If Not bIsForward Then
                iDateOffset = -1
            End If

            ' The select-none handler is called with Nothing for both sender and arguments before
            ' the view changes, so that handler must not depend on either.
            Call lnkSelectNone_Click(Nothing, Nothing)
            Select Case iCurrentViewState
                Case ViewState.All
                    ' In the All state the date fields are left untouched; only the view is reset
                    ' to the whole table and the grid is rebound.
                    mdvSearchData = mdsReconciliationSearch.Tables("tblReconciliationSearch").DefaultView
                    Call Me.BindSearchResult()
                Case ViewState.ByDay
                    ' In the ByDay state the start and end dates always end up on the same day,
                    ' and each step moves that day by one. For example, showing day 10 with the
                    ' search ending on day 12 moves to day 11; at day 12 a forward step does
                    ' nothing.
                    If bIsForward Then
                        If dtCurrentViewEndDate.Date < dtSearchResultEndDate Then
                            dtCurrentViewStateDate = DateAdd(DateInterval.Day, 1 * iDateOffset, dtCurrentViewEndDate)
                            dtCurrentViewEndDate = dtCurrentViewStateDate
                            lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                            CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                        End If
                    Else
                        ' Stepping back stops once the shown day reaches the search start.
                        If dtCurrentViewEndDate.Date > dtSearchResultStartDate Then
                            dtCurrentViewStateDate = DateAdd(DateInterval.Day, 1 * iDateOffset, dtCurrentViewEndDate)
                            dtCurrentViewEndDate = dtCurrentViewStateDate
                            lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                            CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                        End If
                    End If
                Case ViewState.ByWeek
                    If bIsForward Then
                        If dtCurrentViewStateDate.Date <= dtSearchResultEndDate Then
                            ' The later of the two dates is used because after a backward step the
                            ' end field holds the earlier date. For example, after stepping back
                            ' to start 8 and end 1, the next forward step starts at day 9.
                            dtCurrentViewStateDate = DateAdd(DateInterval.Day, 1 * iDateOffset, If(dtCurrentViewEndDate > dtCurrentViewStateDate, dtCurrentViewEndDate, dtCurrentViewStateDate))
                            ' When the next start reaches the end of the search range, both dates
                            ' are clamped to that end and that last day is shown.
                            If dtCurrentViewStateDate >= dtSearchResultEndDate Then
                                dtCurrentViewEndDate = dtSearchResultEndDate
                                dtCurrentViewStateDate = dtSearchResultEndDate
                                CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                                lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy") & " " & mCommon.TranslateText("to", "") & " " & Format(dtCurrentViewEndDate.Date, "dd MMM yyyy")
                                Exit Function
                            End If
                            ' Example with a search ending on day 20: days 1–8 step to 9–16; then
                            ' 17 and 24, with the end clamped to 20. The next start would be 21,
                            ' so the clamp above shows day 20 alone, and further forward steps
                            ' stay there.
                            dtCurrentViewEndDate = DateAdd(DateInterval.Day, 7 * iDateOffset, dtCurrentViewStateDate)
                            If dtCurrentViewEndDate >= dtSearchResultEndDate Then
                                dtCurrentViewEndDate = dtSearchResultEndDate
                            End If
                            CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                            lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy") & " " & mCommon.TranslateText("to", "") & " " & Format(dtCurrentViewEndDate.Date, "dd MMM yyyy")
                        End If
                    Else
                        If dtCurrentViewStateDate.Date >= dtSearchResultStartDate Then
                            ' Moving back, the new start is the earlier of the old dates minus 1,
                            ' and the end is set 7 days earlier than that. For example, from 9 to
                            ' 16 Mar this gives start 8 and end 1. The end field then holds the
                            ' earlier date.
                            dtCurrentViewStateDate = DateAdd(DateInterval.Day, 1 * iDateOffset, If(dtCurrentViewStateDate < dtCurrentViewEndDate, dtCurrentViewStateDate, dtCurrentViewEndDate))
                            ' On this path both dates are set to the search start and the method
                            ' returns without rebuilding the view or the label, so the grid keeps
                            ' the window it had.
                            If dtCurrentViewStateDate <= dtSearchResultStartDate Then
                                dtCurrentViewEndDate = dtSearchResultStartDate
                                dtCurrentViewStateDate = dtSearchResultStartDate
                                Exit Function
                            End If
                            ' The end lands 7 days before the new start, and the clamp below keeps
                            ' it inside the range. For example, with a search starting on day 3, a
                            ' start of 8 gives an end of 1, which is raised to 3, so days 3–8 are
                            ' shown.
                            dtCurrentViewEndDate = DateAdd(DateInterval.Day, 7 * iDateOffset, dtCurrentViewStateDate)
                            If dtCurrentViewEndDate <= dtSearchResultStartDate Then
                                dtCurrentViewEndDate = dtSearchResultStartDate
                            End If
                            CreateFrilteredView(dtCurrentViewEndDate, dtCurrentViewStateDate)
                            lblFilterPeriod.Text = Format(dtCurrentViewEndDate.Date, "dd MMM yyyy") & " " & mCommon.TranslateText("to", "") & " " & Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                        End If
                    End If
                ' Any other view state makes no change.
                Case Else

            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds an inclusive window from 00:00 on the start date to 23:59 on the end date. The dates
    ''' go into the filter as dd/MMM/yyyy string literals, which the DataView compares against the
    ''' ActivatedDateFiltered column, so that column must exist in tblReconciliationSearch.
    ''' </summary>
    Private Function CreateFrilteredView(ByVal drViewStartDate As Date, ByVal dtViewEndDate As Date)
        Try
            Dim strFilter As String = "ActivatedDateFiltered >= '" & Format(drViewStartDate, "dd/MMM/yyyy") & " 00:00'" & _
                                      " AND ActivatedDateFiltered <= '" & Format(dtViewEndDate, "dd/MMM/yyyy") & " 23:59'"

            ' A new view is made on each call over the current rows, with no sort, and replaces
            ' mdvSearchData.
            mdvSearchData = New DataView(mdsReconciliationSearch.Tables("tblReconciliationSearch"), strFilter, "", DataViewRowState.CurrentRows)
            ' BindSearchResult keeps this filtered view only while chkView is checked. When it is
            ' unchecked, the binding resets mdvSearchData to the table's default view and the date
            ' filter is dropped.
            Call BindSearchResult()

            Call DisplayCount()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    
    

End Class
