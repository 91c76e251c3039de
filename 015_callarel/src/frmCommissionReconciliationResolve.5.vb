' Runs the commission reconciliation resolve screen. It searches reconciliation rows for a service
' provider and period, shows them in dgConnection through mdvSearchData, and lets the user tick
' connections and hand them to a payment-review dialog or a network enquiry. It also builds a new
' commission statement from the form's controls, saves it through oWS and reads back its server
' values, or loads an existing statement into the controls and reruns the search. Form-wide state
' ties the handlers together: mdsCommissionStatment holds the statement and its networks,
' mdsReconciliationSearch holds the search rows and their Select ticks, and iCurrentViewState with
' the dtCurrentView dates drives the all/day/week filtering. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text
Imports Calritro.View.Common

Partial Public Class frmCommissionReconciliationResolve
    Inherits frmBase

#Region "Variables"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Switches all view-navigation controls on or off together. When switching off, it clears the
    ''' period label and sets cmbview to index 0. If the index actually changes,
    ''' cmbview_SelectedIndexChanged then shows the unfiltered search rows again. Errors are
    ''' swallowed, so the caller never sees a failure.
    ''' </summary>
    Private Function DesableViewState(ByVal bDisable As Boolean)
        Try
            cmbview.Enabled = bDisable
            btnToBegining.Enabled = bDisable
            btnToEnd.Enabled = bDisable
            btnPevious.Enabled = bDisable
            btnNext.Enabled = bDisable
            If bDisable = False Then lblFilterPeriod.Text = ""
            If bDisable = False Then cmbview.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' The search uses cmbServiceProvider.SelectedValue after assignment rather than the argument
    ''' itself, together with only the date part of each period picker. Errors go back to the
    ''' caller, not to a message box.
    ''' </summary>
    Public Function FindStatement(ByVal iSelectedServiceProvider As Integer) As Boolean
        Try
            cmbServiceProvider.SelectedValue = iSelectedServiceProvider
            ReconciliationSearch(cmbServiceProvider.SelectedValue, dtpPeriodStart.Value.Date, dtpPeriodEnd.Value.Date)
            BindSearchResult()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' The order matters. The statement is validated, its rows are added, and the changes are
    ''' saved. The save rebuilds mdsCommissionStatment from the server reply, so row 0 read
    ''' afterwards carries the stored CommissionStatementID. When validation fails, nothing is
    ''' returned explicitly, so the result is the Boolean default False.
    ''' </summary>
    Private Function CreateNewCommissionStatement() As Boolean
        Try
            If ValidateNewStatement() Then
                SetValuesForCommissionStatement()
                SaveChangesforCommissionStatement()
                ' Row 0 of the rebuilt dataset is taken as the new statement; this depends on the
                ' save reply putting it first in tblCommissionStatement.
                CommissionStatementID = CInt(mdsCommissionStatment.Tables("tblCommissionStatement").Rows(0)("CommissionStatementID"))
                StatementRef = CStr(mdsCommissionStatment.Tables("tblCommissionStatement").Rows(0)("StatementReference"))
                Note = CStr(mdsCommissionStatment.Tables("tblCommissionStatement").Rows(0)("Note"))
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Only stages rows in mdsCommissionStatment; nothing reaches the server here. Both tables must
    ''' already exist in the dataset, from CommissionStatementList or an earlier save. A missing
    ''' table makes Tables(...) return Nothing, NewRow then throws, and the error goes back to the
    ''' caller.
    ''' </summary>
    Private Function SetValuesForCommissionStatement() As Boolean
        Try
            Dim drCommissionStatment As DataRow
            drCommissionStatment = mdsCommissionStatment.Tables("tblCommissionStatement").NewRow()
            With drCommissionStatment
                .Item("SeviceProviderID") = cmbServiceProvider.SelectedValue
                .Item("StatementReference") = txtStatementRef.Text
                .Item("StatementDate") = dtpStatementDate.Value
                .Item("PeriodStartDate") = dtpPeriodStart.Value
                .Item("PeriodEndDate") = dtpPeriodEnd.Value
                .Item("Note") = txtNote.Text
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            End With
            mdsCommissionStatment.Tables("tblCommissionStatement").Rows.Add(drCommissionStatment)
            'create new network for this statement
            If cmbNetwork.SelectedValue <> 0 Then
                Dim drCommissionStatmentNetwork As DataRow
                drCommissionStatmentNetwork = mdsCommissionStatment.Tables("tblCommissionStatementNetwork").NewRow
                With drCommissionStatmentNetwork
                    .Item("NetworkID") = cmbNetwork.SelectedValue
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End With
                mdsCommissionStatment.Tables("tblCommissionStatementNetwork").Rows.Add(drCommissionStatmentNetwork)
            Else
                For Each drNetwork As DataRow In mdsLookUp.Tables("tblNetwork").Rows
                    ' Lookup ID 0 is the same value the network combo uses for the all-networks
                    ' choice, so it never becomes a link row.
                    If drNetwork.Item("NetworkID") <> 0 Then
                        Dim drCommissionStatmentNetwork As DataRow
                        drCommissionStatmentNetwork = mdsCommissionStatment.Tables("tblCommissionStatementNetwork").NewRow
                        With drCommissionStatmentNetwork
                            .Item("NetworkID") = drNetwork.Item("NetworkID")
                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        End With
                        mdsCommissionStatment.Tables("tblCommissionStatementNetwork").Rows.Add(drCommissionStatmentNetwork)
                    End If
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' GetChanges holds only added, modified or deleted rows and returns Nothing when there are
    ''' none, in which case the service is not called. After a save the dataset is replaced by a
    ''' fresh one merged from the reply. Row states start clean, so a second call sends nothing.
    ''' Views built on the old dataset no longer follow it.
    ''' </summary>
    Private Function SaveChangesforCommissionStatement() As Boolean
        Try
            Dim mdsChanges As DataSet = mdsCommissionStatment.GetChanges()
            If Not mdsChanges Is Nothing Then
                Dim dsTemp As DataSet = oWS.CommissionStatementSave(mdsChanges, cSession.DealerCode)
                'clear table and remerge with data from database
                mdsCommissionStatment = New DataSet
                mdsCommissionStatment.Merge(dsTemp)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fetches the statement and its networks for the current CommissionStatementID, replacing the
    ''' whole dataset. The new DataSet is created before the service call, so a failed call leaves
    ''' it empty and only shows a message.
    ''' </summary>
    Private Function CommissionStatementList()
        Try
            mdsCommissionStatment = New DataSet
            'get new data into temp table
            mdsCommissionStatment.Merge(oWS.CommissionStatementWithNetworkList(Me.CommissionStatementID, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Copies the first statement row into the controls and into StatementRef and Note, and exits
    ''' quietly when there are zero rows. CStr and CDate throw on database nulls, and the error is
    ''' shown in a message box.
    ''' </summary>
    Private Function ShowStatementDetails()
        Try
            Dim dtTemp As DataTable = mdsCommissionStatment.Tables("tblCommissionStatement")
            ' If tblCommissionStatement is absent, dtTemp is Nothing and this line throws, which
            ' the Catch below shows.
            If dtTemp.Rows.Count = 0 Then Exit Function
            dtpStatementDate.Value = CDate(dtTemp.Rows(0)("StatementDate"))
            txtStatementRef.Text = CStr(dtTemp.Rows(0)("StatementReference"))
            txtNote.Text = CStr(dtTemp.Rows(0)("Note"))
            StatementRef = CStr(dtTemp.Rows(0)("StatementReference"))
            Note = CStr(dtTemp.Rows(0)("Note"))
            dtpPeriodStart.Value = CDate(dtTemp.Rows(0)("PeriodStartDate"))
            dtpPeriodEnd.Value = CDate(dtTemp.Rows(0)("PeriodEndDate"))
            cmbServiceProvider.SelectedValue = dtTemp.Rows(0)("SeviceProviderID")
            ' The provider and dates are set before these steps. Checking chkEnableStatement locks
            ' the provider combo through its handler, and the Apply click then searches with the
            ' loaded values.
            chkPeriod.Checked = False
            chkEnableStatement.Checked = True
            btnApply.PerformClick()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Checks stop at the first failure and focus the control to fix. An empty reference sends the
    ''' user to the New Statement button. A start later than the end is rejected, while equal dates
    ''' pass, for example both 1 March.
    ''' </summary>
    Private Function ValidateNewStatement() As Boolean
        Try

            If txtStatementRef.Text.Length = 0 Then
                MessageBox.Show("Please select a commission statement.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                btnNewStatement.Focus()
                Return False
            End If
            If dtpPeriodStart.Value > dtpPeriodEnd.Value Then
                MessageBox.Show("Please enter a valid date range.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                dtpPeriodStart.Focus()
                Return False
            End If
            If cmbNetwork.SelectedValue = 0 Then
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Events"

    ''' <summary>
    ''' Steps the filtered view backwards; FilterConnectionsByViewState(False) moves the window, and
    ''' the Finally block restores the cursor even after an error.
    ''' </summary>
    Private Sub btnPevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPevious.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Call FilterConnectionsByViewState(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same as the previous button but moving forwards.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Call FilterConnectionsByViewState(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmbview_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbview.SelectedIndexChanged
        Try

            ' Mode 0 shows every search row, mode 1 a single day, and mode 2 a window of up to
            ' seven days.
            Select Case cmbview.SelectedIndex
                Case 0 : iCurrentViewState = 0
                    ' Mode 0 rebinds only when a search has already run; otherwise it just records
                    ' the mode.
                    If Not mdsReconciliationSearch Is Nothing Then
                        lblFilterPeriod.Text = ""
                        mdvSearchData = mdsReconciliationSearch.Tables("tblReconciliationSearch").DefaultView
                        Call BindSearchResult()
                    End If

                Case 1 : iCurrentViewState = 1
                    ' Both bounds end up equal to the previous end date. For example, a window of
                    ' 3 to 10 March becomes 10 March to 10 March.
                    dtCurrentViewStateDate = dtCurrentViewEndDate
                    dtCurrentViewEndDate = dtCurrentViewStateDate
                    lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                    Call CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                Case 2 : iCurrentViewState = 2
                    dtCurrentViewStateDate = dtSearchResultStartDate
                    ' The week starts at the first search date and runs seven days, capped at the
                    ' last search date. For example, results spanning 1 to 5 March give 1 March,
                    ' with 8 March capped to 5 March. The label then reads "01 Mar 2024 to 05 Mar
                    ' 2024", and the word "to" is passed through TranslateText.
                    dtCurrentViewEndDate = DateAdd(DateInterval.Day, 7, dtCurrentViewStateDate)
                    If dtCurrentViewEndDate > dtSearchResultEndDate Then
                        dtCurrentViewEndDate = dtSearchResultEndDate
                    End If
                    lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy") & " " & mCommon.TranslateText("to", "") & " " & Format(dtCurrentViewEndDate.Date, "dd MMM yyyy")
                    Call CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub chkView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkView.CheckedChanged
        Try
            ' The tick turns navigation on; clearing it turns navigation off and falls back to the
            ' full view through DesableViewState.
            DesableViewState(chkView.Checked)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnToBegining_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToBegining.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Jumping to the first day acts only in day mode; the week and all-rows modes leave
            ' the view unchanged.
            Select Case iCurrentViewState
                Case 1
                    ' Day
                    dtCurrentViewStateDate = dtSearchResultStartDate
                    dtCurrentViewEndDate = dtSearchResultStartDate
                    lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                    Call CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                Case 2
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnToEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToEnd.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Mirrors the jump to the beginning, using the last search date for both bounds.
            Select Case iCurrentViewState
                Case 1
                    ' Day
                    dtCurrentViewStateDate = dtSearchResultEndDate
                    dtCurrentViewEndDate = dtSearchResultEndDate
                    lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                    Call CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                Case 2
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Label22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label23.Click, Label22.Click

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub pnlFilter_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlFilter.Paint

    End Sub

    Private Sub btnSearchStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchStatement.Click
        Try
            ' Opens the statement search modally, owned by this form with Screen 2. A form shown
            ' with ShowDialog is not disposed on close, so it is disposed explicitly.
            Dim frm As New frmCommissionStatementSearch
            frm.CalritroOwner = Me
            frm.Screen = 2
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNewStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewStatement.Click
        Try
            ' Opens the statement editor in the same modal, owned pattern and disposes it
            ' afterwards.
            Dim frm As New frmCommissionStatement
            frm.CalritroOwner = Me
            frm.Screen = 2
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgConnection_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgConnection.MouseUp

    End Sub
    Private Sub SelectRow(ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub


    Private Sub dgConnection_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgConnection.Sorted
        Try
            ' Rebinds after the user sorts the grid so the bound view and the displayed rows stay
            ' in step.
            BindSearchResult()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkEnableStatement_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableStatement.CheckedChanged
        Try
            ' In statement mode the provider loaded from the statement is locked and the period
            ' filter is cleared. Leaving statement mode unlocks the provider combo again.
            If chkEnableStatement.Checked Then
                cmbServiceProvider.Enabled = False
                chkPeriod.Checked = False
            Else
                cmbServiceProvider.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the Select flag on every row in the search table, including rows hidden by a view
    ''' filter, then refreshes the count. It does nothing when the grid has no rows.
    ''' </summary>
    Private Sub DeSelectAll()
        Try
            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub
            For Each drConnectionSearch As DataRow In mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows
                drConnectionSearch.Item("Select") = 0
            Next
            DisplayCount()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Counts over the whole search table, not the filtered view. For example, 12 rows with 3
    ''' ticked gives "3 Selected / 12 Listed ". No dataset or an empty table gives "0 Selected / 0
    ''' Listed".
    ''' </summary>
    Private Sub DisplayCount()
        Try
            Dim drCheck() As DataRow
            Dim iTotal, iChecked As Integer
            Dim sDividerRow As String = ""
            iTotal = 0 : iChecked = 0
            If Not mdsReconciliationSearch Is Nothing AndAlso mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows.Count > 0 Then
                iTotal = mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows.Count
                drCheck = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = True")
                iChecked = drCheck.Length
                sDividerRow = CStr(iChecked) & " Selected / " & CStr(iTotal) & " Listed "
            Else
                sDividerRow = "0 Selected / 0 Listed"
            End If
            lblCount.Text = sDividerRow
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub dgConnection_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgConnection.CellValidated
        Try
            ' The count is refreshed on cell validation, selection change and leaving the grid;
            ' errors are ignored so these frequent events never raise message boxes.
            Call DisplayCount()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A tick stays in the grid's open row edit until that edit ends; the buttons read the ticks
    ''' from the table, so the edit ends as the tick reaches the row.
    ''' </summary>
    Private Sub dgConnection_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgConnection.CellValueChanged
        If Not mdvSearchData Is Nothing Then Me.BindingContext(mdvSearchData).EndCurrentEdit()
    End Sub

    Private Sub dgConnection_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgConnection.SelectionChanged
        Try
            Call DisplayCount()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub dgConnection_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgConnection.Leave
        Try
            Call DisplayCount()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnCopytoClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopytoClipBoard.Click
        Try
            ' Multi-select is turned on only long enough to select every cell and copy them with
            ' header text, then switched off. The True argument keeps the copied data on the
            ' clipboard after the application exits.
            If dgConnection.RowCount > 0 Then
                dgConnection.MultiSelect = True
                dgConnection.SelectAll()
                dgConnection.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
                Clipboard.SetDataObject(dgConnection.GetClipboardContent, True)
                dgConnection.ClearSelection()
                dgConnection.MultiSelect = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsmiReviewPaymentDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiReviewPaymentDetails.Click
        Try
            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub
            ' Ending the edit and moving focus off the grid commits a pending tick to the table
            ' before the Select flags are read.
            dgConnection.EndEdit()
            GroupBox6.Focus()
            Dim mdsChanges As DataSet = mdsReconciliationSearch.GetChanges
            Dim drCheckedRow() As DataRow = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = True")
            If drCheckedRow.Length = 0 Then
                MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' A GetSelected result of exactly one element stops the action with a message before
            ' any dialog opens.
            Dim arr() As Integer = GetSelected()
            If arr.Length = 1 Then
                MessageBox.Show("Only Connections can be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The payment dialog receives the chosen IDs, the statement details and the current
            ' provider. FromResolveDisputes is True and iFormID is 2.
            Dim frm As New frmCommissionPayment
            frm.ConnectionIDs = arr
            frm.CommissionStatementID = CommissionStatementID
            frm.ServiceProviderID = cmbServiceProvider.SelectedValue
            frm.StatementRef = StatementRef
            frm.PaymentNote = Note
            frm.FromResolveDisputes = True
            frm.iFormID = 2 ' from Reconciliation
            ' The dialog works on a copy, so its edits reach this grid only when it reports
            ' Changed.
            frm.mdsRec = mdsReconciliationSearch.Copy
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.CalritroOwner = Me
            frm.ShowDialog()
            ' The returned data refills the existing dataset in place rather than replacing it, so
            ' views already built on it stay attached. AcceptChanges marks the merged rows
            ' unchanged so they are not seen as pending edits.
            If frm.Changed Then
                ' rebind
                Dim mdsTemp As New DataSet
                mdsTemp = frm.mdsRec
                If mdsTemp.Tables.Count > 0 Then
                    mdsReconciliationSearch.Clear()
                    mdsReconciliationSearch.Merge(mdsTemp, False)
                    mdsReconciliationSearch.AcceptChanges()
                    Call BindSearchResult()
                End If
            End If
            frm.Dispose()
            ' Ticks are cleared after the dialog closes whether or not anything changed.
            DeSelectAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tsmiInquireWithNetwork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiEnquireWithNetwork.Click
        Try
            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub
            ' Same commit-and-validate steps as the payment review, before sending the chosen IDs
            ' to EnquirewithNetwork.
            dgConnection.EndEdit()
            GroupBox6.Focus()
            Dim mdsChanges As DataSet = mdsReconciliationSearch.GetChanges
            Dim drCheckedRow() As DataRow = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")
            If drCheckedRow.Length = 0 Then
                MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim arr() As Integer = GetSelected()
            If arr.Length = 1 Then
                MessageBox.Show("Only Connections can be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The search reruns only when the enquiry returns True, using the current provider.
            If EnquirewithNetwork(arr) Then
                Dim PeriodStartDate, PeriodEndDate As Date
                If chkPeriod.Checked = True Then
                    PeriodStartDate = dtpPeriodStart.Value.Date
                    PeriodEndDate = dtpPeriodEnd.Value.Date
                Else
                    ' Without the period filter, both bounds are the fixed date 01/01/1800. Day
                    ' and month are both 1, so the string parses the same under day-first and
                    ' month-first cultures.
                    PeriodStartDate = CDate("01/01/1800")
                    PeriodEndDate = CDate("01/01/1800")
                End If
                ReconciliationSearch(cmbServiceProvider.SelectedValue, PeriodStartDate, PeriodEndDate)
                BindSearchResult()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
