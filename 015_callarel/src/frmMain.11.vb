' Builds the notification alerts shown to the logged-in employee on the main form. The one method
' reads security-level and notification flags from the session's employee data. For each
' notification the employee has switched on, it calls the matching web service method and merges
' the returned table into the shared mdsKeyIndicatorDataAlters dataset. A second pass reads that
' dataset by table name to show one sub-panel per notification that has data and to write a summed
' total into its label. The level flags, bAlertsAvailable, bAlertHide and the merged dataset stay
' set on the form after the call.
Imports Calritro.cCardTransaction
Imports Calritro.mCardTransactionModule
Imports System.Web.Services.Protocols
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports Calritro.View.Common

Partial Public Class frmMain
    Inherits frmBase
    ''' <summary>
    ''' Each call rebuilds the alerts from scratch. Any exception inside is caught and ignored, so a
    ''' failed service call or a table the service did not return ends the method silently, leaving
    ''' the panels as far as they had got.
    ''' </summary>
    Public Sub LoadKeyIndicatorAlters()
        Try
            ' Stays False unless at least one enabled notification carries a non-null value in the
            ' second pass below.
            bAlertsAvailable = False
            Dim blDataFound As Boolean = False
            Dim decTotal As Decimal = 0.0
            Dim dsHistory As DataSet
            ' Dropped before rebuilding, so a failure while reading employee data leaves the
            ' dataset as Nothing rather than holding the previous call's tables.
            mdsKeyIndicatorDataAlters = Nothing
            'Logic for Supplier returns
            blShowCompanyLevel = False
            ' All level and notification flags start False, so an employee with no row in
            ' tblEmployee gets no management level and no alerts.
            blShowSiteLevel = False
            blShowEmployeeLevel = False
            blShowAccountManagementLevel = False
            blSupplierReturnsNotify = False
            blCreditNotesNotify = False
            blStockAgeNotify = False
            blNoProofNotify = False
            blNoofPendingCallsNotify = False
            blNoofStockTakeNotify = False
            blUnallocatedRenewals = False
            Call CheckPolicyForShowGPValues()
            dsHistory = cSession.EmployeeData

            ' Only the first employee row is read, and each flag falls back to False when its
            ' column holds DBNull.
            If dsHistory.Tables("tblEmployee").Rows.Count > 0 Then
                'Check Management Security Level
                blShowCompanyLevel = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bCompanyManagement")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bCompanyManagement"))
                blShowSiteLevel = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bSiteManagement")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bSiteManagement"))
                blShowEmployeeLevel = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bSaleStaff")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bSaleStaff"))
                ' The column test lets employee data without bAccountManagement load without
                ' error, leaving the account management level False.
                If dsHistory.Tables("tblEmployee").Columns.Contains("bAccountManagement") = True Then
                    blShowAccountManagementLevel = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bAccountManagement")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bAccountManagement"))
                    If blShowAccountManagementLevel = True Then
                        ' The negated test is true when mdsAccountManagement exists and holds zero
                        ' or one row; such an employee is moved to the employee level instead.
                        ' Example: one account row turns account level off and employee level on,
                        ' while two rows, or a Nothing dataset, keep the account level.
                        If Not (mdsAccountManagement Is Nothing OrElse mdsAccountManagement.Tables(0).Rows.Count > 1) Then
                            blShowAccountManagementLevel = False
                            blShowEmployeeLevel = True
                        End If
                    End If
                End If

                'Get Notifications 
                blSupplierReturnsNotify = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bSupplierReturnsNotification")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bSupplierReturnsNotification"))
                blCreditNotesNotify = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bPendingSupplierCreditNotes")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bPendingSupplierCreditNotes"))
                blStockAgeNotify = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bStockAgeNortification")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bStockAgeNortification"))
                blNoProofNotify = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bNoProofNotification")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bNoProofNotification"))
                blNoofPendingCallsNotify = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bPendingCallsNotification")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bPendingCallsNotification"))
                blUnallocatedRenewals = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bUnallocatedRenewalsNotification")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bUnallocatedRenewalsNotification"))
                blNoofStockTakeNotify = IIf(IsDBNull(dsHistory.Tables("tblEmployee").Rows(0).Item("bStockTakeNotification")), False, dsHistory.Tables("tblEmployee").Rows(0).Item("bStockTakeNotification"))
            End If


            ' Every enabled notification merges into this one dataset, and the display code finds
            ' each table by name. A table is requested only under its own flag, and it is looked
            ' up only under that same flag.
            mdsKeyIndicatorDataAlters = New DataSet
            If blSupplierReturnsNotify Then
                blDataFound = False

                ' The date argument is today at midnight, built from year, month and day so the
                ' time of day is dropped. Site, employee and dealer code come from the session.
                mdsKeyIndicatorDataAlters.Merge(oWS.SupplierReturnNotifications(cSession.LogedInSiteID, 0, 0, 0, 0, "", 0, New DateTime((DateTime.Now.Year), (DateTime.Now.Month), (DateTime.Now.Day)), 1, cSession.LogedInEmployeeID, 2, cSession.DealerCode))
                If mdsKeyIndicatorDataAlters.Tables("tblSupplierReturnNotifications").Rows.Count > 0 Then
                    ' Data counts as found only when the first row's Cost is non-null; other rows
                    ' are not examined at this point.
                    blDataFound = IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblSupplierReturnNotifications").Rows(0).Item("Cost")), True, False)
                End If
                If blDataFound Then
                    SetVisible(pnlAlerts, True)
                End If
            End If
            'Logic for Credit notes received
            If blCreditNotesNotify Then
                blDataFound = False
                ' Like the supplier returns call, this call is scoped to today's date and the
                ' session's site, employee and dealer code.
                mdsKeyIndicatorDataAlters.Merge(oWS.SupplierCreditNoteNotifications(cSession.LogedInSiteID, 0, New DateTime((DateTime.Now.Year), (DateTime.Now.Month), (DateTime.Now.Day)), "", "", "", -1, 2, cSession.LogedInEmployeeID, 2, CDate("1/1/1800"), cSession.DealerCode))
                If mdsKeyIndicatorDataAlters.Tables("tblSupplierCreditNote").Rows.Count > 0 Then
                    blDataFound = IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblSupplierCreditNote").Rows(0).Item("TotalValue")), True, False)
                End If
                If blDataFound Then
                    SetVisible(pnlAlerts, True)
                End If
            End If
            'Logic for tblProofNotifications
            If blNoProofNotify Then
                blDataFound = False
                mdsKeyIndicatorDataAlters.Merge(oWS.ProofNotifications(cSession.LogedInSiteID, New Date(1800, 1, 1), New Date(1800, 1, 1), True, 1, cSession.LogedInEmployeeID, 2, cSession.DealerCode))
                If mdsKeyIndicatorDataAlters.Tables("tblProofNotifications").Rows.Count > 0 Then
                    blDataFound = IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblProofNotifications").Rows(0).Item("GP")), True, False)
                End If
                If blDataFound Then
                    SetVisible(pnlAlerts, True)
                End If
            End If
            'Logic for Stock ages 
            If blStockAgeNotify Then
                blDataFound = False
                ' Stock age is judged by the first row's OlderValue, again with today's date at
                ' midnight.
                mdsKeyIndicatorDataAlters.Merge(oWS.StockAgeNotifications(cSession.LogedInSiteID, 0, 0, 0, 0, New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day), 1, 0, 0, cSession.LogedInEmployeeID, 2, cSession.DealerCode))
                If mdsKeyIndicatorDataAlters.Tables("tblStockAgeNotification").Rows.Count > 0 Then
                    blDataFound = IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblStockAgeNotification").Rows(0).Item("OlderValue")), True, False)
                End If
                If blDataFound Then
                    SetVisible(pnlAlerts, True)
                End If
            End If
            'Logic for Pending calls 
            If blNoofPendingCallsNotify Then
                blDataFound = False
                ' Pending calls are requested for the logged-in employee and site only.
                mdsKeyIndicatorDataAlters.Merge(oWS.PendingCallsNotifications(cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.DealerCode))
                If mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows.Count > 0 Then
                    blDataFound = IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows(0).Item("CallCount")), True, False)
                End If
                If blDataFound Then
                    SetVisible(pnlAlerts, True)
                End If
            End If
            'Logic for unallocated renewals
            If blUnallocatedRenewals Then
                blDataFound = False
                ' Only the dealer code scopes this request, not the site or the employee.
                mdsKeyIndicatorDataAlters.Merge(oWS.UnAllocatedRenewals(cSession.DealerCode))
                If mdsKeyIndicatorDataAlters.Tables("tblUnAllocatedRenewals").Rows.Count > 0 Then
                    ' This table is read by position, so its first column is the value that is
                    ' checked here and summed later.
                    blDataFound = IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblUnAllocatedRenewals").Rows(0).Item(0)), True, False)
                End If
                If blDataFound Then
                    SetVisible(pnlAlerts, True)
                End If
            End If
            'Logic for Stock takes
            If blNoofStockTakeNotify Then
                blDataFound = False
                mdsKeyIndicatorDataAlters.Merge(oWS.StockTakeNotifications(cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.DealerCode))
                If mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows.Count > 0 Then
                    blDataFound = IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows(0).Item("PendingCounts")), True, False)
                    ' This assignment replaces the one above, so blDataFound here depends only on
                    ' ReviewCounts.
                    blDataFound = IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows(0).Item("ReviewCounts")), True, False)
                End If
                If blDataFound Then
                    SetVisible(pnlAlerts, True)
                End If
            End If

            ' Whatever the checks above found, the panel's visibility is settled here by the
            ' notification flags alone. Any enabled notification shows it, and with none enabled
            ' it is hidden.
            If blSupplierReturnsNotify = True Or blCreditNotesNotify = True Or blNoProofNotify = True Or blStockAgeNotify = True Or blStockAgeNotify = True Or blNoofPendingCallsNotify = True Or blUnallocatedRenewals = True Or blNoofStockTakeNotify = True Then
                SetVisible(pnlAlerts, True)
            Else
                SetVisible(pnlAlerts, False)
            End If
            ' A WinForms control's Visible reads back False while a parent container is hidden, so
            ' this block runs only when the panel is actually displayed.
            If pnlAlerts.Visible = True Then
                ' A Boolean defaults to False. It becomes True when an enabled notification's
                ' first row carries a non-null value.
                Dim blValueAlerts As Boolean
                ' Every sub-panel is hidden and its label cleared first, so only notifications
                ' with data from this call end up showing.
                SetVisible(pnlAlertSupplierReturn, False)
                SetText(lblPendingSR, "")

                SetVisible(pnlAlertCreditNote, False)
                SetText(lblPendingCN, "")

                SetVisible(pnlAlertNoProof, False)
                SetText(lblNoProof, "")

                SetVisible(pnlAlerStockAge, False)

                SetVisible(pnlAlertPendingCalls, False)
                SetText(lblPendingCalls, String.Empty)

                SetVisible(pnlUnAllocated, False)
                SetText(lblUnAllocated, String.Empty)

                SetVisible(pnlStockTake, False)
                SetText(lblStockTake, String.Empty)

                If blSupplierReturnsNotify Then
                    ' The sub-panel's visibility follows the first row's Cost.
                    If mdsKeyIndicatorDataAlters.Tables("tblSupplierReturnNotifications").Rows.Count > 0 Then
                        SetVisible(pnlAlertSupplierReturn, IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblSupplierReturnNotifications").Rows(0).Item("Cost")), True, False))
                        If Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblSupplierReturnNotifications").Rows(0).Item("Cost")) Then
                            blValueAlerts = True
                        End If
                    End If
                    If pnlAlertSupplierReturn.Visible = True Then
                        decTotal = 0.0
                        ' The total adds every row's Cost and counts DBNull as 0. Example: costs
                        ' 10.50, DBNull and 4.25 give 14.75, shown after the session currency
                        ' symbol in N2 format.
                        For Each dr As DataRow In mdsKeyIndicatorDataAlters.Tables("tblSupplierReturnNotifications").Rows
                            decTotal = decTotal + IIf(IsDBNull(dr("Cost")), 0, dr("Cost"))
                        Next
                        ' N2 gives two decimal places with group separators in the current
                        ' culture.
                        SetText(lblPendingSR, mCommon.TranslateText("Pending supplier returns worth ", "") + " " + cSession.CurrencySymbol + Format(decTotal, "N2"))
                    End If
                End If

                If blCreditNotesNotify Then
                    If mdsKeyIndicatorDataAlters.Tables("tblSupplierCreditNote").Rows.Count > 0 Then
                        ' Same pattern as supplier returns, keyed on TotalValue.
                        SetVisible(pnlAlertCreditNote, IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblSupplierCreditNote").Rows(0).Item("TotalValue")), True, False))
                        If Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblSupplierCreditNote").Rows(0).Item("TotalValue")) Then
                            blValueAlerts = True
                        End If
                    End If

                    If pnlAlertCreditNote.Visible = True Then
                        decTotal = 0.0
                        For Each dr As DataRow In mdsKeyIndicatorDataAlters.Tables("tblSupplierCreditNote").Rows
                            ' Example: TotalValue 200 and 35.5 show as 235.50, with the amount on
                            ' its own line after the translated text.
                            decTotal = decTotal + IIf(IsDBNull(dr("TotalValue")), 0, dr("TotalValue"))
                        Next
                        SetText(lblPendingCN, mCommon.TranslateText("Pending credit notes worth ", "") + vbNewLine + cSession.CurrencySymbol + Format(decTotal, "N2"))
                    End If
                End If

                If blNoProofNotify Then
                    If mdsKeyIndicatorDataAlters.Tables("tblProofNotifications").Rows.Count > 0 Then
                        ' Same pattern, keyed on the first row's GP.
                        SetVisible(pnlAlertNoProof, IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblProofNotifications").Rows(0).Item("GP")), True, False))
                        If Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblProofNotifications").Rows(0).Item("GP")) Then
                            blValueAlerts = True
                        End If
                    End If
                    If pnlAlertNoProof.Visible = True Then
                        decTotal = 0.0
                        For Each dr As DataRow In mdsKeyIndicatorDataAlters.Tables("tblProofNotifications").Rows
                            decTotal = decTotal + IIf(IsDBNull(dr("GP")), 0, dr("GP"))
                        Next
                        ' The count is every returned row, including rows whose GP is DBNull.
                        ' Example: three rows with GP 100, 50 and DBNull read as 3 connections
                        ' risking 150.00.
                        SetText(lblNoProof, mdsKeyIndicatorDataAlters.Tables("tblProofNotifications").Rows.Count.ToString() + " " + mCommon.TranslateText(" connection(s) without proof, risking ", "") + " " + cSession.CurrencySymbol + Format(decTotal, "N2"))
                    End If
                End If

                If blStockAgeNotify Then
                    If mdsKeyIndicatorDataAlters.Tables("tblStockAgeNotification").Rows.Count > 0 Then
                        SetVisible(pnlAlerStockAge, IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblStockAgeNotification").Rows(0).Item("OlderValue")), True, False))
                        If Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblStockAgeNotification").Rows(0).Item("OlderValue")) Then
                            blValueAlerts = True
                        End If
                    End If
                    ' Unlike the blocks above, the total and label are written even when the
                    ' sub-panel stayed hidden. lblStockAge is not among the labels cleared above.
                    decTotal = 0.0
                    For Each dr As DataRow In mdsKeyIndicatorDataAlters.Tables("tblStockAgeNotification").Rows
                        decTotal = decTotal + IIf(IsDBNull(dr("OlderValue")), 0, dr("OlderValue"))
                    Next
                    SetText(lblStockAge, mCommon.TranslateText("Aged stock worth ", "") + " " + vbNewLine + cSession.CurrencySymbol + Format(decTotal, "N2"))
                End If

                If blNoofPendingCallsNotify Then
                    If mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows.Count > 0 Then
                        SetVisible(pnlAlertPendingCalls, IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows(0).Item("CallCount")), True, False))
                        If Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows(0).Item("CallCount")) Then
                            blValueAlerts = True
                        End If
                    End If
                    ' A row adds its first column unless its CallCount is DBNull. A total of zero
                    ' hides the sub-panel even when the first row was non-null, which had already
                    ' set blValueAlerts. Example: counts 0 and 0 give a hidden panel while
                    ' blValueAlerts is True.
                    Dim inttotal As Integer = 0
                    For Each dr As DataRow In mdsKeyIndicatorDataAlters.Tables("tblPendingCallsNotification").Rows
                        inttotal = inttotal + IIf(IsDBNull(dr("CallCount")), 0, dr(0))
                    Next
                    If inttotal = 0 Then
                        SetVisible(pnlAlertPendingCalls, False)
                    End If
                    SetText(lblPendingCalls, inttotal.ToString() + " " + mCommon.TranslateText("Pending call(s)", ""))
                End If


                If blUnallocatedRenewals Then
                    If mdsKeyIndicatorDataAlters.Tables("tblUnAllocatedRenewals").Rows.Count > 0 Then
                        SetVisible(pnlUnAllocated, IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblUnAllocatedRenewals").Rows(0).Item(0)), True, False))
                        If Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblUnAllocatedRenewals").Rows(0).Item(0)) Then
                            blValueAlerts = True
                        End If
                    End If
                    ' The first column is both tested and summed. A zero total hides the
                    ' sub-panel, and the label is still written.
                    Dim inttotal As Integer = 0
                    For Each dr As DataRow In mdsKeyIndicatorDataAlters.Tables("tblUnAllocatedRenewals").Rows
                        inttotal = inttotal + IIf(IsDBNull(dr(0)), 0, dr(0))
                    Next
                    If inttotal = 0 Then
                        SetVisible(pnlUnAllocated, False)
                    End If
                    SetText(lblUnAllocated, inttotal.ToString() + " " + mCommon.TranslateText("Unallocated renewal(s)", ""))
                End If

                If blNoofStockTakeNotify Then
                    If mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows.Count > 0 Then
                        SetVisible(pnlStockTake, IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows(0).Item("PendingCounts")), True, False))
                        ' This call replaces the one above, showing the sub-panel when either
                        ' PendingCounts or ReviewCounts in the first row is non-null.
                        SetVisible(pnlStockTake, IIf(Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows(0).Item("PendingCounts")) OrElse Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows(0).Item("ReviewCounts")), True, False))
                    End If
                    ' Pending stock takes are totalled from column 0 and reviews from column 1, by
                    ' position. intReviewTotal starts at 0, the Integer default.
                    Dim intPendingTotal As Integer = 0
                    For Each dr As DataRow In mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows
                        intPendingTotal = intPendingTotal + IIf(IsDBNull(dr(0)), 0, dr(0))
                    Next
                    Dim intReviewTotal As Integer
                    For Each dr As DataRow In mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows
                        intReviewTotal = intReviewTotal + IIf(IsDBNull(dr(1)), 0, dr(1))
                    Next
                    ' The label was cleared above, so it is built only from nonzero parts.
                    ' Example: pending 2 and review 3 give two lines; pending 0 and review 3 give
                    ' only the review line.
                    If intPendingTotal <> 0 Then
                        SetText(lblStockTake, intPendingTotal.ToString() + " " + mCommon.TranslateText("Pending stock take(s)", "") + vbNewLine)
                    End If
                    If intReviewTotal <> 0 Then
                        SetText(lblStockTake, lblStockTake.Text + intReviewTotal.ToString() + " " + mCommon.TranslateText("Review pending stock take(s)", ""))
                    End If
                    ' When both totals are zero the sub-panel is hidden. Otherwise a value alert
                    ' is flagged from the first row's non-null counts.
                    If intPendingTotal = 0 AndAlso intReviewTotal = 0 Then
                        SetVisible(pnlStockTake, False)
                    Else
                        If Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows(0).Item("PendingCounts")) Then
                            blValueAlerts = True
                        End If
                        If Not IsDBNull(mdsKeyIndicatorDataAlters.Tables("tblStockTakeNotification").Rows(0).Item("ReviewCounts")) Then
                            blValueAlerts = True
                        End If

                    End If
                End If
                ' When any value alert exists, the alerts band's button is shown if that band is
                ' not already active. ShowNotificationAlerts then runs with bAlertsAvailable
                ' already True.
                If blValueAlerts Then
                    If Not NaviBarRight.ActiveBand.Name.Equals(NaviBandAlerts.Name) Then
                        SetVisible(NaviBandAlerts.Button, True)
                    End If
                    bAlertsAvailable = True
                    Call ShowNotificationAlerts()
                End If
            End If
            ' The alerts panel stays visible only while the alerts band is the active band.
            ' Otherwise it is hidden here, and bAlertHide records that this call hid it.
            If Not NaviBarRight.ActiveBand.Name.Equals(NaviBandAlerts.Name) Then
                If pnlAlerts.Visible Then
                    SetVisible(pnlAlerts, False)
                    bAlertHide = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
