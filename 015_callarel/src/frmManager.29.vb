' Handles the manager form's grid clicks, toolbar buttons and timed refresh. A click in the
' details grid either toggles a row's selection checkbox or, depending on mCompanyDepFunctionID
' and the clicked column, opens a modal dialog for the bound current row: dealer, customer,
' outstanding amount or sale note. All search buttons go through SearchClick, which uses the
' numeric Tag of the state item selected in lvwState to pick one listing routine. The timer tick
' saves the ticked row IDs and the select-all checkbox, rebuilds the view, and then reselects the
' state and restores the ticks. Option Compare Text makes every string comparison here
' case-insensitive, including the column-name Select Case statements and the menu-text check.
Option Compare Text
Imports Calritro.View.Common
Imports System.Web.HttpUtility
Imports System.Drawing.Printing
Imports Calritro.View.UserControls
Imports BelraTix
Imports System.Threading
Imports Calritro.View.Presenter
Partial Public Class frmManager
    Inherits ReportPageBase

    ''' <summary>
    ''' Runs on CellContentClick, which fires when the content of a cell, such as a checkbox, is
    ''' clicked. The first Select Case handles selection toggling. The second Select Case opens
    ''' dialogs, and it reads the row through the form's CurrencyManager.Current rather than through
    ''' e.RowIndex. Any exception from either part is shown in an error box.
    ''' </summary>
    Private Sub dgvDetails_CellContentClick(ByVal sender As Object, _
        ByVal e As DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try
            ' Because Is and = have equal precedence and are evaluated left to right, this reads
            ' as (DataSource Is Nothing) = False, so the block runs only while a source is bound.
            If dgvDetails.DataSource Is Nothing = False Then
                Dim sColumnName As String = dgvDetails.Columns(e.ColumnIndex).Name
                Select Case sColumnName
                    ' Each listing names its checkbox column differently, so all of these names
                    ' are accepted. Under Option Compare Text they match regardless of case.
                    Case "IsSelected", "bActionSelect", "bSelect", "Select", "BSelect"
                        ' A click on the column header gives RowIndex -1. Returning here keeps
                        ' Rows(-1) from being indexed.
                        If e.RowIndex < 0 Then
                            Return
                        End If
                        dgvDetails.BeginEdit(True)
                        ' The toggle reads FormattedValue and writes Value, inside
                        ' BeginEdit/EndEdit; the bound row's edit is ended too, so the actions'
                        ' Select of the ticked rows sees the flip at once.
                        If dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue = True Then
                            dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = False
                        Else
                            dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = True
                        End If
                        dgvDetails.EndEdit()
                        If TypeOf dgvDetails.Rows(e.RowIndex).DataBoundItem Is DataRowView Then CType(dgvDetails.Rows(e.RowIndex).DataBoundItem, DataRowView).EndEdit()
                        lvwState.Focus()
                        ' The editable-cell colouring is reapplied after the value change.
                        mCommon.GridStylingSetEditableColor(dgvDetails)
                        ' Only in the pending-invoice accounts mode are font colours recomputed
                        ' once a tick changes.
                        If mCompanyDepFunctionID = CompanyDepartmentFunction.Accounts_InvoicePending Then
                            changeFontColorPendingCreditNote()
                        End If

                End Select


                ' This Select Case is evaluated separately from the toggle above. A click on a
                ' selection column also reaches it but matches none of the column names below.
                Select Case mCompanyDepFunctionID
                    Case CompanyDepartmentFunction.SalesTelesales
                        Select Case dgvDetails.Columns(e.ColumnIndex).Name
                            Case "CustomerNameForManager"
                                ' Asking BindingContext for the same DataSource object returns the
                                ' CurrencyManager that the grid binds through, so Current is the
                                ' grid's current row.
                                Dim mgr As CurrencyManager = Me.BindingContext(dgvDetails.DataSource)
                                ' Val turns the field into a number, and a non-numeric text gives
                                ' 0. For an Integer, comparing with Nothing means comparing with
                                ' 0, so a zero ID opens nothing.
                                Dim nID As Integer = Val(CType(mgr.Current, DataRowView)("CustomerID"))
                                If nID = Nothing Then
                                    Return
                                End If
                                ' Routing depends on CustomerTypeID. Dealers open frmDealer,
                                ' online B2B customers go to OpenB2BCustomerFromWebApplication,
                                ' and every other type opens frmCustomer.
                                If Val(CType(mgr.Current, DataRowView)("CustomerTypeID")) = CustomerType.Dealer Then
                                    Dim bIsDealer As Boolean = True
                                    Dim frmCustDealer As New frmDealer(nID, bIsDealer)
                                    If bIsDealer Then
                                        frmCustDealer.DealerID = nID
                                        frmCustDealer.CalritroOwner = Me
                                        ' Telesales opens the dealer form with FocusTab 9 and the
                                        ' customer form with FocusTab 8. The dealer-payment branch
                                        ' below uses 0 for both.
                                        frmCustDealer.FocusTab = 9
                                        frmCustDealer.StartPosition = FormStartPosition.CenterParent
                                        frmCustDealer.ShowDialog()
                                    Else

                                    End If
                                    ' A form shown with ShowDialog is hidden rather than disposed
                                    ' when it closes, so it is disposed explicitly here.
                                    frmCustDealer.Dispose()
                                ElseIf Val(CType(mgr.Current, DataRowView)("CustomerTypeID")) = CustomerType.OnlineB2BCustomer Then
                                    Dim bIsWebCustomer As Boolean = True
                                    mCommon.OpenB2BCustomerFromWebApplication(nID, Me)
                                    Return
                                Else
                                    Dim frmCustomer As New frmCustomer
                                    frmCustomer.CalritroOwner = Me
                                    frmCustomer.CustomerID = nID
                                    frmCustomer.FocusTab = 8
                                    frmCustomer.tpAccount.Select()
                                    frmCustomer.StartPosition = FormStartPosition.CenterParent
                                    frmCustomer.ShowDialog()
                                    frmCustomer.Dispose()
                                End If
                            Case "OutstandingAmount"
                                Dim mgr As CurrencyManager = Me.BindingContext(dgvDetails.DataSource)
                                Dim nID As Integer = Val(CType(mgr.Current, DataRowView)("CustomerID"))
                                If nID = Nothing Then
                                    Return
                                End If
                                ' The customer name is taken from the CustomerNameForManager
                                ' column of the same row, and Nothing is passed as the third
                                ' argument.
                                Dim frmOutstandingAmountDetails As New frmCustomerOutstandingAmountDetails(nID, CType(mgr.Current, DataRowView)("CustomerNameForManager"), Nothing)
                                frmOutstandingAmountDetails.CalritroOwner = Me
                                frmOutstandingAmountDetails.StartPosition = FormStartPosition.CenterParent
                                frmOutstandingAmountDetails.ShowDialog()
                                frmOutstandingAmountDetails.Dispose()
                            Case "NoteImage"
                                Dim nSaleOrderID As Integer
                                Dim bAllowOrderAdd As Boolean
                                Dim bOrderValidationRequire As Boolean
                                Dim mgr As CurrencyManager = Me.BindingContext(dgvDetails.DataSource)
                                nSaleOrderID = Val(CType(mgr.Current, DataRowView)("SaleOrderID"))
                                ' The channel row is found in the session's cached tblChannel by
                                ' the order's ChannelID. If no row matches, indexing (0) raises,
                                ' and the outer Catch shows the message.
                                Dim dts = cSession.ChannelList
                                Dim ChannelID As Integer = Val(CType(mgr.Current, DataRowView)("ChannelID"))
                                Dim rwCurrentChannel = dts.Tables("tblChannel").Select("ChannelID = " & ChannelID)
                                ' The channel's bOrderValidationRequire flag is copied into a
                                ' plain Boolean before it is passed to the note form.
                                Dim bCurrentChannelOrderValidationRequire = rwCurrentChannel(0)("bOrderValidationRequire")
                                If bCurrentChannelOrderValidationRequire = True Then
                                    bOrderValidationRequire = True
                                Else
                                    bOrderValidationRequire = False
                                End If

                                ' Each known sales channel maps to its own validation user right.
                                ' A channel not listed leaves bAllowOrderAdd at its default of
                                ' False.
                                Select Case ChannelID
                                    Case saleschannel.Website
                                        bAllowOrderAdd = UserRights(UserRightsChoices.WebsiteOrdersValidation)
                                    Case saleschannel.Telesales
                                        bAllowOrderAdd = UserRights(UserRightsChoices.TelesalesOrdersValidation)
                                    Case saleschannel.Telesales1
                                        bAllowOrderAdd = UserRights(UserRightsChoices.Telesales1OrdersValidation)
                                    Case saleschannel.Telesales2
                                        bAllowOrderAdd = UserRights(UserRightsChoices.Telesales2OrdersValidation)
                                    Case saleschannel.Telesales3
                                        bAllowOrderAdd = UserRights(UserRightsChoices.Telesales3OrdersValidation)
                                    Case saleschannel.Telesales4
                                        bAllowOrderAdd = UserRights(UserRightsChoices.Telesales4OrdersValidation)
                                End Select

                                ' This check runs after the channel lookup, so the channel row
                                ' must exist even when SaleOrderID is 0.
                                If nSaleOrderID = Nothing Then
                                    Return
                                End If
                                Dim frmSaleNote As frmSaleNote
                                frmSaleNote = New frmSaleNote(nSaleOrderID)
                                frmSaleNote.CalritroOwner = Me
                                frmSaleNote.OrderValidationRequire = bOrderValidationRequire
                                frmSaleNote.UserHasValidationRight = bAllowOrderAdd
                                ' The note dialog opens with IsUpdateAllow set to False, and
                                ' validation is governed by the two flags computed above.
                                frmSaleNote.IsUpdateAllow = False
                                frmSaleNote.StartPosition = FormStartPosition.CenterParent
                                frmSaleNote.ShowDialog()
                                frmSaleNote.Dispose()

                        End Select
                    ' Dealer-payment mode reacts only to the CustomerName column. It uses the same
                    ' three-way routing by customer type, opening the forms on FocusTab 0.
                    Case CompanyDepartmentFunction.Accounts_DealerPayment
                        Select Case dgvDetails.Columns(e.ColumnIndex).Name
                            Case "CustomerName"
                                Dim mgr As CurrencyManager = Me.BindingContext(dgvDetails.DataSource)
                                Dim nID As Integer = Val(CType(mgr.Current, DataRowView)("CustomerID"))
                                If nID = Nothing Then
                                    Return
                                End If
                                If Val(CType(mgr.Current, DataRowView)("CustomerTypeID")) = CustomerType.Dealer Then
                                    Dim bIsDealer As Boolean = True
                                    Dim frmCustDealer As New frmDealer(nID, bIsDealer)
                                    If bIsDealer Then
                                        frmCustDealer.DealerID = nID
                                        frmCustDealer.CalritroOwner = Me
                                        frmCustDealer.FocusTab = 0
                                        frmCustDealer.StartPosition = FormStartPosition.CenterParent
                                        frmCustDealer.ShowDialog()
                                    Else

                                    End If
                                    frmCustDealer.Dispose()
                                ElseIf Val(CType(mgr.Current, DataRowView)("CustomerTypeID")) = CustomerType.OnlineB2BCustomer Then
                                    Dim bIsWebCustomer As Boolean = True
                                    mCommon.OpenB2BCustomerFromWebApplication(nID, Me)
                                    Return
                                Else
                                    Dim frmCustomer As New frmCustomer
                                    frmCustomer.CalritroOwner = Me
                                    frmCustomer.CustomerID = nID
                                    frmCustomer.FocusTab = 0
                                    frmCustomer.tpAccount.Select()
                                    frmCustomer.StartPosition = FormStartPosition.CenterParent
                                    frmCustomer.ShowDialog()
                                    frmCustomer.Dispose()
                                End If
                        End Select
                End Select
            End If
        Catch ex As Exception
            ' Any failure in the handler ends up here, and only the exception message is shown.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Wired to both the menu item and the button. Nothing happens on an empty grid. After the GRN
    ''' dialog, DisplayOnlyCurrentState(True) rebuilds the state list, and then SelectCurrentStatus
    ''' reselects the item held in lviCurrentItem.
    ''' </summary>
    Private Sub tsmiWarehouse_OpenGrnInvoicePayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWarehouse_OpenGrnInvoicePayment.Click, _
                                                                                                                    btnWarehouse_SupplierInvoicePending_OpenGRN.Click
        Try
            If dgvDetails.Rows.Count > 0 Then
                SelectGRN()
                DisplayOnlyCurrentState(True)
                SelectCurrentStatus()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the GRN behind the grid's current row and then reloads the pending supplier-invoice
    ''' list. Every exit path, including Exit Function, falls through with the Integer default or
    ''' returns 0 explicitly, so the result is 0.
    ''' </summary>
    Private Function SelectGRN() As Integer
        Try
            Dim mgr As CurrencyManager

            ' Does nothing while either GRN form is already open.
            If FormLoaded("frmGRN") Then
                Exit Function
            End If

            If FormLoaded("frmGRNInternal") Then
                Exit Function
            End If

            Dim dvwList As DataView = dgvDetails.DataSource
            mgr = Me.BindingContext(dvwList)
            ' GRNID and Reference are cast directly, so a DBNull in either raises, and the Catch
            ' below reports it.
            Dim nGRNID As Integer = CType(mgr.Current, DataRowView)("GRNID")
            Dim sReference As String = CType(mgr.Current, DataRowView)("Reference")
            Dim nGRNTypeID As Integer
            Dim drvCurrent As DataRowView = mgr.Current

            ' A DBNull GRNTypeID is treated as 0 before the type dispatch.
            If IsDBNull(drvCurrent("GRNTypeID")) Then
                nGRNTypeID = 0
            Else
                nGRNTypeID = drvCurrent("GRNTypeID")
            End If

            ' CurrentRow is checked only after mgr.Current has already been read above.
            If dgvDetails.CurrentRow Is Nothing Then
                Return 0
            End If

            If dgvDetails.CurrentRow.Index > -1 Then
                Select Case nGRNTypeID
                    Case GRNTypes.GRNType_Supplier
                        Dim frm As New frmGRN(False)
                        frm.iGRNID = nGRNID
                        ' iGRNID must be set before OpenGRN is called, because OpenGRN loads the
                        ' GRN and only then is the dialog shown.
                        frm.OpenGRN()
                        frm.ShowDialog()
                        frm.Dispose()
                    Case GRNTypes.GRNType_Despatch
                End Select
                ' The reload runs after the dialog has closed and whatever the GRN type, so
                ' changes made in the GRN appear in the list.
                ListPendingSupplierInvoicePayment()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The show and hide buttons swap visibility, so only the one that matches the filter panel's
    ''' state is offered.
    ''' </summary>
    Private Sub btnShowFilter_Click(sender As Object, e As EventArgs) Handles btnShowFilter.Click
        pnlInnerTop.Visible = True
        btnShowFilter.Visible = False
        btnHideFilter.Visible = True
    End Sub

    Private Sub btnHideFilter_Click(sender As Object, e As EventArgs) Handles btnHideFilter.Click
        pnlInnerTop.Visible = False
        btnShowFilter.Visible = True
        btnHideFilter.Visible = False
    End Sub

    ''' <summary>
    ''' Every search button ends up in the same routine. Which list is searched depends on the
    ''' selected state item, not on the button that was pressed.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn18Search.Click, btn2Search.Click, btn19Search.Click, btn20Search.Click, btn3Search.Click, _
    btn4Search.Click, btn5Search.Click, btn6Search.Click, btn8Search.Click, btn9Search.Click, btn10Search.Click, btnSearch.Click, btnSearchCCP.Click, btnSearchDIP.Click, btnDRSearch.Click, btnSearchCallsWithoutAudios.Click, _
    btnSearchDealerReturnReceivePending.Click, btnSuspendConnectionSearch.Click, Button3.Click
        SearchClick()
    End Sub

    ''' <summary>
    ''' The menu text itself holds the toggle state. The Schedule branch shows the scheduling
    ''' dialog, reads the saved interval in minutes, and switches the item to Stop. The Stop branch
    ''' saves "00" and stops the timer.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If Me.ToolStripMenuItem1.Text = "Schedule auto refresh" Then
            Dim frmMRS As New frmManagerRefreshSchedule
            ' Its Save flips this menu item through CalritroOwner.
            frmMRS.CalritroOwner = Me
            frmMRS.ShowDialog(Me)
            ' GetSetting reads the interval stored under the VB application settings key. The
            ' default "00" converts to 0 through CInt, which disables the timer.
            If CInt(GetSetting("Calritro", "Retail", "ManagerRefreshInterval", "00")) = 0 Then
                Me.Timer1.Enabled = False
            Else
                ' The setting is in minutes and Interval is in milliseconds. For example, a saved
                ' "5" gives 5 * 60000 = 300000 ms.
                Me.Timer1.Interval = CInt(GetSetting("Calritro", "Retail", "ManagerRefreshInterval", "00")) * 60000
                Me.Timer1.Enabled = True
            End If
            Me.ToolStripMenuItem1.Text = "Stop auto refresh"
            Me.ToolStripMenuItem1.Image = WinResourceFile.ss_sub_cancel
        Else
            Me.ToolStripMenuItem1.Text = "Schedule auto refresh"
            Me.ToolStripMenuItem1.Image = WinResourceFile.ss_sub_new_row_add
            ' Saving "00" means a later Schedule that closes without a new value reads 0 and
            ' leaves the timer off.
            SaveSetting("Calritro", "Retail", "ManagerRefreshInterval", "00")
            Me.Timer1.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Reselects the state item whose text matches lviCurrentItem. ListView.FindItemWithText
    ''' matches items whose text begins with the given string. If nothing matches, the first item is
    ''' selected, and an empty list leaves the selection untouched. Exceptions are swallowed.
    ''' </summary>
    Private Sub SelectCurrentStatus()
        Try
            Dim lviTemp As ListViewItem

            lviTemp = lvwState.FindItemWithText(lviCurrentItem.Text)
            If lviTemp Is Nothing Then
                If lvwState.Items.Count > 0 Then
                    lviTemp = lvwState.Items(0)
                Else
                    Return
                End If
            End If
            lviTemp.Selected = True
            lviTemp.EnsureVisible()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the current listing while keeping the user's work. It saves the state text, the
    ''' select-all checkbox and the IDs of the ticked rows, rebuilds with DisplayState(True, True),
    ''' reselects the state item, and re-ticks the saved IDs. mBeingRefreshed is set for the
    ''' duration of the refresh and cleared again in Finally.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            Dim nSelectedIDs() As Integer
            Dim lviTemp As ListViewItem
            Dim bSelectAll As Boolean
            mBeingRefreshed = True
            Dim dvwList As DataView = dgvDetails.DataSource
            ' SelectedItems(0) raises when no state item is selected. The empty Catch then skips
            ' the tick silently, and Finally still clears the flag.
            Dim sState As String = lvwState.SelectedItems(0).Text

            bSelectAll = chkSelectAll.Checked

            If dvwList Is Nothing = False Then
                ' The IDs are captured before DisplayState replaces the grid's DataSource, because
                ' afterwards the old ticks are gone.
                nSelectedIDs = GetSelectedItemIDs(dvwList, sState)
            End If

            DisplayState(True, True)

            lviTemp = lvwState.FindItemWithText(lviCurrentItem.Text)
            If lviTemp Is Nothing Then
                If lvwState.Items.Count > 0 Then
                    lviTemp = lvwState.Items(0)
                Else
                    ' Returning inside Try still runs Finally, so mBeingRefreshed is reset on this
                    ' path too.
                    Return
                End If
            End If
            lviTemp.Selected = True
            lviTemp.EnsureVisible()

            If lvwState.SelectedItems.Count > 0 Then
                ' The DataSource is read again because the rebuild and the reselection above may
                ' have bound a new DataView.
                dvwList = dgvDetails.DataSource
                If dvwList Is Nothing = False Then
                    ' nSelectedIDs remains Nothing when no list was bound before the refresh, and
                    ' in that case nothing is re-ticked.
                    If Not (nSelectedIDs Is Nothing OrElse nSelectedIDs.Length <= 0) Then
                        SelectItems(nSelectedIDs, dvwList, sState)
                    End If
                End If
            End If
            ' The select-all checkbox is restored after the individual rows have been re-ticked.
            chkSelectAll.Checked = bSelectAll
            mBeingRefreshed = False

        Catch ex As Exception

        Finally
            mBeingRefreshed = False
        End Try
    End Sub

    ''' <summary>
    ''' Maps the selected state item's Tag to one listing routine. The Tag is compared as a number
    ''' through late binding. Tags 27 and 28 both list rejected orders, and a Tag with no branch
    ''' does nothing. Because each branch is a distinct equality test, the order of the branches
    ''' does not matter.
    ''' </summary>
    Private Sub SearchClick()
        If lvwState.SelectedItems.Count > 0 Then
            Dim dts = New DataSet
            Dim lviCurrent As Object = lvwState.SelectedItems(0).Tag
            If lviCurrent = 1 Then
                ListSaleOrders(SaleOrderStatus.IncompleteOrder, 1)
            ElseIf lviCurrent = 2 Then
                ListSaleOrders(SaleOrderStatus.POPending, 1)
            ElseIf lviCurrent = 3 Then
                ListSaleOrders(SaleOrderStatus.Cv2AvsCheckPending, 1)
            ElseIf lviCurrent = 4 Then

            ElseIf lviCurrent = 5 Then
                ProofPendingConnectionSearch(ConnectionStatus.ProofPending)
            ElseIf lviCurrent = 6 Then
                CreditCheckPendingConnectionSearch(ConnectionStatus.CreditCheckPending)
            ElseIf lviCurrent = 7 Then
                ListSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
            ElseIf lviCurrent = 8 Then
                PACNumberPendingConnectionSearch(ConnectionStatus.PACNumberPending)
            ElseIf lviCurrent = 9 Then
                ListSaleOrders(SaleOrderStatus.StockAllocationPending, 1)
            ElseIf lviCurrent = 10 Then
                ListPendingPickLists()
            ElseIf lviCurrent = 11 Then
                ListPendingDespatch()
            ElseIf lviCurrent = 12 Then
                ListPendingFulfilmentInvoice()
            ElseIf lviCurrent = 13 Then
                ListConnections(ConnectionStatus.PendingConnection)
            ElseIf lviCurrent = 15 Then
                ListPendingSupplierInvoicePayment()
            ElseIf lviCurrent = 14 Then
                ListPendingSupplierCreditNote()
            ElseIf lviCurrent = 16 Then
                ListPendingDespatchCollection()
            ElseIf lviCurrent = 17 Then
                ListPendingDespatchDelivery()
            ElseIf lviCurrent = 18 Then
                ListPendingPOApproval()
            ElseIf lviCurrent = 19 Then
                ListPendingPOSupplierDelivery()
            ElseIf lviCurrent = 20 Then
                ListPenddingInvoices()
            ElseIf lviCurrent = 21 Then
                ListIncomplteReturns()
            ElseIf lviCurrent = 22 Then
                ListProofsReviewPending()
            ElseIf lviCurrent = 23 Then
                ListDespatchPendingReservedPO()
            ElseIf lviCurrent = 24 Then
                ListReturnSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
            ElseIf lviCurrent = 25 Then
                ListConfirmationPendingRejected()
            ElseIf lviCurrent = 26 Then
                ListPendingPORejected()
            ElseIf lviCurrent = 27 Then
                ListRejectedOrders()
            ElseIf lviCurrent = 28 Then
                ListRejectedOrders()
            ElseIf lviCurrent = 30 Then
                ListSingleInvoiceSaleOrders()
            ElseIf lviCurrent = 31 Then
                ListPendingCustomerReceive()
            ElseIf lviCurrent = 32 Then
                ListPendingCreditControl()
            ElseIf lviCurrent = 33 Then
                ListDistributionInvoicePending()
            ElseIf lviCurrent = 34 Then
                ListSaleOrders(SaleOrderStatus.OrderValidatePending, 1)
            ElseIf lviCurrent = 35 Then
                ListSaleOrders(SaleOrderStatus.OrderValidatingFailed, 1)
            ElseIf lviCurrent = 36 Then
                ListCustomerCallsWithOutAudioClips()
            ElseIf lviCurrent = 37 Then
                ListSaleOrders(SaleOrderStatus.IdentityPending, 1)
            ElseIf lviCurrent = 38 Then
                ListPendingDocumentPrint()
            ElseIf lviCurrent = 39 Then
                ListPrintPenddingInvoices()
            ElseIf lviCurrent = 40 Then
                ListFulfilmentDespatchPending()
                ' Tag 40 also sets mbFulfillmentDespatchPending after listing. None of the other
                ' branches here changes that flag.
                mbFulfillmentDespatchPending = True
            ElseIf lviCurrent = 44 Then
                ListDealerReturnReceivePending()
            ElseIf lviCurrent = 41 Then
                ListDealerReturn(DealerReturnStatus.DealerRefundPending)
            ElseIf lviCurrent = 42 Then
                ListDealerReturn(DealerReturnStatus.DealerRefundBankTransfer)
            ElseIf lviCurrent = 43 Then
                ListDealerReturn(DealerReturnStatus.DealerCreditNotePending)
            ElseIf lviCurrent = 45 Then
                ListSuspendedConnections()
            ElseIf lviCurrent = 46 Then
                ListEquipmentPendingConnection(ConnectionStatus.CreateConnection)
            End If
        End If
    End Sub
End Class
