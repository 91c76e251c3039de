' Drives part of the commission reconciliation form: creating and saving commission statements
' through oWS, reloading a statement into mdsCommissionStatment and copying its first row into
' form controls, marking connections as not paid, and stepping a date window over search results.
' SetValuesForCommissionStatement adds rows to the shared dataset,
' SaveChangesforCommissionStatement replaces that dataset with what the service returns, and
' CreateNewCommissionStatement then reads the saved values from row 0, so the three must run in
' that order. The view handlers keep iCurrentViewState, dtCurrentViewStateDate and
' dtCurrentViewEndDate, which the navigation buttons read and pass to CreateFrilteredView. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Option Explicit On
Imports calritro.View.Common
Partial Public Class frmCommissionReconciliation
    Inherits frmBase
#Region "Private Variables/Constants/Structure"

    ''' <summary>
    ''' The values match the item indexes of cmbview, because cmbview_SelectedIndexChanged compares
    ''' SelectedIndex against them; reordering the combo items or these members changes which view
    ''' is chosen.
    ''' </summary>
    Private Enum ViewState
        All = 0
        ByDay = 1
        ByWeek = 2
    End Enum

#End Region
#Region "Private Functions"
    ''' <summary>
    ''' Sends the selected connection IDs with the logged-in employee, the provider selected in
    ''' cmbServiceProvider and the dealer code. It returns True only when the call does not throw;
    ''' any exception is rethrown, so callers never see False.
    ''' </summary>
    Private Function MarkAdNotPaid(ByVal iSelectedConnections As Int32()) As Boolean
        Try

            oWS.ReconciliationMarkNotPaid(iSelectedConnections, cSession.LogedInEmployeeID, cmbServiceProvider.SelectedValue, cSession.DealerCode)
            Return True
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Each caption is built from two separately translated halves joined with vbCrLf, so the
    ''' button shows the payment kind on the first line and the received wording on the second.
    ''' </summary>
    Private Function SetButtonText()
        Try
            Dim sText As String
            sText = mCommon.TranslateText("Expected Payment") & vbCrLf & mCommon.TranslateText("Received")
            btnExpectedPaid.Text = sText
            sText = mCommon.TranslateText("Full Payment") & vbCrLf & mCommon.TranslateText("Received")
            btnFullyPaid.Text = sText
            sText = mCommon.TranslateText("Over/Under Payment") & vbCrLf & mCommon.TranslateText("Received")
            btnEnterPayments.Text = sText
            sText = mCommon.TranslateText("No Payment") & vbCrLf & mCommon.TranslateText("Received")
            btnSetUnderPaid.Text = sText
            sText = mCommon.TranslateText("Unrecognised") & vbCrLf & mCommon.TranslateText("Payment Received")
            btnRegisterUnrecognised.Text = sText
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' The flag is copied straight to Enabled, so True enables the view combo and the four
    ''' navigation buttons and False disables them. On False the period label is cleared and cmbview
    ''' is reset to index 0, ViewState.All, which raises cmbview_SelectedIndexChanged when the index
    ''' actually changes. Exceptions are swallowed.
    ''' </summary>
    Private Function DesableViewState(ByVal bDisable As Boolean)
        Try
            cmbview.Enabled = bDisable
            btnToBegining.Enabled = bDisable
            btnToEnd.Enabled = bDisable
            btnPevious.Enabled = bDisable
            btnNext.Enabled = bDisable
            If bDisable = False Then
                lblFilterPeriod.Text = ""
            End If
            If Not bDisable Then
                cmbview.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Function
