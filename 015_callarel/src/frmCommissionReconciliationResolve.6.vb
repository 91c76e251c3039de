' Event handlers for a form that works on a grid of reconciliation search results and on its
' filter panel. Each bulk action follows the same order: commit the pending grid edit, check that
' some row in tblReconciliationSearch has its Select flag set, get the IDs from GetSelected, and
' run the operation. When the operation succeeds, the handler reruns ReconciliationSearch with the
' current provider and period, then rebinds the grid. The handlers share mdsReconciliationSearch,
' the dataset behind dgConnection. Exceptions inside the click handlers are shown in a message box
' rather than propagated, and Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmCommissionReconciliationResolve
    Inherits callarel.frmBase

    ''' <summary>
    ''' Members take the default underlying values 0, 1 and 2 in declaration order.
    ''' </summary>
    Private Enum ViewState

        All
        ByDay
        ByWeek

    End Enum

    ''' <summary>
    ''' Link text while the filter panel is visible. The same constant is stored in the link's Tag,
    ''' so the state test in lnkDisplayMode_Click does not depend on the translated Text.
    ''' </summary>
    Private Const NormalDisplay As String = "Hide>>"
    ''' <summary>
    ''' Link text and Tag while the filter panel is hidden.
    ''' </summary>
    Private Const HideDisplay As String = "<<Show"


    ''' <summary>
    ''' Marks the ticked connections as awaiting payment through AwaitingPayment. The search is
    ''' refreshed and the count reported only when that call returns True.
    ''' </summary>
    Private Sub tsmiAwaitingPayment_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles tsmiAwaitingPayment.Click

        Try

            ' An empty grid leaves nothing to act on.
            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub

            ' Committing the cell edit and moving focus off the grid lets a just-ticked Select box
            ' reach tblReconciliationSearch before the filter below reads it.
            dgConnection.EndEdit()
            GroupBox6.Focus()

            mdsReconciliationSearch.GetChanges()
            ' These rows only decide whether anything is ticked; the IDs acted on come from
            ' GetSelected.
            Dim reconciliationSearchRows As DataRow() = _
                 mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If reconciliationSearchRows.Length = 0 Then

                MessageBox.Show("No connections selected.", "calritro connect", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim arr As Integer() = GetSelected()

            ' The messages below report arr.Length - 1 connections, so a one-element array counts
            ' as none and is rejected. For example, three elements produce "2 Connection(s)".
            If arr.Length = 1 Then

                MessageBox.Show("Only Connections can be selected.", "calritro connect", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Information)
                Exit Sub
            End If

            If AwaitingPayment(arr) Then

                Dim start As Date
                Dim end1 As Date
                ' With the period filter off, start and end both get the same fixed date. Because
                ' day and month in the literal are both 01, it converts to 1 January 1800
                ' whichever day/month order the culture uses.
                If (chkPeriod.Checked) Then
                    start = dtpPeriodStart.Value.Date
                    end1 = dtpPeriodEnd.Value.Date
                Else
                    start = "01/01/1800"
                    end1 = "01/01/1800"
                End If
                ' The query is rerun with the same provider and dates so the grid shows the rows
                ' as the operation left them.
                ReconciliationSearch(cmbServiceProvider.SelectedValue, start, end1)

                BindSearchResult()
                MessageBox.Show(arr.Length - 1 & " Connection(s) marked as awaiting payment.", "calritro connect", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Any failure, including one from the search or binding, ends here, so the grid is not
            ' rebound after an error.
            MessageBox.Show(ex.Message, "calritro connect", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Resolves disputes for the ticked connections through ResolvedSelected. It uses the same
    ''' guards, refresh and count as tsmiAwaitingPayment_Click, and tssbIgnoreClose_ButtonClick
    ''' repeats these steps.
    ''' </summary>
    Private Sub tsmiIgnoreClose_Click(ByVal sender As System.Object, _
       ByVal e As System.EventArgs) Handles tsmiIgnoreClose.Click

        Try

            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub

            dgConnection.EndEdit()
            GroupBox6.Focus()

            mdsReconciliationSearch.GetChanges()
            Dim reconciliationSearchRows As DataRow() = _
                 mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If reconciliationSearchRows.Length = 0 Then

                MessageBox.Show("No connections selected.", "calritro connect", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim arr As Integer() = GetSelected()

            If arr.Length = 1 Then

                MessageBox.Show("Only Connections can be selected.", "calritro connect", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Information)
                Exit Sub
            End If

            If ResolvedSelected(arr) Then

                Dim start As Date
                Dim end1 As Date
                If (chkPeriod.Checked) Then
                    start = dtpPeriodStart.Value.Date
                    end1 = dtpPeriodEnd.Value.Date
                Else
                    start = "01/01/1800"
                    end1 = "01/01/1800"
                End If
                ReconciliationSearch(cmbServiceProvider.SelectedValue, start, end1)
                BindSearchResult()

                ' The count again excludes the extra element, as arr.Length - 1.
                MessageBox.Show("Resolved Disputes for " & arr.Length - 1 & " Connection(s).", "calritro connect", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for statement details in frmCommissionReconciliationStatement before anything is
    ''' changed, then applies payment to the ticked connections through PaidAmountAdjusted.
    ''' </summary>
    Private Sub tsmiPayExpected_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles tsmiPayExpected.Click

        Try

            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub

            dgConnection.EndEdit()
            GroupBox6.Focus()

            mdsReconciliationSearch.GetChanges()
            Dim reconciliationSearchRows As DataRow() = _
                 mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If reconciliationSearchRows.Length = 0 Then

                MessageBox.Show("No connections selected.", "calritro connect", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim arr As Integer() = GetSelected()

            If arr.Length = 1 Then

                MessageBox.Show("Only Connections can be selected.", "calritro connect", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim frm As New frmCommissionReconciliationStatement
            frm.CalritroOwner = Me

            ' The current statement ID goes into the dialog only when it is above zero and the
            ' statement option is ticked. Otherwise nothing is set on the dialog's ID from here.
            If Me.CommissionStatementID > 0 And chkEnableStatement.Checked = True Then
                frm.CommissionStatementID = Me.CommissionStatementID
            End If

            frm.StartPosition = FormStartPosition.CenterScreen

            ' Cancel disposes the dialog and abandons the payment. OK disposes it and carries on
            ' to the update.
            Select Case frm.ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    frm.Dispose()

                Case Windows.Forms.DialogResult.Cancel
                    frm.Dispose()

                    Exit Sub

            End Select


            ' The wait cursor covers the update and the re-search. Finally restores it on every
            ' exit, including the early returns above and any exception.
            Me.Cursor = Cursors.WaitCursor
            If PaidAmountAdjusted(arr) Then

                Dim start As Date
                Dim end1 As Date
                If (chkPeriod.Checked) Then
                    start = dtpPeriodStart.Value.Date
                    end1 = dtpPeriodEnd.Value.Date
                Else
                    start = "01/01/1800"
                    end1 = "01/01/1800"
                End If

                ReconciliationSearch(cmbServiceProvider.SelectedValue, start, end1)
                BindSearchResult()

                MessageBox.Show("Commission Paid for " & arr.Length - 1 & " Connection(s).", "calritro connect", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Opens frmCommissionPayment modally for the ticked connections. If the form reports a change,
    ''' this form's search data is replaced with the dataset the payment form hands back.
    ''' </summary>
    Private Sub tssbReviewPaymentDetails_ButtonClick(ByVal sender As Object, _
                      ByVal e As System.EventArgs) Handles tssbReviewPaymentDetails.ButtonClick

        Try

            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub

            dgConnection.EndEdit()
            GroupBox6.Focus()

            mdsReconciliationSearch.GetChanges()
            Dim reconciliationSearchRows As DataRow() = _
                 mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = True")

            If reconciliationSearchRows.Length = 0 Then

                MessageBox.Show("No connections selected.", "calritro connect", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim arr As Integer() = GetSelected()

            If arr.Length = 1 Then

                MessageBox.Show("Only Connections can be selected.", "calritro connect", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim frm As New frmCommissionPayment
            frm.ConnectionIDs = arr

            ' Statement ID, reference and note are passed from this form's state, and the provider
            ' comes from the current combo selection.
            frm.CommissionStatementID = Me.CommissionStatementID
            frm.ServiceProviderID = cmbServiceProvider.SelectedValue
            frm.StatementRef = Me.StatementRef
            frm.PaymentNote = Me.Note

            frm.FromResolveDisputes = True
            frm.iFormID = 2

            ' The payment form edits a copy. Its changes reach the grid only through the merge
            ' below, and only when Changed is set.
            frm.mdsRec = mdsReconciliationSearch.Copy()
            frm.StartPosition = FormStartPosition.CenterScreen

            frm.CalritroOwner = Me
            frm.ShowDialog()

            If frm.Changed Then
                Dim dsL2 As New DataSet
                dsL2 = frm.mdsRec

                ' A returned dataset with no tables leaves the current results and binding as they
                ' are.
                If dsL2.Tables.Count > 0 Then

                    ' Clearing and then merging with preserveChanges False replaces the rows with
                    ' the returned values. AcceptChanges then marks them unchanged, so they do not
                    ' later show up as pending edits.
                    mdsReconciliationSearch.Clear()
                    mdsReconciliationSearch.Merge(dsL2, False)
                    mdsReconciliationSearch.AcceptChanges()

                    BindSearchResult()
                End If

            End If

            ' DeSelectAll runs whether or not the payment form changed anything.
            frm.Dispose()
            DeSelectAll()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as tsmiIgnoreClose_Click: guard, collect IDs, call ResolvedSelected, then
    ''' refresh on success.
    ''' </summary>
    Private Sub tssbIgnoreClose_ButtonClick(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles tssbIgnoreClose.ButtonClick

        Try

            If dgConnection.RowCount = 0 Then Exit Sub
            If dgConnection.CurrentRow.Index = -1 Then Exit Sub

            dgConnection.EndEdit()
            GroupBox6.Focus()

            mdsReconciliationSearch.GetChanges()
            Dim reconciliationSearchRows As DataRow() = _
                 mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If reconciliationSearchRows.Length = 0 Then

                MessageBox.Show("No connections selected.", "calritro connect", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim arr As Integer() = GetSelected()

            If arr.Length = 1 Then

                MessageBox.Show("Only Connections can be selected.", "calritro connect", _
                 MessageBoxButtons.OK, _
                 MessageBoxIcon.Information)
                Exit Sub
            End If

            If ResolvedSelected(arr) Then

                Dim start As Date
                Dim end1 As Date
                If (chkPeriod.Checked) Then
                    start = dtpPeriodStart.Value.Date
                    end1 = dtpPeriodEnd.Value.Date
                Else
                    start = "01/01/1800"
                    end1 = "01/01/1800"
                End If
                ReconciliationSearch(cmbServiceProvider.SelectedValue, start, end1)

                BindSearchResult()

                MessageBox.Show("Resolved Disputes for " & arr.Length - 1 & " Connection(s).", "calritro connect", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        End Try


    End Sub


    ''' <summary>
    ''' Opens frmConnectionView for the ticked connections. Show, rather than ShowDialog, keeps this
    ''' form usable while the view is open.
    ''' </summary>
    Private Sub btnViewConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewConnection.Click

        Try
            ' Without a current row, there is nothing to view.
            If dgConnection.CurrentRow Is Nothing Then Exit Sub
            If Not (dgConnection.CurrentRow.Index = -1) Then
                Dim reconciliationSearchRows As DataRow() = _
                   mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = True")

                If reconciliationSearchRows.Length = 0 Then

                    MessageBox.Show("No connections selected.", "calritro connect", _
                     MessageBoxButtons.OK, _
                     MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim arr As Integer() = GetSelected()

                If arr.Length = 1 Then

                    MessageBox.Show("Only Connections can be selected.", "calritro connect", _
                     MessageBoxButtons.OK, _
                     MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim frm As New frmConnectionView
                frm.CalritroOwner = Me
                frm.ConnectionIDs = arr
                frm.Show()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An emptied filter box is reset to 0 when focus leaves, so the dispute-value bound always
    ''' holds a number. Text made only of spaces is not empty and is kept as typed.
    ''' </summary>
    Private Sub txtDisputeValueGreaterThan_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisputeValueGreaterThan.Leave
        If txtDisputeValueGreaterThan.Text = "" Then
            ' The Integer 0 is implicitly converted to the string "0".
            txtDisputeValueGreaterThan.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' Same reset for the upper dispute-value bound.
    ''' </summary>
    Private Sub txtDisputeValueLessThan_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisputeValueLessThan.Leave
        If txtDisputeValueLessThan.Text = "" Then
            txtDisputeValueLessThan.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Toggles the filter panel and swaps the link between its two captions.
    ''' </summary>
    Private Sub lnkDisplayMode_Click(sender As System.Object, _
                                             e As System.EventArgs) Handles lnkDisplayMode.Click
        Try
            ' The state is read from Tag rather than Text. Any Tag other than HideDisplay,
            ' including NormalDisplay, takes the hide branch.
            If lnkDisplayMode.Tag = HideDisplay Then
                pnlFilter.Visible = True
                ' The displayed caption goes through TranslateText, while Tag keeps the
                ' untranslated constant for the next comparison.
                lnkDisplayMode.Text = mCommon.TranslateText(NormalDisplay, "")
                lnkDisplayMode.Tag = NormalDisplay
            Else
                pnlFilter.Visible = False
                lnkDisplayMode.Text = mCommon.TranslateText(HideDisplay, "")
                lnkDisplayMode.Tag = HideDisplay
            End If
        Catch ex As Exception
            ' The cursor is restored from the session setting before the error is shown.
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString(), "calritro connect", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
