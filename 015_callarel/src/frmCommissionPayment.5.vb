' Reconciles one connection's commission payment: it writes the dispute note and pay-dealer flag
' into the in-memory connection dataset, then sends the changes to the web service and can resolve
' disputes or unrecognised payments. For clawbacks it marks connection and component rows as
' disconnected. It also sets the dispute panel and navigation buttons from the selected search
' row, loads statement references, and works out commission adjustments and reconciliation
' statuses per connection. The methods share mdsConnectionCommissionPayment,
' mdsConnectionElementPaymentDetail, iCurrentConnectionID, miCurrentCommissionPaymentID, cSession
' and oWS. Option Compare Text makes string comparisons here, such as the channel and note checks,
' ignore letter case.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Customer
Imports Calritro.PDFGenarator
Imports Calritro.CardTransaction




Partial Public Class frmCommissionPayment
    Inherits frmBase
#Region "********Methods********"

#Region "Payment|Save Payment"
    ''' <summary>
    ''' Returns True only when the commission payment dataset has pending changes and they were
    ''' sent. With no changes nothing is sent and the function ends without a Return, giving False.
    ''' Errors are rethrown to the caller.
    ''' </summary>
    Private Function SaveNotes() As Boolean
        Try

            'setting the notes
            SetNotes()

            ' GetChanges returns Nothing when no row was added, modified or deleted, which skips
            ' every service call below.
            Dim dsChanges As DataSet = mdsConnectionCommissionPayment.GetChanges()

            If dsChanges Is Nothing = False Then

                oWS.CommissionReconciliationSave(mdsConnectionElementPaymentDetail, mdsConnectionCommissionPayment, cSession.DealerCode)

                If chkResolved.Checked = True Then
                    ' A VB array with upper bound 1 has two elements. Only index 0 is given the
                    ' current connection; index 1 keeps its default of 0.
                    Dim iConnectionID(1) As Integer
                    iConnectionID.SetValue(Me.iCurrentConnectionID, 0)
                    oWS.ReconciliationResolveDisputes(iConnectionID, iServiceProviderID, cSession.LogedInEmployeeID, cSession.DealerCode)
                End If

                ' An unrecognised payment can be resolved only when a commission payment is
                ' selected (ID above 0) and the resolved box is ticked.
                If miCurrentCommissionPaymentID > 0 Then
                    If chkResolved.Checked = True Then
                        oWS.ReconciliationResolveUnrecognisedPayment(miCurrentCommissionPaymentID, cSession.LogedInEmployeeID, cSession.DealerCode)
                    End If
                End If
                ' For iFormID 2, disputes are fetched again, filtered by the trimmed phone number
                ' and payment reference. The current connection's old row is replaced in
                ' mdsReconciliation by the fresh result, and bChanged tells other code the list
                ' changed.
                If iFormID = 2 Then
                    'Resolve Desputes
                    Dim bData() As Byte
                    Dim lenght As Integer
                    bData = oWS.ReconciliationDisputesSearchByteList(iServiceProviderID, "01/01/1800", "01/01/1800", 0, -1, 0, 0, txtPhoneNo.Text.Trim(), txtPaymentRef.Text.Trim(), cSession.DealerCode)
                    Dim mdsReconciliationResolve As DataSet = mCommon.DecompressDataSet(bData, lenght)

                    ' Only the first row matching the current connection is deleted before the
                    ' merge.
                    If mdsReconciliation.Tables(0).Select("ConnectionID=" & iCurrentConnectionID).Length > 0 Then
                        mdsReconciliation.Tables(0).Select("ConnectionID=" & iCurrentConnectionID)(0).Delete()
                    End If
                    mdsReconciliation.Merge(mdsReconciliationResolve)
                    ' AcceptChanges makes the deletion final, so the row leaves the table instead
                    ' of staying in the Deleted state. Merged rows are also no longer seen as
                    ' pending changes.
                    mdsReconciliation.AcceptChanges()
                    bChanged = True
                End If

                Return True
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Acts only for a clawback with the disconnect box ticked; in any other case it returns True
    ''' and changes nothing. Edits stay in memory until a later save. Validation failures and
    ''' exceptions are shown to the user and return False.
    ''' </summary>
    Private Function DisconnectConnection() As Boolean
        Dim dtConnectionComponent As DataTable = Nothing
        Dim dtConnection As DataTable = Nothing
        Dim ConnectedDate As DateTime
        Dim drConnectionComponent As DataRow
        Dim drSelectConnection As DataRow()
        Dim drConnectionSelected As DataRow
        Dim iCount As Integer
        Try
            dtConnectionComponent = mdsConnectionCommissionPayment.Tables("tblConnectionComponent")
            dtConnection = mdsConnectionCommissionPayment.Tables("tblConnection")
            If bIsClawback And chkDisconnect.Checked = True Then
                ' Select(...)(0) throws if the current connection has no row; the Catch below
                ' shows the message and returns False. When ActivatedDate is null, no date check
                ' is made.
                If Not IsDBNull(dtConnection.Select("ConnectionID = " & iCurrentConnectionID)(0)("ActivatedDate")) Then
                    ConnectedDate = dtConnection.Select("ConnectionID = " & iCurrentConnectionID)(0)("ActivatedDate")
                    ' The check runs before any row is edited, so a rejected date leaves the
                    ' dataset untouched. Example: activated on the 10th and a disconnect date of
                    ' the 1st gives the warning and False.
                    If dtpDisconnect.Value < ConnectedDate Then
                        MessageBox.Show("Disconnected date should not be less than the connected date.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                End If

                'connection - component - when we action the component avising we are concurrently  action the parent
                For Each drConnectionComponent In dtConnectionComponent.Select("ConnectionID = " & iCurrentConnectionID)
                    ' Only rows of tblConnectionComponent for the current connection get the
                    ' disconnection.
                    With drConnectionComponent
                        .Item("bActive") = 0
                        .Item("DisconnectedDate") = dtpDisconnect.Value
                    End With
                Next
                'connection
                drSelectConnection = dtConnection.Select("ConnectionID = " & iCurrentConnectionID)
                ' Every tblConnection row for the current connection is deactivated, not only the
                ' first one.
                For iCount = 0 To drSelectConnection.Length - 1
                    drConnectionSelected = drSelectConnection(iCount)
                    With drConnectionSelected
                        .Item("bActive") = 0
                        ' Status 6 is one of the two statuses (with 5) that
                        ' GetTotalCommissionAjustment handles through its negative-paid branch.
                        .Item("ConnectionStatusID") = 6
                        .Item("DisconnectedDate") = dtpDisconnect.Value
                    End With
                Next
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "Payment|Delete Payment"

#End Region

#Region "Payment|Payments"
    ''' <summary>
    ''' The row lookup sits outside the Try, so a missing connection row throws straight to the
    ''' caller. The row is edited only when the element payment detail dataset has at least one
    ''' table. The function never returns a value, so callers get False.
    ''' </summary>
    Private Function SetNotes() As Boolean
        Dim ds As New DataSet
        Dim dt As DataTable = mdsConnectionCommissionPayment.Tables("tblConnection")
        Dim dr As DataRow = dt.Select("ConnectionID = " & iCurrentConnectionID)(0)
        Try
            If mdsConnectionElementPaymentDetail.Tables.Count > 0 Then
                With dr
                    'com-369 
                    If Not IIf(dr.Item("DesputeNote") Is DBNull.Value, "", dr.Item("DesputeNote")) = txtStatementNote.Text Then
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("DesputeNote") = txtStatementNote.Text
                    ElseIf chkResolved.Checked = True Then
                        .Item("DesputeNote") = txtStatementNote.Text
                    End If

                    ' bPayDealer always mirrors the checkbox, whether or not the note changed.
                    If chkbPayDealer.Checked = True Then
                        .Item("bPayDealer") = True
                    Else
                        .Item("bPayDealer") = False
                    End If

                End With
            End If
        Catch ex As Exception
            Throw ex
        End Try


    End Function
#End Region

#Region "Reconciliation|Reconciliations"
    ''' <summary>
    ''' Fills the unrecognised-payment labels and IsClawBack from the tblReconciliationSearch row
    ''' for the current commission payment. If no such row exists, the labels and IsClawBack keep
    ''' their earlier values. The title and panel layout change only when IsCallFromLoad is False,
    ''' and SetNavigationButton always runs last.
    ''' </summary>
    Private Function LoadCommissionPaymentDetails(ByVal IsCallFromLoad As Boolean) As Boolean

        Dim drSearchResults As DataRow
        Try

            If mdsRec.Tables("tblReconciliationSearch").Select("CommissionPaymentID = " & miCurrentCommissionPaymentID).Length > 0 Then
                drSearchResults = mdsRec.Tables("tblReconciliationSearch").Select("CommissionPaymentID = " & miCurrentCommissionPaymentID)(0)
                If drSearchResults.Item("Description") Is DBNull.Value = False Then
                    lblUnrecDetails.Text = drSearchResults.Item("Description")
                End If
                ' Under Option Compare Text this test ignores case, so "distribution" also skips
                ' the tooltip.
                If txtChannel.Text <> "Distribution" Then
                    ttCommissionPayment.SetToolTip(lblUnrecDetails, lblUnrecDetails.Text)
                End If

                If drSearchResults.Item("ActivatedDate") Is DBNull.Value = False Then
                    lblUnrecDate.Text = drSearchResults.Item("ActivatedDate")
                End If

                If drSearchResults.Item("DisputeAmt") Is DBNull.Value = False Then
                    ' Rounds away from zero before formatting, e.g. 12.345 becomes 12.35 and
                    ' -0.005 becomes -0.01, shown after cSession.CurrencySymbol.
                    lblUnrecAmount.Text = Format(Decimal.Round(drSearchResults.Item("DisputeAmt"), 2, MidpointRounding.AwayFromZero), cSession.CurrencySymbol + "#0.00")
                End If

                If drSearchResults.Item("PhoneNumber") Is DBNull.Value = False Then
                    lblUnrecPhoneNo.Text = drSearchResults.Item("PhoneNumber")
                End If
                If drSearchResults.Item("IsClawback") Is DBNull.Value = False Then
                    If drSearchResults.Item("IsClawback") = True Then
                        IsClawBack = True
                    Else
                        IsClawBack = False
                    End If
                Else
                    ' A null IsClawback column is treated as not a clawback.
                    IsClawBack = False
                End If
            End If

            If IsCallFromLoad = False Then

                If IsClawBack Then
                    Me.Text = mCommon.TranslateText("commission claw back", "")
                    Label21.Visible = True
                Else
                    Me.Text = mCommon.TranslateText("commission payment", "")
                    Label21.Visible = False
                End If

                ' The dispute panel opens at height 32 for resolve-disputes or clawback screens
                ' and collapses to 5 otherwise, hiding the action buttons. A clawback shows the
                ' disconnect controls instead of the resolve controls.
                If bFromResolveDisputes Or IsClawBack Then
                    ' enable the description panel(pnlDesputes)
                    pnlDesputes.Height = 32


                    If IsClawBack = True Then
                        Label20.Text = mCommon.TranslateText("Disconnect:", "")
                        Label19.Text = mCommon.TranslateText("Disconnected Date:", "")

                        cmbResolveReason.Visible = False
                        chkResolved.Visible = False
                        dtpDisconnect.Visible = True
                        chkDisconnect.Visible = True
                    Else
                        chkDisconnect.Visible = False
                        dtpDisconnect.Visible = False
                        chkResolved.Visible = True
                        cmbResolveReason.Visible = True
                    End If
                    btnNewStatement.Visible = True
                    btnSearchStatement.Visible = True
                    If iFormID = 2 Then
                        btnEnquireWithNetwok.Visible = False
                    Else
                        btnEnquireWithNetwok.Visible = True
                    End If

                    btnAwaitingPayment.Visible = True

                Else
                    pnlDesputes.Height = 5
                    btnNewStatement.Visible = False
                    btnSearchStatement.Visible = False
                    btnEnquireWithNetwok.Visible = False
                    btnAwaitingPayment.Visible = False

                End If
            End If
            Me.SetNavigationButton()

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Uses iCommissioPaymentID with miCurrentCommissionPaymentElement when that array is set,
    ''' otherwise iConnectionIDs with iCueerntElement. Index Length-2 counts as the last position:
    ''' with 5 elements, index 3 disables Next. A length of 1 or 2 disables both buttons, and with
    ''' neither array set both are enabled. Errors are shown, not thrown.
    ''' </summary>
    Private Sub SetNavigationButton()
        Try
            If iCommissioPaymentID Is Nothing = False Then

                If iCommissioPaymentID.Length = 2 Or iCommissioPaymentID.Length = 1 Then
                    btnNavigateNext.Enabled = False
                    btnNavigatePrevious.Enabled = False
                ElseIf miCurrentCommissionPaymentElement = 0 Then
                    btnNavigateNext.Enabled = True
                    btnNavigatePrevious.Enabled = False
                ElseIf miCurrentCommissionPaymentElement = iCommissioPaymentID.Length - 2 Then
                    btnNavigateNext.Enabled = False
                    btnNavigatePrevious.Enabled = True
                Else
                    btnNavigateNext.Enabled = True
                    btnNavigatePrevious.Enabled = True
                End If

            ElseIf iConnectionIDs Is Nothing = False Then

                If iConnectionIDs.Length = 2 Or iConnectionIDs.Length = 1 Then
                    btnNavigateNext.Enabled = False
                    btnNavigatePrevious.Enabled = False
                ElseIf iCueerntElement = 0 Then
                    btnNavigateNext.Enabled = True
                    btnNavigatePrevious.Enabled = False
                ElseIf iCueerntElement = iConnectionIDs.Length - 2 Then
                    btnNavigateNext.Enabled = False
                    btnNavigatePrevious.Enabled = True
                Else
                    btnNavigateNext.Enabled = True
                    btnNavigatePrevious.Enabled = True
                End If
            Else
                btnNavigateNext.Enabled = True
                btnNavigatePrevious.Enabled = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.ApplicationModal, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Reconciliation|Reconciliation Statement"
    ''' <summary>
    ''' Each step catches its own errors, so ShowStatementDetails still runs after a failed fetch
    ''' and reports its own error on the empty dataset.
    ''' </summary>
    Public Function LoadStatement()
        Try
            CommissionStatementList()
            ShowStatementDetails()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function CommissionStatementList()
        Try
            ' A new DataSet is made on every call, so earlier statement data is dropped before the
            ' merge. If the fetch fails, the dataset stays empty.
            mdsCommissionStatment = New DataSet
            mdsCommissionStatment.Merge(oWS.CommissionStatementWithNetworkList(CommissionStatementID, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function ShowStatementDetails()
        Try
            Dim dtCommissionStatement As DataTable = mdsCommissionStatment.Tables("tblCommissionStatement")
            Dim dr As DataRow
            ' With no statement rows, txtPaymentRef, StatementRef and PaymentNote keep their
            ' earlier values.
            If dtCommissionStatement.Rows.Count = 0 Then Exit Function
            dr = dtCommissionStatement.Rows(0)
            txtPaymentRef.Text = dr("StatementReference")
            StatementRef = dr("StatementReference")
            PaymentNote = dr("Note")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes CommissionStatementID and the StatementRef set by ShowStatementDetails into the first
    ''' tblCommissionPayment row, so LoadStatement must have run first. It does nothing when the
    ''' table has no rows.
    ''' </summary>
    Private Sub SetCommissionStatementID()
        Try
            Dim dtCommissionPayment As DataTable = mdsConnectionCommissionPayment.Tables("tblCommissionPayment")
            With dtCommissionPayment
                If .Rows.Count > 0 Then
                    With .Rows(0)
                        .Item("CommissionStatementID") = CommissionStatementID
                        .Item("PaymentReference") = StatementRef
                    End With
                End If
            End With


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Select(...)(0) throws, and the error is rethrown, if the service provider has no tblSupplier
    ''' row. The connections are marked only when the dialog returns OK; any other result disposes
    ''' the dialog and returns False without calling the service.
    ''' </summary>
    Private Function EnquirewithNetwork(ByVal iSelectedConnections() As Integer) As Boolean
        Try
            Dim drSupplier As DataRow = mdsLookUp.Tables("tblSupplier").Select("SupplierID =" & iServiceProviderID)(0)

            Dim frmSupplier As New frmCommissionDisputeEnquiry
            frmSupplier.StartPosition = FormStartPosition.CenterParent
            frmSupplier.SelectedConnections = iSelectedConnections
            frmSupplier.ServiceProvider = iServiceProviderID
            frmSupplier.ServiceProviderData = drSupplier
            If frmSupplier.ShowDialog = Windows.Forms.DialogResult.OK Then

            Else
                frmSupplier.Dispose()
                frmSupplier = Nothing

                Return False
            End If

            oWS.ReconciliationMarkEnqWithNetwork(iSelectedConnections, cSession.LogedInEmployeeID, cSession.DealerCode)

            frmSupplier.Dispose()
            frmSupplier = Nothing

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Passes the selected connections to the service, returns True on success and lets exceptions
    ''' reach the caller.
    ''' </summary>
    Private Function AwaitingPayment(ByVal iSelectedConnections() As Integer) As Boolean
        Try

            oWS.ReconciliationAwaitingPayment(iSelectedConnections, cSession.LogedInEmployeeID, cSession.DealerCode)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only connections with a DealerID above 0 and status 3, 5 or 6 can give a non-zero result;
    ''' all others return 0. A null DealerCommissionPaid is read as -9999999, so null can be told
    ''' apart from a real 0. In status 3 the If blocks are separate, not exclusive, so a later
    ''' matching block overwrites an earlier result.
    ''' </summary>
    Private Function GetTotalCommissionAjustment(ByVal iElementID As Integer, ByVal sTableName As String, ByVal dPreTotalCommissionPaid As Decimal) As Decimal
        Try
            Dim drConnection As DataRow
            Dim drSelectedElements As DataRow
            Dim dtConnection As DataTable
            Dim dtSelectedElements As DataTable
            Dim dTotalCommissionPaid As Decimal = 0
            Dim dCommissionDue As Decimal
            Dim dDealerCommissionDue As Decimal
            Dim dCommissionPaid As Decimal
            Dim dDealerCommissionPaid As Decimal
            Dim dDealerCommissionAdjustment As Decimal
            Dim iDealerID As Integer
            Dim iConnectionStatusID As Integer
            dtConnection = mdsConnectionCommissionPayment.Tables("tblConnection")
            drConnection = dtConnection.Select("ConnectionID = " & iCurrentConnectionID)(0)
            dtSelectedElements = mdsConnectionElementPaymentDetail.Tables(sTableName)
            drSelectedElements = dtSelectedElements.Select("ConnectionComponentCommissionID = " & iElementID)(0)
            iDealerID = IIf(IsDBNull(drConnection("DealerID")), 0, drConnection("DealerID"))
            iConnectionStatusID = IIf(IsDBNull(drConnection("ConnectionStatusID")), 0, drConnection("ConnectionStatusID"))
            ' The -9999999 value is compared again in each status 3 block below, so it must match
            ' exactly here.
            dDealerCommissionPaid = IIf(IsDBNull(drSelectedElements("DealerCommissionPaid")), -9999999, drSelectedElements("DealerCommissionPaid"))
            dDealerCommissionAdjustment = IIf(IsDBNull(drSelectedElements("DealerCommissionAdjustment")), 0, drSelectedElements("DealerCommissionAdjustment"))
            dCommissionPaid = IIf(IsDBNull(drSelectedElements("CommissionPaid")), 0, drSelectedElements("CommissionPaid"))
            dCommissionDue = IIf(IsDBNull(drSelectedElements("CommissionDue")), 0, drSelectedElements("CommissionDue"))
            dDealerCommissionDue = IIf(IsDBNull(drSelectedElements("DealerCommissionDue")), 0, drSelectedElements("DealerCommissionDue"))
            If iDealerID > 0 Then
                If iConnectionStatusID = 3 Then

                    ' Example: dealer paid null, adjustment 5, no previous total, paid 100, due 80
                    ' gives 100 - 80 = 20. No later block matches, so 20 is returned.
                    If dDealerCommissionPaid = -9999999 And dDealerCommissionAdjustment <> 0 And dPreTotalCommissionPaid = 0 And dCommissionPaid > 0 Then

                        dTotalCommissionPaid = dCommissionPaid - dCommissionDue ' it means we will be taking this value to adjust after the reconciliation
                    ElseIf dDealerCommissionPaid = -9999999 And dDealerCommissionAdjustment <> 0 And dPreTotalCommissionPaid = 0 And dCommissionPaid < 0 Then

                        ' Example: paid -50, adjustment 10, due 30, dealer due 10 gives (-50 - 10)
                        ' + |30 - 10| = -40.
                        dTotalCommissionPaid = (dCommissionPaid + (dDealerCommissionAdjustment * -1)) - (Math.Abs(dCommissionDue - dDealerCommissionDue) * -1)
                    End If

                    If dDealerCommissionPaid = -9999999 And dDealerCommissionAdjustment <> 0 And dPreTotalCommissionPaid <> 0 And dCommissionPaid >= 0 Then
                        ' With a previous total and paid exactly 0, nothing is assigned, leaving
                        ' any earlier result in place.
                        If dCommissionPaid <> 0 Then
                            dTotalCommissionPaid = (dCommissionPaid) - (dCommissionDue)
                        End If

                    ElseIf dDealerCommissionPaid = -9999999 And dDealerCommissionAdjustment <> 0 And dPreTotalCommissionPaid <> 0 And dCommissionPaid < 0 Then

                        dTotalCommissionPaid = (dCommissionPaid + (dDealerCommissionAdjustment * -1)) - (Math.Abs(dCommissionDue - dDealerCommissionDue) * -1)
                    End If

                    If dDealerCommissionPaid <> -9999999 And dDealerCommissionAdjustment = 0 And dPreTotalCommissionPaid = 0 And dCommissionPaid > 0 Then

                        dTotalCommissionPaid = (dCommissionPaid) - (dCommissionDue)

                    ElseIf dDealerCommissionPaid <> -9999999 And dDealerCommissionAdjustment = 0 And dPreTotalCommissionPaid = 0 And dCommissionPaid < 0 Then

                        dTotalCommissionPaid = (dCommissionPaid + (dDealerCommissionPaid * -1)) - (Math.Abs(dCommissionDue - dDealerCommissionDue) * -1)

                    End If

                    ' This block has no adjustment test, so it also covers a non-zero adjustment
                    ' whenever dealer paid is set and a previous total exists.
                    If dDealerCommissionPaid <> -9999999 And dPreTotalCommissionPaid <> 0 And dCommissionPaid > 0 Then

                        dTotalCommissionPaid = dCommissionPaid - dCommissionDue

                    ElseIf dDealerCommissionPaid <> -9999999 And dPreTotalCommissionPaid <> 0 And dCommissionPaid < 0 Then
                        dTotalCommissionPaid = CDec(dCommissionPaid + (IIf(IsDBNull(dDealerCommissionPaid), 0, dDealerCommissionPaid) * -1) - (Math.Abs(dCommissionDue - dDealerCommissionDue) * -1))
                    End If

                ElseIf iConnectionStatusID = 5 Or iConnectionStatusID = 6 Then
                    ' For status 5 or 6 only a negative paid counts: paid -50, due 30, dealer due
                    ' 10 gives -50 + 20 = -30.
                    If dCommissionPaid < 0 Then
                        dTotalCommissionPaid = dCommissionPaid - (Math.Abs(dCommissionDue - dDealerCommissionDue) * -1)
                    End If
                End If
            End If

            Return dTotalCommissionPaid
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sets ReconciliationStatusID on every tblConnection row. When
    ''' IsReconciliationAdjustmentElementExist returns True, the totals come from dAdjustedPaid and
    ''' dAdjustedDue. Otherwise they come from the row's TotalCommissionPaid and TotalCommissionDue,
    ''' with null read as 0. Active and inactive rows follow separate rules.
    ''' </summary>
    Private Sub SetConnectionReconciliationStatus()
        Try
            Dim dTotalCommissionPaid As Decimal
            Dim dTotalCommissionDue As Decimal
            Dim dExpectedCommission As Decimal
            Dim iConnectionID As Integer
            Dim iReconciliationStatusID As Integer = 0
            Dim bActive As Boolean = False

            If mdsConnectionCommissionPayment.Tables("tblConnection") Is Nothing = False Then
                If mdsConnectionCommissionPayment.Tables("tblConnection").Rows.Count > 0 Then
                    For Each drConnection As DataRow In mdsConnectionCommissionPayment.Tables("tblConnection").Rows

                        iConnectionID = drConnection.Item("ConnectionID")

                        Dim dAdjustedDue As Decimal = 0
                        Dim dAdjustedPaid As Decimal = 0
                        Dim bAdjustmentExists As Boolean = False
                        bAdjustmentExists = IsReconciliationAdjustmentElementExist(iConnectionID, mdsConnectionElementPaymentDetail, dAdjustedDue, dAdjustedPaid)

                        If bAdjustmentExists = True Then
                            dTotalCommissionPaid = dAdjustedPaid
                            dTotalCommissionDue = dAdjustedDue
                        Else
                            dTotalCommissionPaid = IIf(IsDBNull(drConnection.Item("TotalCommissionPaid")), 0, drConnection.Item("TotalCommissionPaid"))
                            dTotalCommissionDue = IIf(IsDBNull(drConnection.Item("TotalCommissionDue")), 0, drConnection.Item("TotalCommissionDue"))
                        End If
                        dExpectedCommission = mdsConnectionDetail.Tables("tblConnection").Select("ConnectionID=" & iCurrentConnectionID)(0).Item("ExpectedCommission")
                        bActive = IIf(IsDBNull(drConnection.Item("bActive")) = True, False, drConnection.Item("bActive"))
                        ' Checked in order for active rows: both totals 0 gives 6; paid equal to
                        ' due gives 5; paid equal to expected gives 2; between expected and due
                        ' gives 9; above due gives 4; below expected gives 3. Example with
                        ' expected 50 and due 100: paid 70 gives 9, 120 gives 4, 30 gives 3.
                        If bActive = True Then
                            If dTotalCommissionPaid = 0 AndAlso dTotalCommissionDue = 0 Then
                                iReconciliationStatusID = 6
                            ElseIf dTotalCommissionPaid = dTotalCommissionDue Then
                                'total commission paid equals total commission due
                                iReconciliationStatusID = 5
                            ElseIf dTotalCommissionPaid = dExpectedCommission Then
                                iReconciliationStatusID = 2
                            ElseIf dTotalCommissionPaid > dExpectedCommission AndAlso dTotalCommissionPaid < dTotalCommissionDue Then
                                iReconciliationStatusID = 9
                            ElseIf dTotalCommissionPaid > dTotalCommissionDue Then
                                iReconciliationStatusID = 4
                            ElseIf dTotalCommissionPaid < dExpectedCommission Then
                                iReconciliationStatusID = 3
                            End If
                        Else
                            ' An inactive row is graded only by the sign of paid: positive gives
                            ' 4, negative 3 and zero 6.
                            If dTotalCommissionPaid > 0 Then
                                iReconciliationStatusID = 4
                            ElseIf dTotalCommissionPaid < 0 Then
                                iReconciliationStatusID = 3
                            ElseIf dTotalCommissionPaid = 0 Then
                                iReconciliationStatusID = 6
                            End If
                        End If
                        drConnection.Item("ReconciliationStatusID") = iReconciliationStatusID
                    Next
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Payment|Enquiry Worker"

#End Region


#End Region


End Class
