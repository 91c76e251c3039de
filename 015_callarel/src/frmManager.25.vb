' Opens sale orders chosen in the manager grid in the right sale screen, and sums up the
' per-connection proof and credit-check flags. The single click handler looks at which menu item
' raised it. The two layaway items each run their own flow and then exit. Every other item first
' reads an order ID, a channel and an order type from the grid. A shared path then runs guard
' checks, picks a screen by channel or type, shows it as a modal dialog and, when it returns OK,
' reloads the list that matches the menu item. Option Compare Text makes the string comparisons in
' the Select Case on menu names case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Salestar.Reports
Imports mCommon = Calritro.View.Common.Common
Imports calritro.cardtransaction
Imports Calritro.View.Utility.StockOrders
Imports Calritro.View.Repair
Imports Calritro.View.Utility
Imports Calritro.View.Sale

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Sale Orders ,Deals And Matrix"

#Region "Sale Orders"

#Region "Open Sale Orders"

    ''' <summary>
    ''' Shared by all the listed menu items, so everything depends on DirectCast(sender,
    ''' ToolStripMenuItem).Name. The ID, channel and type declared below are left at their defaults
    ''' unless a branch sets them. An ID of 0 skips the shared opening path, so the handler does
    ''' nothing.
    ''' </summary>
    Private Sub OpenSaleOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiIncompletedSO.Click, tsmiPOPendingSO.Click, tsmiCv2AvsPendingSO.Click, tsmiQuotationPendingSO.Click, tsmiProofPendingSO.Click, tsmiCreditCheckPendingSO.Click, tmsiApprovalPendingSO.Click, tsmiPacNumberPendingSO.Click, tsmiConnectionPendingSaleOrder.Click, tsmiStockAllocationPengingSO.Click, tsmiWarehouse_PickListPending_SaleOrder.Click, tsmiRejectedSaleReturns.Click, tsmiRejectedSaleOrders.Click, tsmiWarehouse_DespatchPending_OpenSale.Click, tsmiAccounts_RequirementPending_So.Click, tsmiAccounts_DistributionInvoiceSale.Click, tsmi_SC_SaleOrder.Click, tsmiSale_Layaway_Open.Click, tsmiSale_Layaway_Close.Click
        Try
            ' The grid must be bound to a DataView. If it is bound to anything else, the cast
            ' fails and the outer Catch shows the message.
            Dim dvSaleOrders As DataView = CType(dgvDetails.DataSource, DataView)
            ' With no table or an empty table, the handler does nothing for any menu item.
            If Not dvSaleOrders.Table Is Nothing AndAlso dvSaleOrders.Table.Rows.Count > 0 Then
                Dim SelectedSaleOrderChannel As SaleOrderChannel, SelectedSaleOrderID As Integer, SelectedFulfilOrderID, SaleOrderTypeID As Integer
                Select Case DirectCast(sender, ToolStripMenuItem).Name

                    Case "tsmiSale_Layaway_Open"
                        Try
                            ' CellIndex drives both Select Case blocks below. With its value of 1
                            ' they pick the Retail screen right and the retail screens.
                            Dim CellIndex As Integer = 1
                            ' The CurrencyManager for the DataView gives the grid's current row.
                            ' Indexing Current by column name reads that row's values.
                            Dim cmDetails As CurrencyManager = CType(Me.BindingContext(dvSaleOrders), CurrencyManager)
                            SelectedSaleOrderID = cmDetails.Current("SaleOrderID")
                            Dim strLayawayOrderNum As String = cmDetails.Current("SaleOrderRef") 'gets the specified sale order number
                            If SelectedSaleOrderID > 0 Then

                                ' Stops if a retail screen is already open as a layaway or in a
                                ' tab, so the same screen is not opened twice.
                                If FormLoadedLayaway("frmRetailNew") OrElse FormLoadedInTabbed("frmRetailNew") Then
                                    mCommon.MsgBox("Kindly close the existing sale order in order to proceed.", MsgBoxStyle.Information, theSystemMessageTitle)
                                    Exit Sub
                                End If

                                ' The user must confirm with Yes. Any other answer leaves without
                                ' changing anything.
                                If mCommon.MsgBox("Do you want to retrieve layaway " & strLayawayOrderNum & " ?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, theSystemMessageTitle) = DialogResult.Yes Then
                                    Me.Cursor = Cursors.WaitCursor
                                Else
                                    Exit Sub
                                End If

                                ' A background refresh of sales data blocks opening a sale screen
                                ' until it finishes.
                                If cSession.bRefreshDataAfterSaleInProgress Then
                                    mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, theSystemMessageTitle)
                                    Exit Sub
                                End If

                                ' If any sale screen is already loaded, this exits without a
                                ' message. The wait cursor set above is put back by the Finally
                                ' block.
                                If FormLoaded("frmSale") _
                                Or FormLoaded("frmSaleDistribution") _
                                Or FormLoaded("frmSaleExternalCallCentre") _
                                Or FormLoaded("frmRetailNew") _
                                Or FormLoaded("frmSaleCallCentre") _
                                Or FormLoaded("frmSaleB2B") _
                                Or FormLoaded("frmDealsandMatrix") _
                                Or FormLoaded("frmSaleBase") _
                                Or FormLoaded("frmFulfilmentSales") _
                                Or FormLoaded("frmSale") _
                                Or FormLoaded("frmSaleInternet") Then Exit Sub
                                Dim sr As SaleScreenRight
                                ' Maps CellIndex to the access right that is checked next.
                                ' CellIndex 1 gives SaleScreenRight.Retail.
                                Select Case CellIndex
                                    Case 7
                                        sr = SaleScreenRight.ExternalCallCentre
                                    Case 2
                                        sr = SaleScreenRight.CallCentre
                                    Case 1
                                        sr = SaleScreenRight.Retail
                                    Case 3
                                        sr = SaleScreenRight.B2B
                                    Case 4
                                        sr = SaleScreenRight.Distribution
                                    Case 6
                                        sr = SaleScreenRight.Internet
                                End Select
                                ' The True argument is passed with the right. When access is
                                ' denied, nothing is opened.
                                If Not mCommon.EmployeeAccessPermited(sr, True) Then Exit Sub
                                Dim IsOldRetailScreen As Boolean = False
                                ' A setting chooses between the older frmSale screen and
                                ' frmRetailNew for retail orders.
                                IsOldRetailScreen = mCommon.UseOldRetailScreen()
                                Dim fSale As frmSaleBase
                                Dim fDirectSales As frmSale
                                Dim fRetailNew As frmRetailNew
                                ' Only the retail case (CellIndex 1) builds either frmSale or
                                ' frmRetailNew. The other cases build a frmSaleBase subtype, which
                                ' is used in the Else branch further down.
                                Select Case CellIndex
                                    Case 7
                                        fSale = New frmSaleExternalCallCentre
                                    Case 2
                                        fSale = New frmSaleCallCentre
                                    Case 3
                                        fSale = New frmSaleB2B
                                    Case 4
                                        fSale = New frmSaleDistribution
                                    Case 1
                                        If IsOldRetailScreen Then
                                            fDirectSales = New frmSale()
                                        Else
                                            fRetailNew = New frmRetailNew
                                        End If

                                    Case 6
                                        fSale = New frmSaleInternet
                                End Select

                                If CellIndex = 1 Then
                                    If IsOldRetailScreen Then
                                        ' The old retail screen loads the order through its
                                        ' SaleOrderID property with True as the argument.
                                        fDirectSales.SaleOrderID(True) = SelectedSaleOrderID
                                        fDirectSales.SalestarOwner = Me.SalestarOwner
                                        fDirectSales.StartPosition = FormStartPosition.CenterParent
                                        fDirectSales.ShowDialog()
                                        If Not fDirectSales.IsDisposed Then fDirectSales.Dispose()
                                    Else
                                        ' The new retail screen loads the layaway through
                                        ' LayawaySaleOrderID with the arguments False and True.
                                        fRetailNew.LayawaySaleOrderID(False, True) = SelectedSaleOrderID
                                        fRetailNew.SalestarOwner = Me.SalestarOwner
                                        fRetailNew.StartPosition = FormStartPosition.CenterParent
                                        ' ShowDialog blocks until the screen closes. The form is
                                        ' disposed here only if closing did not already dispose
                                        ' it.
                                        fRetailNew.ShowDialog()
                                        If Not fRetailNew.IsDisposed Then fRetailNew.Dispose()

                                        ' The lists can take a while to reload, so the wait cursor
                                        ' is shown again after the dialog. The Finally block
                                        ' restores the default cursor.
                                        Me.Cursor = Cursors.WaitCursor
                                        'refresh the layaway orders list
                                        ListLayawaySaleOrders()
                                        ListState()
                                        lvwState.Items.Clear()
                                        ' Clearing lvwState before DisplayState(True, True)
                                        ' rebuilds the state list instead of adding to the old
                                        ' entries.
                                        DisplayState(True, True)
                                    End If
                                Else
                                    fSale.SaleOrderID = SelectedSaleOrderID
                                    fSale.SalestarOwner = Me.SalestarOwner
                                    fSale.StartPosition = FormStartPosition.CenterParent
                                    fSale.ShowDialog()
                                    If Not fSale.IsDisposed Then fSale.Dispose()
                                End If
                            End If

                        Catch ex As Exception
                            ' Errors in the layaway-open flow show the full exception text, unlike
                            ' the outer handler, which shows only the message.
                            MessageBox.Show(ex.ToString, mCommon.theSystemMessageTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Finally
                            Me.Cursor = Cursors.Default
                        End Try
                        ' Layaway handling ends here, so the shared opening path below never runs
                        ' for these menu items.
                        Exit Sub

                    Case "tsmiSale_Layaway_Close"
                        Try
                            Dim cmDetails As CurrencyManager = CType(Me.BindingContext(dvSaleOrders), CurrencyManager)
                            ' Cancelling acts on the grid's current row, not on rows ticked
                            ' through IsSelected.
                            SelectedSaleOrderID = cmDetails.Current("SaleOrderID")
                            Dim SaleOrderNum As String = cmDetails.Current("SaleOrderRef")
                            Dim iSiteId As Integer
                            Dim CellTrackItmCount As Integer
                            ' CellTrackItmCount is the number of cached trackable items for
                            ' iSiteId, counted only when the site ID is positive. It feeds the
                            ' inventory refresh choice after cancelling.
                            If iSiteId > 0 Then
                                CellTrackItmCount = cSession.dsCache.Tables("tblTrackableItem").Select("SiteID =" & iSiteId).Length
                            End If
                            If mCommon.MsgBox("Do you want to cancel layaway " & SaleOrderNum & " ?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, theSystemMessageTitle) = DialogResult.Yes Then
                                ' The order is fetched again from the service before cancelling,
                                ' to see its current status in case another user changed it.
                                Dim s As DataSet = Common.oWS.SaleOrderList(SelectedSaleOrderID, cSession.DealerCode)
                                Dim iStatus As Integer
                                If Not s Is Nothing AndAlso s.Tables IsNot Nothing AndAlso s.Tables.Count > 0 Then
                                    If s.Tables("tblSaleOrder").Rows.Count > 0 Then
                                        ' A null SaleOrderStatusID is read as 0, which matches
                                        ' neither the completed nor the cancelled status, so the
                                        ' cancel goes ahead.
                                        iStatus = IIf(IsDBNull(s.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")), 0, s.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID"))
                                        ' Completed or already cancelled orders cannot be
                                        ' cancelled. The list is reloaded so the grid drops the
                                        ' stale row.
                                        If iStatus = SaleOrderStatus.CompletedOrder Or iStatus = SaleOrderStatus.CancelledOrder Then
                                            mCommon.MsgBox("This sale order has been updated by another user. Unable to cancel the sale.", MsgBoxStyle.Information, mCommon.theSystemMessageTitle)
                                            ListLayawaySaleOrders()
                                            Exit Sub
                                        End If
                                    End If
                                End If

                                Me.Cursor = Cursors.WaitCursor
                                ' The service cancels the layaway and records the logged-in
                                ' employee and the dealer code. The list is reloaded straight
                                ' after.
                                Common.oWS.CancelLayaway(SelectedSaleOrderID, cSession.LogedInEmployeeID, cSession.DealerCode)
                                ListLayawaySaleOrders()
                                'get the inventory and trackable item list if transfered to central
                                If iSiteId <> 0 And iSiteId <> cSession.LogedInSiteID And CellTrackItmCount > 0 Then
                                    mCommon.GetLatestInventoryAndTrackableItelListAll(iSiteId)
                                Else
                                    mCommon.GetLatestInventoryAndTrackableItelListAll()
                                End If
                                ListState()
                                lvwState.Items.Clear()
                                DisplayState(True, True)
                            End If
                        Catch ex As Exception
                            MessageBox.Show(ex.ToString, mCommon.theSystemMessageTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Finally
                            Me.Cursor = Cursors.Default
                        End Try
                        Exit Sub

                    Case "tsmiConnectionPendingSaleOrder"

                        ' Select("IsSelected") returns the rows whose IsSelected column is true.
                        ' Exactly one must be ticked: zero or several ticked rows both give the
                        ' message.
                        If dvSaleOrders.Table.Select("IsSelected").Length = 1 Then
                            SelectedSaleOrderID = dvSaleOrders.Table.Select("IsSelected")(0)("SaleOrderID")
                            SelectedSaleOrderChannel = dvSaleOrders.Table.Select("IsSelected")(0)("ChannelID")
                            ' Tables without a SaleOrderTypeID column are treated as type 1. That
                            ' keeps them off the consumer-return path, which is taken only for
                            ' type 2.
                            If dvSaleOrders.Table.Columns("SaleOrderTypeID") Is Nothing Then
                                SaleOrderTypeID = 1
                            Else
                                SaleOrderTypeID = dvSaleOrders.Table.Select("IsSelected")(0)("SaleOrderTypeID")
                            End If

                        Else
                            mCommon.MsgBox("Please select a connection.", MsgBoxStyle.Information, theSystemMessageTitle)
                            Exit Sub
                        End If

                    Case "tsmi_SC_SaleOrder"
                        ' The same single-ticked-row rule applies to the suspended-connection
                        ' list.
                        If dvSaleOrders.Table.Select("IsSelected").Length = 1 Then
                            SelectedSaleOrderID = dvSaleOrders.Table.Select("IsSelected")(0)("SaleOrderID")
                            SelectedSaleOrderChannel = dvSaleOrders.Table.Select("IsSelected")(0)("ChannelID")
                            If dvSaleOrders.Table.Columns("SaleOrderTypeID") Is Nothing Then
                                SaleOrderTypeID = 1
                            Else
                                SaleOrderTypeID = dvSaleOrders.Table.Select("IsSelected")(0)("SaleOrderTypeID")
                            End If

                        Else
                            mCommon.MsgBox("Please select a connection.", MsgBoxStyle.Information, theSystemMessageTitle)
                            Exit Sub
                        End If
                    Case "tsmiAccounts_InvoicePending"
                    Case "tsmiAccounts_DistributionInvoiceSale"
                        ' Reads the current row with no column check, so this list must have the
                        ' SaleOrderTypeID column.
                        Dim cmDetails As CurrencyManager = CType(Me.BindingContext(dvSaleOrders), CurrencyManager)
                        SelectedSaleOrderID = cmDetails.Current("SaleOrderID")
                        SelectedSaleOrderChannel = cmDetails.Current("ChannelID")
                        SaleOrderTypeID = cmDetails.Current("SaleOrderTypeID")
                    Case Else
                        Dim cmDetails As CurrencyManager = CType(Me.BindingContext(dvSaleOrders), CurrencyManager)
                        SelectedSaleOrderID = cmDetails.Current("SaleOrderID")
                        SelectedSaleOrderChannel = cmDetails.Current("ChannelID")
                        'check the channel is fulfillment
                        If SelectedSaleOrderChannel = SaleOrderChannel.FulFillment Then
                            SelectedFulfilOrderID = cmDetails.Current("FulfilmentOrderID")
                        End If

                        If dvSaleOrders.Table.Columns("SaleOrderTypeID") Is Nothing Then
                            SaleOrderTypeID = 1
                        Else
                            SaleOrderTypeID = cmDetails.Current("SaleOrderTypeID")
                        End If

                End Select

                ' Reached by every non-layaway menu item. An ID of 0 or less means no order was
                ' identified, so nothing opens.
                If SelectedSaleOrderID > 0 Then
                    If cSession.bRefreshDataAfterSaleInProgress Then
                        mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, theSystemMessageTitle)
                        Exit Sub
                    End If

                    ' Same single-instance guard as for layaways, with frmConsumerReturn added.
                    If FormLoaded("frmSale") _
                    Or FormLoaded("frmRetailNew") _
                    Or FormLoaded("frmSaleDistribution") _
                    Or FormLoaded("frmSaleExternalCallCentre") _
                    Or FormLoaded("frmSaleCallCentre") _
                    Or FormLoaded("frmSaleB2B") _
                    Or FormLoaded("frmDealsandMatrix") _
                    Or FormLoaded("frmSaleBase") _
                    Or FormLoaded("frmFulfilmentSales") _
                    Or FormLoaded("frmConsumerReturn") _
                    Or FormLoaded("frmFulfilmentSales") _
                    Or FormLoaded("frmSaleInternet") Then Exit Sub

                    Dim sr As SaleScreenRight
                    ' Type 2 orders open in the consumer-return screen whatever their channel, and
                    ' are checked against the ConsumerReturn right only. The screen is also given
                    ' the grid's first selected row, so at least one grid row must be selected.
                    If SaleOrderTypeID = 2 Then
                        sr = SaleScreenRight.ConsumerReturn
                        If Not mCommon.EmployeeAccessPermited(sr, True) Then Exit Sub
                        Dim fConsumerReturn As frmConsumerReturn
                        fConsumerReturn = New frmConsumerReturn(SelectedSaleOrderID, False)
                        fConsumerReturn.OpenedReturnOrder = CType(dgvDetails.SelectedRows(0).DataBoundItem, DataRowView).Row
                        fConsumerReturn.ShowDialog()
                        fConsumerReturn.Dispose()
                        ' After a consumer return, the state list is rebuilt and the current
                        ' status is selected again. That whatever the dialog result, and the
                        ' handler exits before the channel path.
                        DisplayState(True, True)
                        SelectCurrentStatus()
                        Exit Sub
                    End If

                    ' Maps the order's channel to the access right. A channel not listed leaves sr
                    ' at its default value.
                    Select Case SelectedSaleOrderChannel
                        Case SaleOrderChannel.ExternalCallCentre : sr = SaleScreenRight.ExternalCallCentre
                        Case SaleOrderChannel.CallCentre : sr = SaleScreenRight.CallCentre
                        Case SaleOrderChannel.Retail : sr = SaleScreenRight.Retail
                        Case SaleOrderChannel.B2B : sr = SaleScreenRight.B2B
                        Case SaleOrderChannel.Distribution : sr = SaleScreenRight.Distribution
                        Case SaleOrderChannel.FulFillment : sr = SaleScreenRight.Fulfillment
                        Case SaleOrderChannel.Internet : sr = SaleScreenRight.Internet
                    End Select
                    If Not mCommon.EmployeeAccessPermited(sr, True) Then Exit Sub
                    ' Sale screens need a default location. Without one, a localised warning is
                    ' shown and nothing opens.
                    If Not IsDefaultLocationExist() Then
                        Call mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, theSystemMessageTitle)
                        Exit Sub
                    End If

                    Dim IsOldRetailScreen As Boolean = False
                    IsOldRetailScreen = mCommon.UseOldRetailScreen()
                    Dim frm As frmBase
                    ' The channel also chooses the form. For example, a Retail order opens frmSale
                    ' when the old-screen setting is on and frmRetailNew when it is off, and a
                    ' FulFillment order opens frmFulfilmentSales(True).
                    Select Case SelectedSaleOrderChannel
                        Case SaleOrderChannel.ExternalCallCentre : frm = New frmSaleExternalCallCentre
                        Case SaleOrderChannel.CallCentre : frm = New frmSaleCallCentre
                        Case SaleOrderChannel.Retail
                            If IsOldRetailScreen Then
                                frm = New frmSale()
                            Else
                                frm = New frmRetailNew
                            End If
                        Case SaleOrderChannel.B2B : frm = New frmSaleB2B
                        Case SaleOrderChannel.Distribution : frm = New frmSaleDistribution
                        Case SaleOrderChannel.FulFillment : frm = New frmFulfilmentSales(True)
                        Case SaleOrderChannel.Internet : frm = New frmSaleInternet
                    End Select

                    ' frmSaleBase screens load the order from its ID. Any other form is cast to
                    ' frmFulfilmentSales and given the first row returned for the stored
                    ' fulfilment order ID.
                    If TypeOf frm Is frmSaleBase Then
                        CType(frm, frmSaleBase).SaleOrderID = SelectedSaleOrderID
                    Else
                        ' Indexing row 0 assumes the service returns at least one row for that
                        ' fulfilment order. An empty result raises an error, which the outer Catch
                        ' reports.
                        Dim drFulfilOrders() As DataRow = Common.oWS.FulFilmentList(cSession.DealerCode, SelectedFulfilOrderID).Tables(0).Select()
                        CType(frm, frmFulfilmentSales).SelectFulfilOrder = drFulfilOrders(0)
                    End If
                    ' The manager is set as owner only while the dialog is open. It is cleared
                    ' before Dispose so the disposed form keeps no reference to this form.
                    frm.SalestarOwner = Me
                    frm.StartPosition = FormStartPosition.CenterParent
                    Dim r As DialogResult = frm.ShowDialog()
                    frm.SalestarOwner = Nothing
                    frm.Dispose()
                    ' Lists are reloaded only when the screen closes with OK. Cancelling leaves
                    ' the grid as it was.
                    If r = DialogResult.OK Then
                        ListState()
                        lvwState.Items.Clear()
                        DisplayState(True, True)

                        ' Reloads the list that matches the menu item the order was opened from.
                        ' Items without a case here, such as the layaway items or
                        ' tsmiRejectedSaleOrders, get only the state refresh above.
                        Select Case DirectCast(sender, ToolStripMenuItem).Name
                            Case "tmsiApprovalPendingSO"
                                ListSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
                            Case "tsmiConnectionPendingSaleOrder"
                                ListConnections(ConnectionStatus.PendingConnection)
                            Case "tsmiCreditCheckPendingSO"
                                ListConnections(ConnectionStatus.CreditCheckPending)
                            Case "tsmiCv2AvsPendingSO"
                                ListSaleOrders(SaleOrderStatus.Cv2AvsCheckPending, 1)
                            Case "tsmiIncompletedSO"
                                ListSaleOrders(SaleOrderStatus.IncompleteOrder, 1)
                            Case "tsmiPacNumberPendingSO"
                                ListConnections(ConnectionStatus.PACNumberPending)
                            Case "tsmiPOPendingSO"
                                ListSaleOrders(SaleOrderStatus.POPending, 1)
                            Case "tsmiProofPendingSO"
                                ListConnections(ConnectionStatus.ProofPending)
                            Case "tsmiQuotationPendingSO"
                                ListSaleOrders(SaleOrderStatus.QuotationPending, 1)
                            Case "tsmiStockAllocationPengingSO"
                                ListSaleOrders(SaleOrderStatus.StockAllocationPending, 1)
                            Case "tsmiAccounts_InvoicePending"
                            Case "tsmiWarehouse_PickListPending_SaleOrder"
                                ListPendingPickLists()
                            Case "tsmiWarehouse_DespatchPending_OpenSale"
                                ListSaleOrders(SaleOrderStatus.CompletedOrder, 1)
                            Case "tsmiAccounts_DistributionInvoiceSale"
                                ListDistributionInvoicePending()
                            Case "tsmi_SC_SaleOrder"
                                ListSuspendedConnections()
                        End Select
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any other error in the handler is shown as a message box with the exception message
            ' only.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, theSystemMessageTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Combines the ProofCompletedID values of the current (non-deleted) connection rows into one
    ''' status for the sale order. A null table or no current rows gives NotApplicable.
    ''' </summary>
    Private Function ProofStatus(ByVal dtConnection As DataTable) As SaleOrderCommonStatus
        Try
            If dtConnection Is Nothing Then Return SaleOrderCommonStatus.NotApplicable
            ' Only current rows are counted, so rows deleted but not yet accepted do not affect
            ' the result.
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then Return SaleOrderCommonStatus.NotApplicable
            Dim count As Integer
            Dim counti As Integer
            ' counti is the total. Each check below counts the rows matching one filter and
            ' returns as soon as that count equals the total.
            counti = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length
            ' A null ProofCompletedID is replaced with 1 before this comparison. It counts as not
            ' applicable here only if ProofCompleted.NotApplicable equals 1.
            count = dtConnection.Select("isnull(ProofCompletedID,1) =" & ProofCompleted.NotApplicable, Nothing, DataViewRowState.CurrentRows).Length
            If counti = count Then
                Return SaleOrderCommonStatus.NotApplicable
            End If
            ' Every row either completed or not applicable gives Completed. For example, 2
            ' Completed rows plus 1 NotApplicable row make 3 of 3. Rows with a null ID match
            ' neither filter in this test or the next one.
            count = dtConnection.Select("ProofCompletedID =" & ProofCompleted.Completed & " or ProofCompletedID =" & ProofCompleted.NotApplicable, Nothing, DataViewRowState.CurrentRows).Length
            If counti = count Then
                Return SaleOrderCommonStatus.Completed
            End If
            ' All rows not completed gives NotCompleted. Any other mix, such as 1 Completed and 2
            ' NotCompleted out of 3 rows, matches no filter fully and ends as PartiallyCompleted.
            count = dtConnection.Select("ProofCompletedID =" & ProofCompleted.NotCompleted, Nothing, DataViewRowState.CurrentRows).Length
            If counti = count Then
                Return SaleOrderCommonStatus.NotCompleted
            End If
            Return SaleOrderCommonStatus.PartiallyCompleted
        Catch ex As Exception
            ' On an error the message is shown and NotCompleted is returned, so the caller sees
            ' the proof as outstanding.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, theSystemMessageTitle)
            Return SaleOrderCommonStatus.NotCompleted
        End Try
    End Function

    ''' <summary>
    ''' Works the same way as ProofStatus but reads CreditCheckCompletedID with the
    ''' CreditCheckCompleted values. It gives NotApplicable for a null or empty table.
    ''' </summary>
    Private Function CreditCheckStatus(ByVal dtConnection As DataTable) As SaleOrderCommonStatus
        Try
            If dtConnection Is Nothing Then Return SaleOrderCommonStatus.NotApplicable
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then Return SaleOrderCommonStatus.NotApplicable

            Dim count As Integer
            Dim counti As Integer
            counti = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length
            ' As in the proof check, a null CreditCheckCompletedID is replaced with 1 only for
            ' this not-applicable test.
            count = dtConnection.Select("isnull(CreditCheckCompletedID,1) =" & CreditCheckCompleted.NotApplicable, Nothing, DataViewRowState.CurrentRows).Length
            If counti = count Then
                Return SaleOrderCommonStatus.NotApplicable
            End If
            ' For example, 3 rows with 1 Completed and 2 NotApplicable give 3 of 3, so Completed.
            ' With a NotCompleted row among them, the count falls short.
            count = dtConnection.Select("CreditCheckCompletedID =" & CreditCheckCompleted.Completed & " or CreditCheckCompletedID =" & CreditCheckCompleted.NotApplicable, Nothing, DataViewRowState.CurrentRows).Length
            If counti = count Then
                Return SaleOrderCommonStatus.Completed
            End If
            ' Only when all rows are NotCompleted is NotCompleted returned. Every other mix falls
            ' through to PartiallyCompleted.
            count = dtConnection.Select("CreditCheckCompletedID =" & CreditCheckCompleted.NotCompleted, Nothing, DataViewRowState.CurrentRows).Length
            If counti = count Then
                Return SaleOrderCommonStatus.NotCompleted
            End If
            Return SaleOrderCommonStatus.PartiallyCompleted

        Catch ex As Exception
            ' Errors show a critical message and report NotCompleted rather than passing the
            ' exception to the caller.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, theSystemMessageTitle)
            Return SaleOrderCommonStatus.NotCompleted
        End Try
    End Function
#End Region
#End Region

#End Region

End Class
