' Handles the actions of a commission reconciliation dispute screen, and loads its lookups and
' search results. Each action first reads the rows whose "Select" column is 1 in the
' tblReconciliationSearch table of mdsReconciliationSearch. It turns them into an ID array and
' passes that to a web-service call or a child dialog. After a successful change the search is
' rerun through ReconciliationSearch with the current filter controls and the grid is rebound, so
' the grid then shows a fresh web-service result. LoadLookUps must run before BindLooUps, because
' the combo boxes bind to the tables it fills; Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text

Imports System.Data
Imports Calritro.View.Common

Partial Public Class frmCommissionReconciliationResolve
    Inherits callarel.frmBase

    ''' <summary>
    ''' Marks the checked connections as awaiting payment, reruns the search with the same filters
    ''' and reports how many were marked. The array from GetSelected is read as holding one element
    ''' more than the chosen IDs. A length of 1 therefore means no connection qualified, and the
    ''' count shown is Length - 1, so an array of 4 gives the message "3 Connection(s) marked as
    ''' awaiting payment."
    ''' </summary>
    Private Sub btnAwaitingPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAwaitingPayment.Click
        Dim drSelected As DataRow()
        Dim iSelectedIDS As Integer()

        Try
            ' An empty grid, or a grid with no current row, ends the handler without a message;
            ' the same two guards open each of the button handlers and lnkSelectAll.
            If dgConnection.RowCount = 0 Then
                Exit Sub
            End If

            If dgConnection.CurrentRow.Index = -1 Then
                Exit Sub
            End If

            ' Checked rows are read from the table itself rather than through mdvSearchData, so
            ' any filter on that view does not narrow this set.
            drSelected = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If drSelected.Length = 0 Then
                MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            iSelectedIDS = GetSelected()

            ' A length of 1 means none of the checked rows yielded an ID, so nothing is sent to
            ' the service.
            If iSelectedIDS.Length = 1 Then
                MessageBox.Show("Only Connections can be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim dtPeriodFrom As Date
            Dim dtPeriodTo As Date

            ' The search is repeated only when the update reports True; a False result leaves the
            ' grid as it was and shows no message.
            If AwaitingPayment(iSelectedIDS) = True Then

                ' With the period filter off, both dates are set to 01/01/1800 and passed as they
                ' are; btnPaymentAccept makes the same choice.
                If chkPeriod.Checked = True Then
                    dtPeriodFrom = dtpPeriodStart.Value.Date
                    dtPeriodTo = dtpPeriodEnd.Value.Date
                Else
                    dtPeriodFrom = "01/01/1800"
                    dtPeriodTo = "01/01/1800"
                End If
                ReconciliationSearch(CInt(cmbServiceProvider.SelectedValue), dtPeriodFrom, dtPeriodTo)
                BindSearchResult()
                MessageBox.Show(iSelectedIDS.Length - 1 & " Connection(s) marked as awaiting payment.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Accepts the checked unrecognised payments through ResolveUnrecognisedPayments and refreshes
    ''' the results in the same way as btnAwaitingPayment. The IDs come from
    ''' GetSelectedForResolveUnrecognisedPayment, whose array is read with the same
    ''' one-extra-element rule: a length of 1 means no payments, and the message reports Length - 1.
    ''' </summary>
    Private Sub btnPaymentAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymentAccept.Click
        Dim drSelected As DataRow()
        Dim iSelectedPayments As Integer()
        Try
            If dgConnection.RowCount = 0 Then
                Exit Sub
            End If

            If dgConnection.CurrentRow.Index = -1 Then
                Exit Sub
            End If

            drSelected = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If drSelected.Length = 0 Then
                MessageBox.Show("No Unrecognized Payments selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            iSelectedPayments = GetSelectedForResolveUnrecognisedPayment()

            If iSelectedPayments.Length = 1 Then
                MessageBox.Show("Only Unrecognized Payments can be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim dtPeriodFrom As Date
            Dim dtPeriodTo As Date

            If ResolveUnrecognisedPayments(iSelectedPayments) = True Then

                If chkPeriod.Checked = True Then
                    dtPeriodFrom = dtpPeriodStart.Value.Date
                    dtPeriodTo = dtpPeriodEnd.Value.Date
                Else
                    dtPeriodFrom = "01/01/1800"
                    dtPeriodTo = "01/01/1800"
                End If

                ReconciliationSearch(CInt(cmbServiceProvider.SelectedValue), dtPeriodFrom, dtPeriodTo)
                BindSearchResult()
                MessageBox.Show(iSelectedPayments.Length - 1 & " Payments accepted.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Opens frmConnectionView as a modal dialog for the checked connections, passing this form as
    ''' CalritroOwner and the ID array exactly as GetSelected returned it. The dialog is disposed as
    ''' soon as ShowDialog returns.
    ''' </summary>
    Private Sub btnConnectionView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionView.Click

        Dim drSelected As DataRow()
        Dim iSelectedIDS As Integer()
        Dim frmConnection As frmConnectionView

        Try
            If dgConnection.RowCount = 0 Then
                Exit Sub
            End If

            If dgConnection.CurrentRow.Index = -1 Then
                Exit Sub
            End If

            drSelected = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If drSelected.Length = 0 Then
                MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            iSelectedIDS = GetSelected()

            If iSelectedIDS.Length = 1 Then
                MessageBox.Show("Only Connections can be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            frmConnection = New frmConnectionView
            frmConnection.CalritroOwner = Me
            frmConnection.ConnectionIDs = iSelectedIDS
            frmConnection.StartPosition = FormStartPosition.CenterParent
            frmConnection.ShowDialog()
            frmConnection.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the count display whenever the grid loses focus; any error is swallowed, so a
    ''' focus change never raises a message box.
    ''' </summary>
    Private Sub dgConnection_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgConnection.LostFocus
        Try

            DisplayCount()

        Catch ex As Exception
        End Try
    End Sub
    Private Sub dgConnection_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgConnection.MouseDown

        Try


            If e.Button = MouseButtons.Right Then
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Maps one checked unrecognised payment to a connection, in a fixed order. It reads the
    ''' payment's phone number from its row and makes sure the payment's own commission statement is
    ''' loaded. It then lets the user pick a connection in frmConnectionSearch and opens
    ''' frmCommissionPayment with the payment details. A Yes/No prompt can widen the mapping to
    ''' every payment row with the same phone number. If the payment dialog reports a change, the
    ''' Apply button is clicked, and the checks are cleared at the end.
    ''' </summary>
    Private Sub btnMatchPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMatchPayment.Click

        Try
            Dim drSelected As DataRow()

            If dgConnection.RowCount = 0 Then
                Exit Sub
            End If

            If dgConnection.CurrentRow.Index = -1 Then
                Exit Sub
            End If

            drSelected = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("Select = 1")

            If drSelected.Length = 0 Then
                MessageBox.Show("No Unrecognized Payments selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim iSelectedPayments As Integer()
            iSelectedPayments = GetSelectedForResolveUnrecognisedPayment()

            If iSelectedPayments.Length = 1 Then
                MessageBox.Show("Only Unrecognized Payments can be selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Under the one-extra-element rule, a length of 2 is exactly one payment; 3 or more
            ' means several were checked and the mapping is refused.
            If iSelectedPayments.Length > 2 Then
                MessageBox.Show("Only one payment can be selected at time.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            Dim drRec As DataRow

            ' Keeps the statement that was loaded before this call, so it can be compared below
            ' with the payment's own statement.
            Dim iRecStatement As Integer = Me.iCommissionStatementID

            ' Cleared first so that a number from an earlier mapping cannot carry over when this
            ' payment's row is missing or has no number.
            iMappedPhoneNumber = Nothing
            ' The first ID in the array is taken as the payment to map. drRec stays Nothing when
            ' no row carries that CommissionPaymentID, and each label-filling branch below checks
            ' for that.
            If mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("CommissionPaymentID = " & iSelectedPayments(0)).Length > 0 Then
                drRec = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("CommissionPaymentID = " & iSelectedPayments(0))(0)
                ' The field is only filled when the row has a phone number. On a null it
                ' stays Nothing.
                If drRec("PhoneNumber") IsNot Convert.DBNull Then
                    iMappedPhoneNumber = CStr(drRec("PhoneNumber"))
                End If
            End If

            Dim dsStamentByPaymentID As New DataSet
            ' Looks up the statement the payment belongs to. If it differs from the loaded one,
            ' the user is warned and CommissionStatementID is switched to it. If there is no
            ' statement, the focus moves to btnNewStatement and the handler stops.
            dsStamentByPaymentID = oWS.CommissionStatementListByCommissionPaymentID(iSelectedPayments(0), cSession.DealerCode)

            If dsStamentByPaymentID.Tables("tblCommissionStatement").Rows.Count <> 0 Then
                If iRecStatement <> dsStamentByPaymentID.Tables("tblCommissionStatement").Rows(0)("CommissionStatementID") Then
                    MessageBox.Show("The original Commission Statement of the selected payment will be loaded.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    CommissionStatementID = dsStamentByPaymentID.Tables("tblCommissionStatement").Rows(0)("CommissionStatementID")
                End If
            Else
                MessageBox.Show("Please select a commission statement.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.btnNewStatement.Focus()
                Exit Sub
            End If

            ' Cleared before the search dialog so that a value left from an earlier run cannot be
            ' taken as this run's choice. The dialog gets this form as CalritroOwner, and
            ' MappedConnectionID is read after it closes; if it is still Nothing, the handler
            ' stops.
            MappedConnectionID = Nothing
            Dim frmConnectionSearch As New frmConnectionSearch                    'Create the search form.
            frmConnectionSearch.ServiceProvider = cmbServiceProvider.SelectedValue
            frmConnectionSearch.CalritroOwner = Me
            frmConnectionSearch.StartPosition = FormStartPosition.CenterParent
            frmConnectionSearch.ShowDialog()                                        'Call the "search" form.
            frmConnectionSearch.Dispose()

            If MappedConnectionID Is Nothing Then
                Exit Sub
            End If

            ' The payment dialog receives the chosen connection, the statement now loaded and a
            ' copy of mdsReconciliationSearch, so changes to its rows inside the dialog do not
            ' alter this form's result set.
            Dim frmPayment As New frmCommissionPayment
            frmPayment.ConnectionIDs = MappedConnectionID
            frmPayment.CommissionStatementID = Me.CommissionStatementID
            frmPayment.ServiceProviderID = cmbServiceProvider.SelectedValue
            frmPayment.StatementRef = StatementRef
            frmPayment.PaymentNote = Note
            frmPayment.iFormID = 2
            frmPayment.FromResolveDisputes = True
            frmPayment.StartPosition = FormStartPosition.CenterScreen
            frmPayment.mdsRec = mdsReconciliationSearch.Copy()
            frmPayment.MatchedWithConnection = True
            Dim strDetails As String
            Dim strActivated As String
            Dim strAmount As String

            ' Starts at 0 and is set only from the row's DisputeAmt. It stays 0 when the user
            ' chooses to map all same-number payments, or when DisputeAmt is null.
            dTotalPayAmount = 0
            ' A phone number shared with other payment rows leads to the Yes/No prompt. A No
            ' answer, a number no other row shares, or no number at all each fill the
            ' unrecognised-payment labels from drRec.
            If iMappedPhoneNumber IsNot Nothing AndAlso iMappedPhoneNumber.Trim <> "" Then
                ' Other rows match on the trimmed number and on any CommissionPaymentID other than
                ' the one being mapped; the payment's own row alone never triggers the prompt.
                If mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("CommissionPaymentID <> " & iSelectedPayments(0) & " and PhoneNumber = '" & iMappedPhoneNumber.Trim & "'").Length > 0 Then
                    If MessageBox.Show("Another unrecognized payments are available for the same statement with this phone number.Do you want to map those payments with the same connection?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        Dim dRow As DataRow()
                        ' On Yes, every row with the number, including the one being mapped, is
                        ' passed to GetSelectedAllResolveUnrecognisedPayment. Its result replaces
                        ' iSelectedPayments as the set sent to the payment dialog. In this case
                        ' the labels stay unfilled and only the group box is shown.
                        dRow = mdsReconciliationSearch.Tables("tblReconciliationSearch").Select("PhoneNumber = '" & iMappedPhoneNumber.Trim & "'")
                        If dRow IsNot Convert.DBNull Then
                            iSelectedPayments = GetSelectedAllResolveUnrecognisedPayment(dRow)
                        End If
                        frmPayment.gbUnrecPayments.Visible = True

                    Else : If drRec IsNot Nothing Then
                            If drRec("IsClawback") IsNot Convert.DBNull Then
                                ' IsClawBack is set only when the column holds True; a null or
                                ' False value leaves the dialog's own value untouched.
                                If drRec("IsClawback") = True Then
                                    frmPayment.IsClawBack = True
                                End If
                            End If

                            strDetails = ""
                            strActivated = ""
                            strAmount = cSession.CurrencySymbol & "0.00"

                            If drRec("Description") IsNot Convert.DBNull Then
                                strDetails = drRec("Description")
                            End If
                            If drRec("ActivatedDate") IsNot Convert.DBNull Then
                                strActivated = drRec("ActivatedDate")
                            End If

                            If drRec("DisputeAmt") IsNot Convert.DBNull Then
                                ' DisputeAmt is rounded to two places with halves away from zero,
                                ' so 12.345 becomes 12.35 and -12.345 becomes -12.35. The same
                                ' rounded value is used for the label text and as the total
                                ' payment amount.
                                strAmount = Format(Decimal.Round(drRec("DisputeAmt"), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")
                                dTotalPayAmount = Decimal.Round(drRec("DisputeAmt"), 2, MidpointRounding.AwayFromZero)
                            End If
                            frmPayment.lblUnrecDetails.Text = strDetails
                            frmPayment.lblUnrecDate.Text = strActivated
                            frmPayment.lblUnrecAmount.Text = strAmount
                            frmPayment.gbUnrecPayments.Visible = True
                            frmPayment.lblUnrecPhoneNo.Text = iMappedPhoneNumber
                        End If

                    End If

                Else : If drRec IsNot Nothing Then
                        If drRec("IsClawback") IsNot Convert.DBNull Then
                            If drRec("IsClawback") = True Then
                                frmPayment.IsClawBack = True
                            End If
                        End If

                        Dim strDetailsTemp As String
                        Dim strActivatedTemp As String
                        Dim strAmountTemp As String

                        strDetailsTemp = ""
                        strActivatedTemp = ""
                        strAmountTemp = cSession.CurrencySymbol & "0.00"

                        If drRec("Description") IsNot Convert.DBNull Then
                            strDetailsTemp = drRec("Description")
                        End If
                        If drRec("ActivatedDate") IsNot Convert.DBNull Then
                            strActivatedTemp = drRec("ActivatedDate")
                        End If

                        If drRec("DisputeAmt") IsNot Convert.DBNull Then
                            strAmountTemp = Format(Decimal.Round(drRec("DisputeAmt"), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")
                            dTotalPayAmount = Decimal.Round(drRec("DisputeAmt"), 2, MidpointRounding.AwayFromZero)
                        End If

                        frmPayment.lblUnrecDetails.Text = strDetailsTemp
                        frmPayment.lblUnrecDate.Text = strActivatedTemp
                        frmPayment.lblUnrecAmount.Text = strAmountTemp
                        frmPayment.gbUnrecPayments.Visible = True
                    End If
                End If
            Else
                ' When the payment row has no phone number, the same label filling runs, again
                ' without the phone number label.
                If drRec IsNot Nothing Then
                    If drRec("IsClawback") IsNot Convert.DBNull Then
                        If drRec("IsClawback") = True Then
                            frmPayment.IsClawBack = True
                        End If
                    End If

                    Dim strDetailsValue As String
                    Dim strActivatedValue As String
                    Dim strAmountValue As String

                    strDetailsValue = ""
                    strActivatedValue = ""
                    strAmountValue = cSession.CurrencySymbol & "0.00"

                    If drRec("Description") IsNot Convert.DBNull Then
                        strDetailsValue = drRec("Description")
                    End If
                    If drRec("ActivatedDate") IsNot Convert.DBNull Then
                        strActivatedValue = drRec("ActivatedDate")
                    End If

                    If drRec("DisputeAmt") IsNot Convert.DBNull Then
                        strAmountValue = Format(Decimal.Round(drRec("DisputeAmt"), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol & "#0.00")
                        dTotalPayAmount = Decimal.Round(drRec("DisputeAmt"), 2, MidpointRounding.AwayFromZero)
                    End If

                    frmPayment.lblUnrecDetails.Text = strDetailsValue
                    frmPayment.lblUnrecDate.Text = strActivatedValue
                    frmPayment.lblUnrecAmount.Text = strAmountValue
                    frmPayment.gbUnrecPayments.Visible = True
                End If
            End If
            ' CommissionPaymentID receives either the single-payment array from the checked rows
            ' or, after a Yes, the array built for every payment with the same number.
            frmPayment.TotalPaymentValue = dTotalPayAmount
            frmPayment.CommissionPaymentID = iSelectedPayments
            frmPayment.ShowDialog()

            ' A change reported by the payment dialog runs the Apply button's handler before the
            ' dialog is disposed; DeSelectAll then clears the checks on whatever rows are loaded.
            If frmPayment.Changed = True Then
                btnApply.PerformClick()
            End If

            frmPayment.Dispose()
            DeSelectAll()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' The date pickers and txtTo are enabled only while the period filter is checked, matching the
    ''' handlers that ignore the pickers when it is off. Errors are swallowed.
    ''' </summary>
    Private Sub chkPeriod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPeriod.CheckedChanged

        Try
            dtpPeriodEnd.Enabled = chkPeriod.Checked
            dtpPeriodStart.Enabled = chkPeriod.Checked
            txtTo.Enabled = chkPeriod.Checked

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Checks every row reachable through mdvSearchData, so when that view is filtered, only the
    ''' rows it exposes get selected.
    ''' </summary>
    Private Sub lnkSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectAll.Click
        Try
            If dgConnection.RowCount = 0 Then
                Exit Sub
            End If

            If dgConnection.CurrentRow.Index = -1 Then
                Exit Sub
            End If

            Dim iRow As Integer
            For iRow = 0 To mdvSearchData.Count - 1
                mdvSearchData(iRow)("Select") = 1
            Next

            ' AcceptChanges commits the Select edits so the rows are no longer marked as modified;
            ' BindSearchResult then rebinds the grid to show the checks.
            mdsReconciliationSearch.Tables("tblReconciliationSearch").AcceptChanges()
            BindSearchResult()
            DisplayCount()
            dgConnection.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lnkSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectNone.Click
        Try
            DeSelectAll()
            DisplayCount()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the end date from falling before the start. If the end picker's value is below the new
    ''' minimum, DateTimePicker raises it to that minimum, so moving the start past the end pulls
    ''' the end forward to match.
    ''' </summary>
    Private Sub dtpPeriodStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriodStart.ValueChanged
        Try
            dtpPeriodEnd.MinDate = dtpPeriodStart.Value
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds mdsLookUp from three web-service lists. It then puts an "&lt;&lt; All &gt;&gt;" row
    ''' with ID 0 at the top of the network and status tables, so ID 0 is the first choice in those
    ''' combo boxes. The service provider table gets no such row.
    ''' </summary>
    Private Function LoadLookUps() As Boolean
        Try

            ' A new DataSet is made on each call, so a repeated load does not merge into old
            ' lookup rows.
            mdsLookUp = New DataSet()
            mdsLookUp.Merge(oWS.ActiveServiceProviderList(cSession.DealerCode))
            mdsLookUp.Merge(oWS.NetworkSelect(0, cSession.DealerCode))
            mdsLookUp.Merge(oWS.ReconciliationStatusDisputeList(0, cSession.DealerCode))

            Dim drNew As DataRow
            drNew = mdsLookUp.Tables("tblNetwork").NewRow()
            drNew("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            drNew("NetworkID") = 0
            mdsLookUp.Tables("tblNetwork").Rows.InsertAt(drNew, 0)
            drNew = Nothing

            drNew = mdsLookUp.Tables("tblReconciliationStatus").NewRow()
            drNew("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            drNew("ReconciliationStatusID") = 0
            mdsLookUp.Tables("tblReconciliationStatus").Rows.InsertAt(drNew, 0)
            drNew = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Binds the three lookup combo boxes to the tables LoadLookUps filled and fills the fixed-list
    ''' combo boxes. The fixed items are appended, not replaced, and their order matters because
    ''' ReconciliationSearch reads them by index. A cmbType index of 0, 1 or 2 becomes a bPrePay of
    ''' -1, 0 or 1, and cmbDispute's index is sent to the service unchanged.
    ''' </summary>
    Private Function BindLooUps() As Boolean
        Try

            With cmbServiceProvider
                .DisplayMember = "Name"
                .ValueMember = "SupplierID"
                .DataSource = mdsLookUp.Tables("tblSupplier")
            End With

            ' ComboBox Ntework datasource
            With cmbNetwork
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = mdsLookUp.Tables("tblNetwork")
            End With

            ' ComboBox STAtus datasource
            With cmbStatus
                .DisplayMember = "Name"
                .ValueMember = "ReconciliationStatusID"
                .DataSource = mdsLookUp.Tables("tblReconciliationStatus")
            End With

            ' ComboBox Type datasource
            With cmbType
                .Items.Add(Calritro.View.Common.mCommon.TranslateText("All Types", ""))
                .Items.Add(Calritro.View.Common.mCommon.TranslateText("New", ""))
                .Items.Add(Calritro.View.Common.mCommon.TranslateText("Prepay", ""))
                .SelectedIndex = 0
            End With

            With cmbDispute
                .Items.Add(Calritro.View.Common.mCommon.TranslateText("Unresolved", ""))
                .Items.Add(Calritro.View.Common.mCommon.TranslateText("Resolved", ""))
                .SelectedIndex = 0
            End With

            With cmbview
                .Items.Add(Calritro.View.Common.mCommon.TranslateText("All", ""))
                .Items.Add(Calritro.View.Common.mCommon.TranslateText("By Day", ""))
                .Items.Add(Calritro.View.Common.mCommon.TranslateText("By Week", ""))
                .SelectedIndex = 0
            End With

            ' Sets the default start date to one month before today; through
            ' dtpPeriodStart_ValueChanged this also sets the end picker's minimum.
            dtpPeriodStart.Value = DateAdd(DateInterval.Month, -1, Now.Date)

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Replaces mdsCommissionStatment with a fresh DataSet that holds the list the web service
    ''' returns for the given statement.
    ''' </summary>
    Private Function LoadCommissionStatement(ByVal iCommissionStatementID As Integer) As Boolean
        Try

            mdsCommissionStatment = New DataSet
            mdsCommissionStatment.Merge(oWS.CommissionStatementWithNetworkList(iCommissionStatementID, cSession.DealerCode))

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Runs the dispute search on the web service with filters read from the form's controls and
    ''' stores the result in a new mdsReconciliationSearch, replacing the previous results. It then
    ''' records the earliest and latest ActivatedDateFiltered as the result's date range and starts
    ''' the current view range at the earliest date.
    ''' </summary>
    Private Function ReconciliationSearch(ByVal iServicePrividerID As Integer, ByVal dtPeriodStart As Date, ByVal dtPeriodEnd As Date) As Boolean
        Try

            ' The cmbType index selects bPrePay: All Types gives -1, New gives 0 and Prepay gives
            ' 1. Any other index leaves bPrePay at its earlier value.
            Select Case cmbType.SelectedIndex
                Case 0
                    bPrePay = -1
                Case 1
                    bPrePay = 0
                Case 2
                    bPrePay = 1
            End Select
            Dim strStatementRefernce As String

            ' The statement reference filter is sent only while chkEnableStatement is checked;
            ' otherwise the reference is blank.
            If chkEnableStatement.Checked = True Then
                strStatementRefernce = txtStatementRef.Text.Trim()
            Else
                strStatementRefernce = ""
            End If

            SelectedNetwork = cmbNetwork.SelectedValue

            mdsReconciliationSearch = New DataSet
            ' The service returns the result set as a byte array; DecompressDataSet turns it back
            ' into a DataSet, which is merged into the new set.
            Dim binaryDataset As Byte() = oWS.ReconciliationDisputesSearchByteList _
                                       (iServicePrividerID, dtPeriodStart, dtPeriodEnd, iSelectedNetwork, bPrePay, _
                                       cmbStatus.SelectedValue, cmbDispute.SelectedIndex, txtPhoneNumber.Text.Trim, strStatementRefernce, _
                                       txtDisputeValueGreaterThan.Amount, txtDisputeValueLessThan.Amount, chkOnlyUnrecognizedPayments.Checked, cSession.DealerCode)

            Dim dsTemp As DataSet
            Dim iTempLength As Integer
            dsTemp = DecompressDataSet(binaryDataset, iTempLength)
            mdsReconciliationSearch.Merge(dsTemp)

            If mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows.Count > 0 Then
                Dim iLastRow As Integer = mdsReconciliationSearch.Tables("tblReconciliationSearch").Rows.Count - 1
                ' Sorting by ActivatedDate
                Dim dvDataView As DataView
                ' A view sorted ascending on ActivatedDateFiltered puts the earliest date at index
                ' 0 and the latest at the last index. For three rows in mixed order, the smallest
                ' date becomes the start and the largest the end.
                dvDataView = New DataView(mdsReconciliationSearch.Tables("tblReconciliationSearch"), "", "ActivatedDateFiltered", DataViewRowState.CurrentRows)
                dtSearchResultStartDate = dvDataView(0)("ActivatedDateFiltered")
                dtSearchResultEndDate = dvDataView(iLastRow)("ActivatedDateFiltered")

                ' Both current-view dates are set to the earliest result date, so the view range
                ' begins at that one date.
                dtCurrentViewStateDate = dtSearchResultStartDate
                dtCurrentViewEndDate = dtSearchResultStartDate
            Else
                ' With no rows, the range falls back to the start picker's date, and this happens
                ' even when the period filter is off.
                dtSearchResultStartDate = dtpPeriodStart.Value.Date
                dtSearchResultEndDate = dtpPeriodStart.Value.Date

                dtCurrentViewStateDate = dtSearchResultStartDate
                dtCurrentViewEndDate = dtSearchResultStartDate
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