#End Region
#Region "Public Functions"
    ''' <summary>
    ''' Stores the provider, selects it in the combo, then searches using the combo's SelectedValue
    ''' and the dtPeriodStartDate and dtPeriodEndDate fields before rebinding, so the grid reflects
    ''' the new provider over the current period.
    ''' </summary>
    Public Function FindStatement(ByVal iSelectedServiceProvider As Integer)
        Try
            ServiceProvider = iSelectedServiceProvider
            cmbServiceProvider.SelectedValue = iSelectedServiceProvider
            ReconciliationSearch(cmbServiceProvider.SelectedValue, dtPeriodStartDate, dtPeriodEndDate)
            BindSearchResult()
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Returns True only after validation passes and the save completes. When ValidateNewStatement
    ''' fails the function reaches its end without a Return, so the Boolean result is the default
    ''' False.
    ''' </summary>
    Private Function CreateNewCommissionStatement() As Boolean
        Try
            If ValidateNewStatement() Then
                SetValuesForCommissionStatement()
                SaveChangesforCommissionStatement()
                ' Reads from the dataset that SaveChangesforCommissionStatement put in place, not
                ' the rows just built, so the ID is whatever the service sent back in row 0.
                CommissionStatementID = mdsCommissionStatment.Tables("tblCommissionStatement").Rows(0)("CommissionStatementID")
                StatementRef = mdsCommissionStatment.Tables("tblCommissionStatement").Rows(0)("StatementReference")
                Note = mdsCommissionStatment.Tables("tblCommissionStatement").Rows(0)("Note")
                Return True
            Else
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Adds one tblCommissionStatement row from the form inputs, then network rows. A network
    ''' chosen in cmbNetwork gives a single row; a value of 0 instead gives one row for each
    ''' tblNetwork lookup row whose NetworkID is not 0, so lookup IDs 0, 3 and 5 produce rows for 3
    ''' and 5. New rows are in the Added state, which is what lets GetChanges pick them up.
    ''' </summary>
    Private Function SetValuesForCommissionStatement()
        Try
            Dim dr As DataRow
            Dim drNetwork, drNetworkCheck As DataRow
            dr = mdsCommissionStatment.Tables("tblCommissionStatement").NewRow()
            With dr
                .Item("SeviceProviderID") = cmbServiceProvider.SelectedValue
                .Item("StatementReference") = txtStatementRef.Text
                .Item("StatementDate") = dtpStatementDate.Value
                .Item("PeriodStartDate") = dtpPeriodStart.Value
                .Item("PeriodEndDate") = dtpPeriodEnd.Value
                .Item("Note") = txtNote.Text
                .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            End With
            mdsCommissionStatment.Tables("tblCommissionStatement").Rows.Add(dr)

            ' A selected value of 0 is treated as every network in the lookup table.
            If cmbNetwork.SelectedValue <> 0 Then
                drNetwork = mdsCommissionStatment.Tables("tblCommissionStatementNetwork").NewRow()
                With drNetwork
                    .Item("NetworkID") = cmbNetwork.SelectedValue
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                End With
                mdsCommissionStatment.Tables("tblCommissionStatementNetwork").Rows.Add(drNetwork)
            Else
                For Each drNetworkCheck In mdsLookUp.Tables("tblNetwork").Rows
                    If drNetworkCheck("NetworkID") <> 0 Then
                        drNetwork = mdsCommissionStatment.Tables("tblCommissionStatementNetwork").NewRow()
                        With drNetwork
                            .Item("NetworkID") = drNetworkCheck("NetworkID")
                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        End With
                        mdsCommissionStatment.Tables("tblCommissionStatementNetwork").Rows.Add(drNetwork)
                    End If
                Next

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' GetChanges returns Nothing when no row was added, changed or deleted, and then the service
    ''' is not called. Otherwise only the changed rows are sent, and the returned dataset replaces
    ''' the local one through a new DataSet and Merge, so local rows the service does not return are
    ''' dropped.
    ''' </summary>
    Private Function SaveChangesforCommissionStatement()
        Try

            Dim dst As DataSet
            dst = mdsCommissionStatment.GetChanges
            If Not dst Is Nothing Then
                Dim DsAfterSave As DataSet
                DsAfterSave = oWS.CommissionStatementSave(dst, cSession.DealerCode)

                mdsCommissionStatment = New DataSet
                mdsCommissionStatment.Merge(DsAfterSave)

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' The dataset is reset before the call, so if the service throws the form is left with an
    ''' empty dataset; the error is shown rather than rethrown and callers carry on.
    ''' </summary>
    Private Function CommissionStatementList()
        Try

            mdsCommissionStatment = New DataSet
            mdsCommissionStatment.Merge(oWS.CommissionStatementWithNetworkList(CommissionStatementID, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Fills the new-statement controls and the StatementRef and Note fields from row 0, and leaves
    ''' everything unchanged when the table has no rows.
    ''' </summary>
    Private Function ShowStatementDetails()
        Try
            Dim dtCommissionStatement As DataTable
            dtCommissionStatement = mdsCommissionStatment.Tables("tblCommissionStatement")
            With dtCommissionStatement
                If .Rows.Count = 0 Then
                    Exit Function
                End If
                dtpStatementDate.Value = .Rows(0)("StatementDate")
                txtStatementRef.Text = .Rows(0)("StatementReference")
                txtNote.Text = .Rows(0)("Note")
                StatementRef = .Rows(0)("StatementReference")
                Note = .Rows(0)("Note")
                dtpPeriodStart.Value = .Rows(0)("PeriodStartDate")
                dtpPeriodEnd.Value = .Rows(0)("PeriodEndDate")
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Requires a non-empty reference and a start date not after the end date; equal dates pass.
    ''' Each failure shows a warning, moves focus to the related control and returns False.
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
    ''' Passes False to FilterConnectionsByViewState to step backwards; the Finally block restores
    ''' the cursor even when the filter throws.
    ''' </summary>
    Private Sub btnPevious_Click(sender As Object, e As System.EventArgs) Handles btnPevious.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            FilterConnectionsByViewState(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Passes True to FilterConnectionsByViewState to step forwards, with the same cursor handling
    ''' as btnPevious_Click.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As System.EventArgs) Handles btnNext.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            FilterConnectionsByViewState(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' All restores the whole search table's DefaultView, but only once a search has filled
    ''' mdsReconciliationSearch. ByDay and ByWeek rebuild the filtered view for a date window.
    ''' </summary>
    Private Sub cmbview_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbview.SelectedIndexChanged
        Try
            Select Case cmbview.SelectedIndex
                Case ViewState.All
                    iCurrentViewState = ViewState.All
                    If Not (mdsReconciliationSearch Is Nothing) Then
                        lblFilterPeriod.Text = ""
                        mdvSearchData = mdsReconciliationSearch.Tables("tblReconciliationSearch").DefaultView
                        BindSearchResult()
                    End If

                Case ViewState.ByDay
                    iCurrentViewState = ViewState.ByDay
                    ' Start takes the current end date and end then takes that same date, so both
                    ' equal the previous end; a week window of day 1 to day 8 becomes the single
                    ' day 8.
                    dtCurrentViewStateDate = dtCurrentViewEndDate
                    dtCurrentViewEndDate = dtCurrentViewStateDate
                    lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                    CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)
                Case ViewState.ByWeek
                    iCurrentViewState = ViewState.ByWeek
                    dtCurrentViewStateDate = dtSearchResultStartDate
                    ' The week spans seven days from the search start, clamped to the search end:
                    ' start day 1 with end day 20 gives day 1 to day 8, while end day 5 gives day
                    ' 1 to day 5.
                    dtCurrentViewEndDate = DateAdd(DateInterval.Day, 7, dtCurrentViewStateDate)
                    If dtCurrentViewEndDate > dtSearchResultEndDate Then
                        dtCurrentViewEndDate = dtSearchResultEndDate
                    End If
                    lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy") & " " & mCommon.TranslateText("to") & " " & Format(dtCurrentViewEndDate.Date, "dd MMM yyyy")
                    CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)

            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Ticking resets the status filter to its first item and locks it; unticking unlocks it, still
    ''' on the first item.
    ''' </summary>
    Private Sub chkOutStanding_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkOutStanding.CheckedChanged
        Try
            cmbStatus.SelectedIndex = 0
            cmbStatus.Enabled = Not chkOutStanding.Checked
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The checkbox state goes straight to DesableViewState, so checking it enables the view combo
    ''' and navigation, and unchecking it returns to the All view.
    ''' </summary>
    Private Sub chkView_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkView.CheckedChanged
        Try
            DesableViewState(chkView.Checked)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' In ByDay the window jumps to the first day of the search results; in other views nothing
    ''' changes.
    ''' </summary>
    Private Sub btnToBegining_Click(sender As Object, e As System.EventArgs) Handles btnToBegining.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case iCurrentViewState
                Case ViewState.ByDay
                    dtCurrentViewStateDate = dtSearchResultStartDate
                    dtCurrentViewEndDate = dtSearchResultStartDate
                    lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                    CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)


                Case ViewState.ByWeek
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' In ByDay the window jumps to the last day of the search results; in other views nothing
    ''' changes.
    ''' </summary>
    Private Sub btnToEnd_Click(sender As Object, e As System.EventArgs) Handles btnToEnd.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case iCurrentViewState
                Case ViewState.ByDay
                    dtCurrentViewStateDate = dtSearchResultEndDate
                    dtCurrentViewEndDate = dtSearchResultEndDate
                    lblFilterPeriod.Text = Format(dtCurrentViewStateDate.Date, "dd MMM yyyy")
                    CreateFrilteredView(dtCurrentViewStateDate, dtCurrentViewEndDate)

                Case ViewState.ByWeek
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the search dialog modally with this form as its owner and Screen 7. Dispose is called
    ''' after ShowDialog returns because a form shown modally is not disposed when closed.
    ''' </summary>
    Private Sub btnSearchCommStatement_Click(sender As Object, e As EventArgs) Handles btnSearchCommStatement.Click
        Try
            Dim fComSearch As New frmCommissionStatementSearch
            fComSearch.CalritroOwner = Me
            fComSearch.Screen = 7
            fComSearch.StartPosition = FormStartPosition.CenterScreen
            fComSearch.ShowDialog()
            fComSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the statement dialog modally with Screen 1 and disposes it on return, as in
    ''' btnSearchCommStatement_Click.
    ''' </summary>
    Private Sub btnNewCSStatement_Click(sender As Object, e As EventArgs) Handles btnNewCSStatement.Click
        Try
            Dim fComStatement As New frmCommissionStatement
            fComStatement.CalritroOwner = Me
            fComStatement.Screen = 1
            fComStatement.StartPosition = FormStartPosition.CenterScreen
            fComStatement.ShowDialog()
            fComStatement.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Copies row 0 into the statement controls, the period pickers and the provider combo, then
    ''' ticks both checkboxes and clicks Apply. The values must be set before PerformClick so the
    ''' apply runs with this statement's provider and period, and chkEnableStatement's handler locks
    ''' the provider combo.
    ''' </summary>
    Private Function ShowCommissionStatementDetails()
        Try
            Dim dtCommissionStatement As DataTable
            dtCommissionStatement = mdsCommissionStatment.Tables("tblCommissionStatement")
            With dtCommissionStatement
                If .Rows.Count = 0 Then
                    Exit Function
                End If
                dtpCSStatementDate.Value = .Rows(0)("StatementDate")
                txtCSStatementRef.Text = .Rows(0)("StatementReference")
                txtCSNote.Text = .Rows(0)("Note")
                dtpPeriodStart.Value = .Rows(0)("PeriodStartDate")

                dtpPeriodEnd.Value = .Rows(0)("PeriodEndDate")
                cmbServiceProvider.SelectedValue = .Rows(0)("SeviceProviderID")


                chkPeriod.Checked = True
                chkEnableStatement.Checked = True
                btnApply.PerformClick()


            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' Same reload as CommissionStatementList, but keyed by CommissionStatementIDFilter, with the
    ''' same empty-dataset result when the service throws.
    ''' </summary>
    Private Function CommissionStatementListForFilter()
        Try

            mdsCommissionStatment = New DataSet
            mdsCommissionStatment.Merge(oWS.CommissionStatementWithNetworkList(CommissionStatementIDFilter, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' While checked, the provider combo is locked so the provider set by
    ''' ShowCommissionStatementDetails cannot be changed; unchecking unlocks it.
    ''' </summary>
    Private Sub chkEnableStatement_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableStatement.CheckedChanged
        Try
            If chkEnableStatement.Checked = True Then
                cmbServiceProvider.Enabled = False
            Else
                cmbServiceProvider.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
