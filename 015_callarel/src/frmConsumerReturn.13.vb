' Applies customer return and exchange policies to the rows on the consumer return form and sets
' up the undo buttons for a chosen row. CheckReturnPoliciesPassed goes through every returned
' (non-exchange) row. It checks connection rules, refund rights and refund periods, then
' disconnects connections, auto-returns tariffs or undoes returns. When the whole invoice is
' returned, it gathers conflicts into one prompt and acts on them in a second pass. The two
' exchange checks apply the exchange flag and exchange period from the same policy table, with
' user-right overrides. All of these read shared form state such as dtOriginalSaleOrder,
' dsLookups, bUseCustomerRecivedDate and the dgvSecondary data source.
Option Compare Text

Imports Calritro.View
Imports Calritro.View.Common

Partial Public Class frmConsumerReturn
    Inherits frmBase

    ''' <summary>
    ''' Returns False if the user declines a prompt or any exception is caught, because Exit
    ''' Function leaves the default False. Otherwise it returns True, even when rows were undone or
    ''' disconnected. When bNoInteraction is True, policy failures show no message boxes, but
    ''' connection prompts can still appear.
    ''' </summary>
    Private Function CheckReturnPoliciesPassed(ByVal bNoInteraction As Boolean) As Boolean

        Try
            Dim bReturn As Boolean = True
            Dim strValidationMessage As Object
            Dim bUndoReturn As Boolean
            Dim bDisconnectConnection As Boolean
            Dim lstPolicyUndo As New List(Of DataRow)
            ' sWebMessage collects product names during a return-all. After the loop it is tested
            ' against "" to decide whether to show the combined prompt, so it must start empty on
            ' every call.
            sWebMessage = ""

            'Check if it is a return all
            If dtOriginalInvoice.Select("bSelect=1").Length = dtOriginalInvoice.Rows.Count Then

                ' For connectable rows that do not use a parent ID, rows are grouped by Group when
                ' it is above 0 and by PID otherwise. A group is kept only when none of its rows
                ' has a nonzero ID, and each kept group yields its key.
                Dim oReturnGroups As Object = (From dr As DataRow In CType(dgvSecondary.DataSource, DataView).Table Where dr("ConnectabilityTypeID") > 0 AndAlso dr("bUseParentID") = 0 Group By cID = CType(If(dr("Group") > 0, dr("Group"), dr("PID")), Integer?) Into d = Group Where Not d.Where(Function(r) r("ID") <> 0).Any()).Select(Function(r) New With {.ID = r.cID})
                For Each drRow As Object In oReturnGroups
                    ' Any kept group with a nonzero key switches on return-all mode. This method
                    ' only ever sets bReturnedAll to True.
                    If drRow.ID <> 0 Then
                        bReturnedAll = True
                        Exit For
                    End If
                Next
            End If

            'Check return policies first.
            Dim drProductReturnPolicy As DataRow() = CType(dgvSecondary.DataSource, DataView).Table.Select("ExchangeOrderDetailID IS NULL", "ProductTypeID desc")
            ' The columns are added only when needed, because the return-all branch writes
            ' bUndoReturnItem and bDisconnectConnection on each row, and the second pass reads
            ' them. Writing a column that does not exist would throw.
            If bReturnedAll Then
                If Not CType(dgvSecondary.DataSource, DataView).Table.Columns.Contains("bUndoReturnItem") Then
                    Dim dcUndoReturnItem As New DataColumn("bUndoReturnItem", Type.GetType("System.Boolean"))
                    CType(dgvSecondary.DataSource, DataView).Table.Columns.Add(dcUndoReturnItem)
                End If
                If Not CType(dgvSecondary.DataSource, DataView).Table.Columns.Contains("bDisconnectConnection") Then
                    Dim dcDisConnection As New DataColumn("bDisconnectConnection", Type.GetType("System.Boolean"))
                    CType(dgvSecondary.DataSource, DataView).Table.Columns.Add(dcDisConnection)
                End If
            End If

            ' The rows are only those with no ExchangeOrderDetailID, ordered by ProductTypeID
            ' descending. Both flags are reset at the start of each row so one row's decision does
            ' not carry into the next.
            For Each drReturnOptions As DataRow In drProductReturnPolicy
                Dim drOrgConnection As DataRow() = Nothing
                bDisconnectConnection = False
                bUndoReturn = False
                ' The policy row comes from ReturnTypeID. Indexing (0) throws when no policy
                ' matches, and the outer Catch reports this.
                Dim drReturnPolicy As DataRow = dsLookups.Tables("CustomerReturnPolicy").Select("CustomerReturnPolicyID=" & drReturnOptions("ReturnTypeID").ToString)(0)
                'Do Connection returns
                If Not IsDBNull(drReturnOptions("ConnectionID")) Then

                    'Check if it passes all required connection definitions
                    If ConnectionDefinitionnCheckFailed(drReturnOptions("ConnectionID"), drReturnOptions("ProductID"), True) Then
                        'If valid then check if the pending connection is not complete or returning all
                        drOrgConnection = frmConsumerReturnOptions.FindConnection(drReturnOptions("ConnectionID"), dtOriginalConnection)
                        ' A connection with status 10 or 6 is left alone. Any other status means a
                        ' mandatory component is being returned from a connection that is still
                        ' pending (status 2) or otherwise live.
                        If Not IsDBNull(drOrgConnection(0)("ConnectionStatusID")) AndAlso (drOrgConnection(0)("ConnectionStatusID") = 10 OrElse drOrgConnection(0)("ConnectionStatusID") = 6) Then
                            'Connection already active.
                        Else
                            ' Status 2 gets the cancel-connection wording and every other status
                            ' gets the clawback wording. In return-all mode no prompt is shown
                            ' here; the name is added to sWebMessage and the row is flagged for
                            ' both disconnect and undo.
                            If drOrgConnection(0)("ConnectionStatusID") = 2 Then
                                If Not bReturnedAll Then
                                    strValidationMessage = "Item '" & drReturnOptions("ProductName").ToString & "' is mandatory for a pending connection, cannot be returned while the connection is still pending." & vbNewLine &
                                                            "Do you wish to cancel the connection ?" & vbNewLine & vbNewLine &
                                                            "Press Yes to cancel the connection and all it's components." & vbNewLine &
                                                            "Press No to undo return this item."
                                Else
                                    sWebMessage += vbNewLine & " '" & drReturnOptions("ProductName").ToString & "' "
                                    drReturnOptions("bUndoReturnItem") = True
                                    drReturnOptions("bDisconnectConnection") = True
                                End If
                            Else
                                If Not bReturnedAll Then
                                    strValidationMessage = "Item '" & drReturnOptions("ProductName").ToString & "' is mandatory for it's connection, and cannot be returned while the connection is still active." & vbNewLine &
                                                            "Do you wish to disconnect(claw back) the connection ?" & vbNewLine & vbNewLine &
                                                            "Press Yes to disconnect the connection and all it's components." & vbNewLine &
                                                            "Press No to undo return this item."
                                Else
                                    sWebMessage += vbNewLine & " '" & drReturnOptions("ProductName").ToString & "' "
                                    drReturnOptions("bUndoReturnItem") = True
                                    drReturnOptions("bDisconnectConnection") = True
                                End If
                            End If
                            If Not bReturnedAll Then
                                ' Yes marks this row's connection for disconnection lower in the
                                ' loop. No stops the whole check at once with False, so later rows
                                ' are not processed and this row is not undone here.
                                Dim mrResult As MsgBoxResult = mCommon.MsgBox(strValidationMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "salestar connect")
                                If mrResult = MsgBoxResult.Yes Then
                                    'Disconnect connection automatically
                                    bDisconnectConnection = True
                                ElseIf mrResult = MsgBoxResult.No Then
                                    'undo RECREATEION return automatically
                                    bUndoReturn = True
                                    Return False
                                End If
                            End If
                        End If
                    Else
                        'if pass the definition. Then check the available tariff or handset.
                        If Not bReturnedAll Then
                            ' Product type 1 triggers a look for the connection's tariff row. If
                            ' the first lookup finds a sold tariff that was manually removed and
                            ' is inactive, it looks up again with the third argument set to True.
                            Dim iProductTypeID As Integer = GetProductType(drReturnOptions("ProductID"), dtProduct, dtProductClass)
                            If iProductTypeID = 1 Then
                                Dim drOriginalTarriff As DataRow = GetTariffOrHandsetCC(drReturnOptions("ConnectionID"), True, False)
                                If Not IsDBNull(drOriginalTarriff("SaleOrderDetailID")) AndAlso IIf(IsDBNull(drOriginalTarriff("bManuallyRemoved")), False, drOriginalTarriff("bManuallyRemoved")) AndAlso IIf(IsDBNull(drOriginalTarriff("bActive")), False, drOriginalTarriff("bActive")) = False Then
                                    drOriginalTarriff = GetTariffOrHandsetCC(drReturnOptions("ConnectionID"), True, True)
                                End If
                                If drOriginalTarriff IsNot Nothing AndAlso Not IsDBNull(drOriginalTarriff("bActive")) AndAlso CBool(drOriginalTarriff("bActive")) Then
                                    Dim iBusinessType As Integer = GetBusinessType(IIf(IsDBNull(drOriginalTarriff("ProductID")), 0, drOriginalTarriff("ProductID")), dtProduct, dtProductClass)
                                    'for consumer and combination connections orCorporate needing it's tariff returned automatically.
                                    If (iBusinessType = 1 Or bUseCombinationCommissionsforCorporateConnections) And Not chkReturnAll.Checked Then
                                        If Not (drOriginalTarriff IsNot Nothing AndAlso IsDBNull(drOriginalTarriff("SaleOrderDetailID")) AndAlso CBool(IIf(IsDBNull(drOriginalTarriff("bManuallyAdded")), False, drOriginalTarriff("bManuallyAdded")))) Then
                                            'If a corporate connection then auto return the tariff.
                                            AutoReturnTariff(drOriginalTarriff)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' When refunds are not allowed, user right 1017 can override. The prompt for that
                ' right is shown only in interactive mode. Without the right, the row is marked
                ' for undo.
                If drReturnPolicy("bRefund") = 0 Then
                    'refund not allowed
                    If frmUserRightsValidate.VerifyUserRight(1017, EnumAccessRights.CanCreate, cSession.LogedInEmployeeID, Not bNoInteraction) Then
                        'Ok
                    Else
                        If Not bNoInteraction Then
                            mCommon.MsgBox("Refund not allowed for this item.", vbInformation + vbOKOnly, "salestar connect")
                        End If
                        bUndoReturn = True
                    End If
                ElseIf drReturnPolicy("bRefundReturnPeriod") Then
                    'Refund allowed check date
                    Dim iRefundDays As Integer = drReturnPolicy("RefundReturnPeriod")
                    Dim dteSaleDate As Date
                    If Not bUseCustomerRecivedDate Then
                        dteSaleDate = dtOriginalSaleOrder.Rows(0)("SaleDate")
                    Else
                        ' With bUseCustomerRecivedDate on, the period is counted from the customer
                        ' received date, and from the sale date when that date is null.
                        dteSaleDate = IIf(IsDBNull(dtOriginalSaleOrder.Rows(0)("CustomerReceivedDate")), dtOriginalSaleOrder.Rows(0)("SaleDate"), dtOriginalSaleOrder.Rows(0)("CustomerReceivedDate"))
                    End If

                    ' The deadline is the sale date plus the refund days. DateDiff counts days
                    ' from today to the deadline and is negative only once the deadline has
                    ' passed. For example, with a 14-day period on day 15 after the sale it gives
                    ' -1 and the period is exceeded, while on day 14 it gives 0 and the refund is
                    ' allowed.
                    If DateDiff(DateInterval.Day, Today, DateAdd(DateInterval.Day, iRefundDays, dteSaleDate)) < 0 Then
                        'refund period passed
                        If frmUserRightsValidate.VerifyUserRight(1016, EnumAccessRights.CanCreate, cSession.LogedInEmployeeID, Not bNoInteraction) Then
                            'Ok
                        Else
                            If Not bNoInteraction Then
                                mCommon.MsgBox("Return period exceeded.", vbInformation + vbOKOnly, "salestar connect")
                            End If
                            bUndoReturn = True
                        End If
                    Else
                        'Ok
                    End If
                Else
                    'refund always ok
                End If

                ' Outside return-all mode, decisions are applied row by row right away, with the
                ' disconnection before the undo. In return-all mode, policy-failed rows are only
                ' collected, so they can be undone in the second pass after the combined prompt.
                If Not bReturnedAll Then

                    If bDisconnectConnection Then
                        DisconnectConnection(drOrgConnection(0))
                    End If

                    If bUndoReturn Then
                        UndoReturn(drReturnOptions)
                    End If

                ElseIf bUndoReturn Then
                    lstPolicyUndo.Add(drReturnOptions)
                End If

            Next

            If bReturnedAll Then
                ' bUndoReturn still holds the last row's value from the loop, so it is cleared
                ' before the combined prompt decides the return-all outcome.
                bUndoReturn = False
                If sWebMessage <> "" Then
                    'Check for diconnections for combination and Consumers
                    sWebMessage = "The following components are mandatory for their connections and cannot be returned while the connections are remain active." & vbNewLine & sWebMessage & vbNewLine & vbNewLine &
                                           "Do you wish to disconnect (clawback) these connections?" & vbNewLine & vbNewLine &
                                           "Click ‘Yes’ to disconnect the connections and all it’s components" & vbNewLine &
                                           "Click 'No’ to undo return of these items’"
                    ' One dialog lists every flagged component. Yes enables disconnection for
                    ' flagged rows in the pass below. No disposes the dialog and returns False
                    ' before anything is disconnected or undone.
                    Dim dlg As New frmWebSaleMessage
                    dlg.sText = sWebMessage
                    dlg.bIsWarning = False
                    dlg.ShowYesNo = True
                    dlg.sLable = ""
                    dlg.SalestarOwner = Me
                    dlg.ShowDialog()
                    If dlg.IsYes Then
                        bDisconnectConnection = True
                    ElseIf dlg.IsNo Then
                        bUndoReturn = True
                        dlg.Dispose()
                        Return False
                    End If
                    dlg.Dispose()
                End If

                ' The second pass repeats the tariff auto-return for rows that passed the
                ' connection definition check, because the loop skipped that step in return-all
                ' mode. It then applies the disconnections and undos that were deferred.
                For Each dr As DataRow In drProductReturnPolicy
                    If Not IsDBNull(dr("ConnectionID")) Then
                        If Not ConnectionDefinitionnCheckFailed(dr("ConnectionID"), dr("ProductID"), True) Then
                            Dim iProductTypeID As Integer = GetProductType(dr("ProductID"), dtProduct, dtProductClass)
                            If iProductTypeID = 1 Then
                                Dim drOriginalTarriff As DataRow = GetTariffOrHandsetCC(dr("ConnectionID"), True, False)
                                If Not IsDBNull(drOriginalTarriff("SaleOrderDetailID")) AndAlso IIf(IsDBNull(drOriginalTarriff("bManuallyRemoved")), False, drOriginalTarriff("bManuallyRemoved")) AndAlso IIf(IsDBNull(drOriginalTarriff("bActive")), False, drOriginalTarriff("bActive")) = False Then
                                    drOriginalTarriff = GetTariffOrHandsetCC(dr("ConnectionID"), True, True)
                                End If
                                If drOriginalTarriff IsNot Nothing AndAlso Not IsDBNull(drOriginalTarriff("bActive")) AndAlso CBool(drOriginalTarriff("bActive")) Then
                                    Dim iBusinessType As Integer = GetBusinessType(IIf(IsDBNull(drOriginalTarriff("ProductID")), 0, drOriginalTarriff("ProductID")), dtProduct, dtProductClass)
                                    If (iBusinessType = 1 Or bUseCombinationCommissionsforCorporateConnections) And Not chkReturnAll.Checked Then
                                        If Not (drOriginalTarriff IsNot Nothing AndAlso IsDBNull(drOriginalTarriff("SaleOrderDetailID")) AndAlso CBool(IIf(IsDBNull(drOriginalTarriff("bManuallyAdded")), False, drOriginalTarriff("bManuallyAdded")))) Then
                                            AutoReturnTariff(drOriginalTarriff)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    'Disconnection or undo return
                    Dim drOrgConnection As DataRow() = frmConsumerReturnOptions.FindConnection(IIf(IsDBNull(dr("ConnectionID")), 0, dr("ConnectionID")), dtOriginalConnection)
                    If bDisconnectConnection AndAlso IIf(IsDBNull(dr("bDisconnectConnection")), False, dr("bDisconnectConnection")) = True Then
                        If drOrgConnection.Length > 0 Then
                            DisconnectConnection(drOrgConnection(0))
                        End If
                    End If

                    ' A row is undone when it was flagged during the loop and undo is active, or
                    ' when it failed a refund policy check and was placed in lstPolicyUndo.
                    If (bUndoReturn AndAlso IIf(IsDBNull(dr("bUndoReturnItem")), False, dr("bUndoReturnItem")) = True) OrElse lstPolicyUndo.Contains(dr) Then
                        UndoReturn(dr)
                    End If
                Next
            End If

            CheckReturnPoliciesPassed = bReturn
        Catch ex As Exception
            ' The error is reported and Exit Function returns the default False, so callers treat
            ' it as a failed check.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Checks the exchange policy for a product on the original invoice. Right prompts are always
    ''' shown, and exceptions go to the caller instead of a message box.
    ''' </summary>
    Private Function CheckReturnPolicyForExchange(ByVal iExchangeItem As Integer) As Boolean
        Try
            Dim drOriginalInvoiceDetail As DataRow

            ' The first invoice search row with a matching ProductID is used; if there is none,
            ' indexing (0) throws. Its ReturnTypeID picks the policy.
            drOriginalInvoiceDetail = dsOriginalInvoice.Tables("tblInvoiceSearch").Select("ProductID =" & iExchangeItem)(0)
            Dim iConnectabilityTypeID As Integer = drOriginalInvoiceDetail("ConnectabilityTypeID")
            Dim iReturnTypeID As Integer = drOriginalInvoiceDetail("ReturnTypeID")

            Dim drReturnPolicy As DataRow = _
                            dsReturnOrder.Tables("CustomerReturnPolicy").Rows.Find(iReturnTypeID)
            ' When exchange is not allowed, right 1018 can override. Without it, the method
            ' returns False before any period check.
            If drReturnPolicy("bExchange") = 0 Then
                'Exchange not allowed
                If frmUserRightsValidate.VerifyUserRight(1018, EnumAccessRights.CanCreate, cSession.LogedInEmployeeID, True) Then
                    'Ok
                Else
                    Return False

                End If
            End If


            ' Unlike the refund check, the period check runs whether or not the bExchange override
            ' was needed, so an item can fail here after passing above.
            If drReturnPolicy("bExchangeReturnPeriod") Then
                'Refund allowed check date
                Dim iExchangeDays As Integer = drReturnPolicy("ExchangeReturnPeriod")
                Dim dteSaleDate As Date
                If Not bUseCustomerRecivedDate Then
                    dteSaleDate = dtOriginalSaleOrder.Rows(0)("SaleDate")
                Else
                    dteSaleDate = IIf(IsDBNull(dtOriginalSaleOrder.Rows(0)("CustomerReceivedDate")), dtOriginalSaleOrder.Rows(0)("SaleDate"), dtOriginalSaleOrder.Rows(0)("CustomerReceivedDate"))
                End If

                ' The day arithmetic matches the refund check: the exchange fails once today is
                ' past the sale or received date plus ExchangeReturnPeriod, unless right 1019
                ' overrides.
                If DateDiff(DateInterval.Day, Today, DateAdd(DateInterval.Day, iExchangeDays, dteSaleDate)) < 0 Then
                    'refund period passed
                    If frmUserRightsValidate.VerifyUserRight(1019, EnumAccessRights.CanCreate, cSession.LogedInEmployeeID, True) Then
                        'Ok
                    Else
                        Return False
                    End If
                Else
                    'Ok
                End If
            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Applies the same exchange rules to a given returned or invoice row, using the lookup policy
    ''' table. Messages appear only when bNoInteraction is False. The row is read but not
    ''' reassigned.
    ''' </summary>
    Private Function CheckReturnPolicyForExchangePassed(ByRef drReturnedOrInvoice As DataRow, ByVal bNoInteraction As Boolean) As Boolean
        Try
            ' Indexing (0) throws when no policy matches the row's ReturnTypeID. The Catch below
            ' then shows the error and the method returns False.
            Dim drReturnPolicy As DataRow = dsLookups.Tables("CustomerReturnPolicy").Select("CustomerReturnPolicyID=" & drReturnedOrInvoice("ReturnTypeID").ToString)(0)
            If drReturnPolicy("bExchange") = 0 Then
                'Exchange not allowed
                If frmUserRightsValidate.VerifyUserRight(1018, EnumAccessRights.CanCreate, cSession.LogedInEmployeeID, Not bNoInteraction) Then
                    'Ok
                Else
                    If Not bNoInteraction Then
                        mCommon.MsgBox("Exchange not allowed for this item.", vbInformation + vbOKOnly, "salestar connect")
                    End If
                    Return False
                End If
            End If

            If drReturnPolicy("bExchangeReturnPeriod") Then
                'Refund allowed check date
                Dim iExchangeDays As Integer = drReturnPolicy("ExchangeReturnPeriod")
                Dim dteSaleDate As Date
                If Not bUseCustomerRecivedDate Then
                    dteSaleDate = dtOriginalSaleOrder.Rows(0)("SaleDate")
                Else
                    dteSaleDate = IIf(IsDBNull(dtOriginalSaleOrder.Rows(0)("CustomerReceivedDate")), dtOriginalSaleOrder.Rows(0)("SaleDate"), dtOriginalSaleOrder.Rows(0)("CustomerReceivedDate"))
                End If

                ' A negative DateDiff means the exchange deadline, counted from the sale or
                ' received date, is already behind today.
                If DateDiff(DateInterval.Day, Today, DateAdd(DateInterval.Day, iExchangeDays, dteSaleDate)) < 0 Then
                    'refund period passed
                    If frmUserRightsValidate.VerifyUserRight(1019, EnumAccessRights.CanCreate, cSession.LogedInEmployeeID, Not bNoInteraction) Then
                        'Ok
                    Else
                        If Not bNoInteraction Then
                            mCommon.MsgBox("Exchange period exceeded.", vbInformation + vbOKOnly, "salestar connect")
                        End If
                        Return False
                    End If
                Else
                    'Ok
                End If

            End If

            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            ' Exit Function here returns the default False after the error message, so a failed
            ' lookup counts as a failed policy.
            Exit Function

        End Try

    End Function


    ''' <summary>
    ''' Sets up the undo buttons for the selected row. Rows without an ExchangeOrderDetailID are
    ''' treated as returns and the rest as exchanges.
    ''' </summary>
    Private Sub ChooseUndoOptions(ByRef drUndo As DataRow)
        Try
            ' Exchanging an already returned item is offered only for returns, so the button is
            ' hidden for exchange rows.
            btnExchangeReturned.Visible = IsDBNull(drUndo("ExchangeOrderDetailID"))
            If IsDBNull(drUndo("ExchangeOrderDetailID")) Then
                ' btnUndoReturn.Tag holds a format string whose {0} placeholder is filled with
                ' "Return" or "Exchange". A Tag without the placeholder would leave the word out.
                btnUndoReturn.Text = String.Format(CStr(btnUndoReturn.Tag), "Return")
                btnExchangeReturned.Enabled = CanExchangeAlreadyReturned(drUndo, True)
                btnUndoReturn.Enabled = CanBeUndone(drUndo, True, True)
            Else
                btnUndoReturn.Text = String.Format(CStr(btnUndoReturn.Tag), "Exchange")
                ' For exchanges, CanBeUndone gets False as its second argument, where a plain
                ' return passes True.
                btnUndoReturn.Enabled = CanBeUndone(drUndo, False, True)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub

End Class
