' Opens the sale or return screen for an order picked in the manager's detail grid, either by
' double-clicking the grid or through the sale-order buttons and menu item. Both handlers read the
' order ID, channel and order type from the grid's bound DataView. They take either the row ticked
' in a selection column or the row at the CurrencyManager's current position, depending on the
' department function held in a control's Tag. Order type 2 opens frmConsumerReturn; any other
' type is checked against the employee's screen right for its channel and opens the matching sale
' form modally, with this form as its SalestarOwner. When that form closes with OK, the grid is
' reloaded by the list or search method that matches the same Tag. cSession blocks opening while a
' sales refresh runs, and FormLoaded stops a second sale screen from opening beside one already
' open.
Option Compare Text

Imports System.Data.SqlClient

Imports Guifreaks.NavigationBar
Imports callarel.mCommon
Imports System.Web.HttpUtility
Imports System.Linq
Imports calritro.cardtransaction
Imports System.ServiceProcess
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Presenter


Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Declorations"
#End Region

#Region "Variables"
#End Region

    ''' <summary>
    ''' Handles a double-click on the detail grid. The grid's Tag holds the current department
    ''' function as an integer, and it decides both whether anything opens and how the order row is
    ''' found. Control flows from row lookup, through session, loaded-form and permission checks, to
    ''' a modal sale or return form, and then to a reload of the grid when that form returns OK.
    ''' </summary>
    Private Sub dgvDetails_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dgvDetails.DoubleClick
        Try
            ' With no Tag set, the handler does nothing at all; it does not redraw the state list.
            If dgvDetails.Tag IsNot Nothing Then
                Select Case CInt(dgvDetails.Tag)
                    ' Tags in these ranges and single values end the handler here, before the
                    ' DataView is touched, so double-clicking their rows never opens an order.
                    Case 10 To 12, 14 To 19, 21 To 23, 26, 31, 33, 38 To 45, 52
                        Return
                End Select

                ' A DataSource that is not a DataView makes this cast throw, and the Catch at the
                ' end shows the message. A Nothing DataSource fails on dv.Table in the same way.
                Dim dv As DataView = CType(dgvDetails.DataSource, DataView)
                If Not dv.Table Is Nothing Then
                    ' An empty table falls straight through to the end, so nothing opens and
                    ' nothing is refreshed.
                    If dv.Table.Rows.Count > 0 Then
                        ' These three values stay at their Integer default of 0 in the branches
                        ' that do nothing, and the later intSaleOrderId > 0 test then skips
                        ' opening any form.
                        Dim intSaleOrderId As Integer
                        Dim eChannelID As SaleOrderChannel
                        Dim intSaleOrderTypeID As Integer
                        Select Case CInt(dgvDetails.Tag)
                            ' For pending connections the order comes from the row ticked in the
                            ' Boolean IsSelected column, not from the grid's current row.
                            Case CompanyDepartmentFunction.CustomerService_ConnectionPending
                                ' Select with just a column name keeps rows whose IsSelected is
                                ' True. Exactly one ticked row is required: zero ticks and two or
                                ' more ticks both give the same prompt and end the handler.
                                If dv.Table.Select("IsSelected").Length = 1 Then
                                    intSaleOrderId = CType(dv.Table.Select("IsSelected")(0)("SaleOrderID"), System.Int32)
                                    eChannelID = CType(dv.Table.Select("IsSelected")(0)("ChannelID"), System.Int32)
                                    ' When the list has no SaleOrderTypeID column, the order is
                                    ' treated as type 1, which later takes the sale path rather
                                    ' than the return path.
                                    If dv.Table.Columns("SaleOrderTypeID") Is Nothing Then
                                        intSaleOrderTypeID = 1
                                    Else
                                        intSaleOrderTypeID = CType(dv.Table.Select("IsSelected")(0)("SaleOrderTypeID"), System.Int32)
                                    End If
                                Else
                                    MsgBox("Please select a connection.", MsgBoxStyle.Information, "salestar connect")
                                    Exit Sub
                                End If
                            ' Tags 20, 29, 36, 47 to 51 leave intSaleOrderId at 0, so the
                            ' double-click passes every check below without opening a form.
                            Case 20
                                'Do nothing
                            Case 29
                                'Do nothing
                            Case 36
                                'Do nothing
                            Case 51
                                'Do nothing
                            Case 47
                                'Do nothing
                            Case 48
                                'Do nothing
                            Case 50
                                'Do nothing
                            Case 49
                                'Do nothing


                            Case Else
                                ' Every other tag uses the row at the CurrencyManager's current
                                ' position for this DataView, which is the row the grid's current
                                ' cell sits on.
                                Dim curManager As CurrencyManager
                                ' BindingContext.Item returns the same manager the grid is bound
                                ' through, so Current here tracks the grid's current row,
                                ' including after sorting of the view.
                                curManager = CType(BindingContext.Item(dv), CurrencyManager)
                                intSaleOrderId = CType(CType(curManager.Current, DataRowView)("SaleOrderID"), System.Int32)
                                eChannelID = CType(CType(curManager.Current, DataRowView)("ChannelID"), System.Int32)
                                If dv.Table.Columns("SaleOrderTypeID") Is Nothing Then
                                    intSaleOrderTypeID = 1
                                Else
                                    intSaleOrderTypeID = CType(CType(curManager.Current, DataRowView)("SaleOrderTypeID"), System.Int32)
                                End If
                        End Select

                        ' Only a positive order ID opens a form. The zero left by the do-nothing
                        ' cases stops here, as does an ID of 0 read from the table.
                        If intSaleOrderId > 0 Then
                            ' While the session flag shows a post-sale refresh is running, opening
                            ' another order is refused, so the lists being refreshed are not
                            ' edited at the same time.
                            If cSession.bRefreshDataAfterSaleInProgress Then
                                MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "salestar connect")
                                Exit Sub
                            End If
                            ' If any sale, deal or return screen is already loaded, the
                            ' double-click exits silently. Or evaluates every FormLoaded call, not
                            ' just up to the first True.
                            If FormLoaded("frmSale") = True Or FormLoaded("frmRetailNew") = True Or FormLoaded("frmSaleDistribution") = True _
                            Or FormLoaded("frmSaleExternalCallCentre") = True Or FormLoaded("frmSaleCallCentre") = True Or FormLoaded("frmSaleB2B") = True _
                            Or FormLoaded("frmDealsandMatrix") = True Or FormLoaded("frmSaleBase") = True Or FormLoaded("frmFulfilmentSales") = True _
                            Or FormLoaded("frmConsumerReturn") = True Or FormLoaded("frmSaleInternet") = True Then Exit Sub
                            ' Type 2 orders go to the return screen, which has its own screen
                            ' right and needs no default-location check.
                            If intSaleOrderTypeID = 2 Then ' return
                                Dim eScreen As SaleScreenRight = SaleScreenRight.ConsumerReturn
                                If EmployeeAccessPermited(eScreen, True) = False Then Exit Sub
                                Dim frmNew As New frmConsumerReturn(intSaleOrderId, False)
                                ' The return form is given the DataRow behind the grid's first
                                ' selected row, read through its DataRowView.
                                frmNew.OpenedReturnOrder = CType(dgvDetails.SelectedRows(0).DataBoundItem, DataRowView).Row
                                frmNew.ShowDialog()
                                frmNew.Dispose()
                                ' After a return the state counts and the current status selection
                                ' are redrawn whether the dialog returned OK or not. The grid list
                                ' itself is not reloaded on this path.
                                DisplayState(True, True)
                                SelectCurrentStatus()
                            Else
                                ' The channel picks the screen right to check. A channel not
                                ' listed here leaves None, which is passed to
                                ' EmployeeAccessPermited unchanged.
                                Dim eScreen As SaleScreenRight = SaleScreenRight.None
                                Select Case eChannelID
                                    Case SaleOrderChannel.ExternalCallCentre
                                        eScreen = SaleScreenRight.ExternalCallCentre
                                    Case SaleOrderChannel.InternalCallCentre
                                        eScreen = SaleScreenRight.CallCentre
                                    Case SaleOrderChannel.Retail
                                        eScreen = SaleScreenRight.Retail
                                    Case SaleOrderChannel.RetailB2B
                                        eScreen = SaleScreenRight.B2B
                                    Case SaleOrderChannel.Distribution
                                        eScreen = SaleScreenRight.Distribution
                                    Case SaleOrderChannel.Internet
                                        eScreen = SaleScreenRight.Internet
                                End Select
                                ' A denied permission ends the handler; the check itself handles
                                ' any message to the user.
                                If EmployeeAccessPermited(eScreen, True) = False Then Exit Sub
                                ' Sale forms need a default location, so a missing one is reported
                                ' with the localised text from GetResourceString and nothing
                                ' opens.
                                If IsDefaultLocationExist() = False Then
                                    MsgBox(GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, "salestar connect")
                                    Exit Sub
                                End If

                                Dim useOldScreen As Boolean = False
                                ' UseOldRetailScreen decides, for the Retail channel only, whether
                                ' frmSale or frmRetailNew is created.
                                useOldScreen = UseOldRetailScreen()
                                Dim sfrmSaleType As frmBase
                                ' Same channel switch as above, now choosing which sale form class
                                ' to create. Each channel has its own form type, all held through
                                ' frmBase.
                                Select Case eChannelID
                                    Case SaleOrderChannel.ExternalCallCentre
                                        sfrmSaleType = New frmSaleExternalCallCentre
                                    Case SaleOrderChannel.InternalCallCentre
                                        sfrmSaleType = New frmSaleCallCentre
                                    Case SaleOrderChannel.Retail
                                        If useOldScreen = True Then
                                            sfrmSaleType = New frmSale()
                                        Else
                                            sfrmSaleType = New frmRetailNew
                                        End If

                                    Case SaleOrderChannel.RetailB2B
                                        sfrmSaleType = New frmSaleB2B
                                    Case SaleOrderChannel.Distribution
                                        sfrmSaleType = New frmSaleDistribution
                                    Case SaleOrderChannel.Internet
                                        sfrmSaleType = New frmSaleInternet
                                End Select
                                ' Only a form that is a frmSaleBase gets the order ID from this
                                ' handler; the button handler below also sets it for frmSale,
                                ' frmRetailNew and frmFulfilmentSales.
                                If TypeOf (sfrmSaleType) Is frmSaleBase Then
                                    CType(sfrmSaleType, frmSaleBase).SaleOrderID = intSaleOrderId
                                End If
                                ' The owner link is set just for the life of the modal dialog and
                                ' cleared before Dispose, so the closed form keeps no reference to
                                ' this one.
                                sfrmSaleType.SalestarOwner = Me
                                sfrmSaleType.StartPosition = FormStartPosition.CenterParent
                                ' ShowDialog blocks here until the sale form closes, so the
                                ' refresh below sees whatever the form saved.
                                Dim dlgr As DialogResult = sfrmSaleType.ShowDialog()
                                sfrmSaleType.SalestarOwner = Nothing
                                sfrmSaleType.Dispose()
                                ' Only an OK result reloads the lists; Cancel or any other result
                                ' leaves the grid as it was.
                                If dlgr = Windows.Forms.DialogResult.OK Then
                                    ' ListState rebuilds the states, and lvwState is cleared
                                    ' before DisplayState(True, True) fills it again, so no stale
                                    ' items remain next to the new ones.
                                    ListState()
                                    lvwState.Items.Clear()
                                    DisplayState(True, True)
                                    ' The grid is reloaded by the list or search that matches its
                                    ' Tag, so the saved order leaves or updates the list it was
                                    ' opened from. Tags not listed here leave the grid unchanged.
                                    Select Case CInt(dgvDetails.Tag)
                                        Case CompanyDepartmentFunction.Extcallcentre_UnapprovedOrder
                                            ListSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
                                        Case CompanyDepartmentFunction.CustomerService_ConnectionPending
                                            ConnectionPendingConnectionSearch(ConnectionStatus.PendingConnection)
                                        Case CompanyDepartmentFunction.Accounts_CreditCheck
                                            CreditCheckPendingConnectionSearch(ConnectionStatus.CreditCheckPending)
                                        Case CompanyDepartmentFunction.Accounts_AVSpending
                                            ' The second argument 1 is passed the same way to
                                            ' every ListSaleOrders and ListReturnSaleOrders call
                                            ' in this file.
                                            ListSaleOrders(SaleOrderStatus.Cv2AvsCheckPending, 1)
                                        Case CompanyDepartmentFunction.CustomerServiceNew_RepPending
                                            ListSaleOrders(SaleOrderStatus.IncompleteOrder, 1)
                                        Case CompanyDepartmentFunction.CustomerService_PACCodePending
                                            PACNumberPendingConnectionSearch(ConnectionStatus.PACNumberPending)
                                        Case CompanyDepartmentFunction.Fullfilment_POPPending
                                            ListSaleOrders(SaleOrderStatus.POPending, 1)
                                        Case CompanyDepartmentFunction.Fullfilment_ProofPending
                                            ProofPendingConnectionSearch(ConnectionStatus.ProofPending)
                                        Case CompanyDepartmentFunction.Sales_Quoted
                                            ListSaleOrders(SaleOrderStatus.QuotationPending, 1)
                                        Case CompanyDepartmentFunction.Fullfilment_StockPending
                                            ListSaleOrders(SaleOrderStatus.StockAllocationPending, 1)
                                        Case CompanyDepartmentFunction.RetCallCentre_RetUnapprovedOrder
                                            ListReturnSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
                                        Case CompanyDepartmentFunction.SingleInvoice
                                            ' The single-invoice list takes no status and reloads
                                            ' through its own method.
                                            ListSingleInvoiceSaleOrders()
                                    End Select
                                End If

                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure in the lookup, the casts or the opened form is shown as a message box
            ' and the handler ends without rethrowing.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

#Region "Command buttons"

    ''' <summary>
    ''' Shared by two buttons, a third button and a menu item. Every branch reads btnSaleOrder.Tag,
    ''' whichever control raised the event, so the department function set on that button drives all
    ''' four sources. Unlike the double-click, this handler redraws the state list at the end on
    ''' every path that does not exit early.
    ''' </summary>
    Private Sub btnSaleOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaleOrder.Click, _
    btnSaleOrderFulfilment.Click, btnSaleOrderCCP.Click, tsmiSale_OpenSaleOrderCCP.Click
        Try
            ' Without a Tag the whole order block is skipped, but the state refresh at the end of
            ' the Try still runs.
            If btnSaleOrder.Tag IsNot Nothing Then
                ' A grid with no current cell has no row to open, so the user is told and the
                ' handler ends before the refresh.
                If IsNothing(dgvDetails.CurrentCell) Then
                    MsgBox("No sale orders selected.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
                Dim dv As DataView = CType(dgvDetails.DataSource, DataView)
                If Not dv.Table Is Nothing Then
                    If dv.Table.Rows.Count > 0 Then
                        Dim intSaleOrderId As Integer
                        Dim intFullfilmentID As Integer
                        Dim eChannelID As SaleOrderChannel
                        Dim intSaleOrderTypeID As Integer
                        Dim intConnectionIDs() As Integer
                        ' The Tag is cast to CompanyDepartmentFunction, so each Case compares enum
                        ' members rather than raw integers.
                        Select Case CType(btnSaleOrder.Tag, CompanyDepartmentFunction)
                            Case CompanyDepartmentFunction.CustomerService_ConnectionPending
                                If dv.Table.Select("IsSelected").Length = 1 Then
                                    intSaleOrderId = CType(dv.Table.Select("IsSelected")(0)("SaleOrderID"), System.Int32)
                                    eChannelID = CType(dv.Table.Select("IsSelected")(0)("ChannelID"), System.Int32)
                                    If dv.Table.Columns("SaleOrderTypeID") Is Nothing Then
                                        intSaleOrderTypeID = 1
                                    Else
                                        intSaleOrderTypeID = CType(dv.Table.Select("IsSelected")(0)("SaleOrderTypeID"), System.Int32)
                                    End If
                                Else
                                    MsgBox("Please select a connection.", MsgBoxStyle.Information, "salestar connect")
                                    Exit Sub
                                End If
                            ' For requirement-pending orders the choice comes from the bSelect
                            ' column. The filter is the string "bSelect =1", and exactly one
                            ' matching row is accepted.
                            Case CompanyDepartmentFunction.Accounts_Requirementpending
                                If dv.Table.Select("bSelect =" + CStr(1)).Length = 1 Then
                                    intSaleOrderId = CType(dv.Table.Select("bSelect =" + CStr(1))(0)("SaleOrderID"), System.Int32)
                                    eChannelID = CType(dv.Table.Select("bSelect =" + CStr(1))(0)("ChannelID"), System.Int32)
                                    If dv.Table.Columns("SaleOrderTypeID") Is Nothing Then
                                        intSaleOrderTypeID = 1
                                    Else
                                        intSaleOrderTypeID = CType(dv.Table.Select("bSelect =" + CStr(1))(0)("SaleOrderTypeID"), System.Int32)
                                    End If
                                Else
                                    MsgBox("Please select single sale order.", MsgBoxStyle.Information, "salestar connect")
                                    Exit Sub
                                End If
                            ' Despatch-pending orders use their own bActionSelect column, with the
                            ' same one-row rule and the same prompt as above.
                            Case CompanyDepartmentFunction.Fullfilment_Despatch_Pending
                                If dv.Table.Select("bActionSelect =" + CStr(1)).Length = 1 Then
                                    intSaleOrderId = CType(dv.Table.Select("bActionSelect =" + CStr(1))(0)("SaleOrderID"), System.Int32)
                                    eChannelID = CType(dv.Table.Select("bActionSelect =" + CStr(1))(0)("ChannelID"), System.Int32)
                                    If dv.Table.Columns("SaleOrderTypeID") Is Nothing Then
                                        intSaleOrderTypeID = 1
                                    Else
                                        intSaleOrderTypeID = CType(dv.Table.Select("bActionSelect =" + CStr(1))(0)("SaleOrderTypeID"), System.Int32)
                                    End If
                                Else
                                    MsgBox("Please select single sale order.", MsgBoxStyle.Information, "salestar connect")
                                    Exit Sub
                                End If
                            Case CompanyDepartmentFunction.Suspended_Connections
                                ' The count and the values both come from the row ticked in the
                                ' IsSelected column.
                                If dv.Table.Select("IsSelected").Length = 1 Then
                                    Dim curManager As CurrencyManager
                                    curManager = CType(BindingContext.Item(dv), CurrencyManager)
                                    intSaleOrderId = CType(dv.Table.Select("IsSelected")(0)("SaleOrderID"), System.Int32)
                                    eChannelID = CType(dv.Table.Select("IsSelected")(0)("ChannelID"), System.Int32)
                                    ' Only fulfilment-channel orders carry a FulfilmentOrderID
                                    ' that is read; for other channels intFullfilmentID stays 0.
                                    If eChannelID = SaleOrderChannel.FulFillment Then
                                        intFullfilmentID = CType(dv.Table.Select("IsSelected")(0)("FulfilmentOrderID"), Integer)
                                    End If
                                    If dv.Table.Columns("SaleOrderTypeID") Is Nothing Then
                                        intSaleOrderTypeID = 1
                                    Else
                                        intSaleOrderTypeID = CType(dv.Table.Select("IsSelected")(0)("SaleOrderTypeID"), System.Int32)
                                    End If
                                Else
                                    MsgBox("No sale orders selected.", MsgBoxStyle.Information, "salestar connect")
                                    Exit Sub
                                End If
                            ' Authorization-pending allows several ticked orders. The first one
                            ' opens the form, and the IDs of all of them are collected in
                            ' intConnectionIDs for the form to work through.
                            Case CompanyDepartmentFunction.Sale_AuthorizationPending
                                intSaleOrderId = 0
                                Dim intOldSaleOrderID As Integer = 0
                                Dim intOldChannelID As SaleOrderChannel
                                ' Rows are sorted by SaleOrderID so repeated rows of one order sit
                                ' together and intOldSaleOrderID can collapse them. Example:
                                ' ticked rows with IDs 7, 5, 7 come out as 5, 7, 7 and give the
                                ' list 5, 7.
                                For Each dr As DataRow In dv.Table.Select("bSelect=1", "SaleOrderID")
                                    If Not intOldSaleOrderID = dr!SaleOrderID Then
                                        ' The first distinct order, which is the lowest ID after
                                        ' the sort, sets the order ID, channel, fulfilment ID and
                                        ' type used to open the form.
                                        If intSaleOrderId = 0 Then
                                            intSaleOrderId = CType(dr!SaleOrderID, System.Int32)
                                            eChannelID = CType(dr!ChannelID, System.Int32)
                                            If eChannelID = SaleOrderChannel.FulFillment Then
                                                intFullfilmentID = CType(dr!FulfilmentOrderID, Int32)
                                            End If
                                            If dv.Table.Columns("SaleOrderTypeID") Is Nothing Then
                                                intSaleOrderTypeID = 1
                                            Else
                                                intSaleOrderTypeID = CType(dr!SaleOrderTypeID, System.Int32)
                                            End If
                                        End If
                                        intOldSaleOrderID = dr!SaleOrderID
                                        intOldChannelID = CType(dr!ChannelID, System.Int32)
                                        ' Every later order must share the first order's channel,
                                        ' since one sale form opens for all of them. Any mismatch
                                        ' cancels the whole selection.
                                        If Not eChannelID = intOldChannelID Then
                                            MsgBox("Please select sale orders belongs to a single channel.", MsgBoxStyle.Information, "salestar connect")
                                            Exit Sub
                                        End If

                                        ' The array grows by one for each distinct order, starting
                                        ' at one element when still Nothing.
                                        If intConnectionIDs Is Nothing Then
                                            ReDim Preserve intConnectionIDs(0)
                                        Else
                                            ReDim Preserve intConnectionIDs(intConnectionIDs.GetUpperBound(0) + 1)
                                        End If
                                        intConnectionIDs(intConnectionIDs.Length - 1) = intOldSaleOrderID
                                    End If
                                Next dr
                                ' A 0 is always appended after the collected IDs. In the example
                                ' above the array ends as 5, 7, 0.
                                If intConnectionIDs Is Nothing Then
                                    ReDim Preserve intConnectionIDs(0)
                                Else
                                    ReDim Preserve intConnectionIDs(intConnectionIDs.GetUpperBound(0) + 1)
                                End If
                                intConnectionIDs(intConnectionIDs.Length - 1) = 0
                                ' A length above 1 means at least one real order was added before
                                ' the trailing 0. With no ticked rows the array is just {0} and
                                ' the user is told that nothing is selected.
                                If Not intConnectionIDs Is Nothing AndAlso intConnectionIDs.Length > 1 Then
                                Else
                                    MsgBox("No sale orders selected.", MsgBoxStyle.Information, "salestar connect")
                                    Exit Sub
                                End If
                            ' Other tags take the order from the grid's current row through the
                            ' CurrencyManager, as in the double-click handler.
                            Case Else
                                Dim curManager As CurrencyManager
                                curManager = CType(BindingContext.Item(dv), CurrencyManager)
                                intSaleOrderId = CType(CType(curManager.Current, DataRowView)("SaleOrderID"), System.Int32)
                                eChannelID = CType(CType(curManager.Current, DataRowView)("ChannelID"), System.Int32)
                                If eChannelID = SaleOrderChannel.FulFillment Then
                                    intFullfilmentID = CType(CType(curManager.Current, DataRowView)("FulfilmentOrderID"), Integer)
                                End If
                                If dv.Table.Columns("SaleOrderTypeID") Is Nothing Then
                                    intSaleOrderTypeID = 1
                                Else
                                    intSaleOrderTypeID = CType(CType(curManager.Current, DataRowView)("SaleOrderTypeID"), System.Int32)
                                End If
                        End Select

                        If intSaleOrderId > 0 Then
                            If cSession.bRefreshDataAfterSaleInProgress Then
                                MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "salestar connect")
                                Exit Sub
                            End If

                            ' Type 2 orders open the return screen with this form as owner and
                            ' then exit, skipping the state refresh at the end of the Try.
                            If intSaleOrderTypeID = 2 Then
                                Dim eScreen As SaleScreenRight = SaleScreenRight.ConsumerReturn
                                If EmployeeAccessPermited(eScreen, True) = False Then Exit Sub
                                Dim frmNew As New frmConsumerReturn(intSaleOrderId, False)
                                frmNew.SalestarOwner = Me
                                ' The return order row is the first table row whose SaleOrderID
                                ' matches the order chosen above.
                                frmNew.OpenedReturnOrder = dv.Table.Select("SaleOrderID = " & intSaleOrderId)(0)
                                frmNew.ShowDialog()
                                If Not frmNew Is Nothing Then
                                    frmNew.Dispose()
                                End If
                                ' State and status are redrawn here because the Exit Sub below
                                ' bypasses the shared refresh at the end of the Try.
                                DisplayState(True, True)
                                SelectCurrentStatus()
                                Exit Sub
                            Else
                                ' Same channel-to-right mapping as the double-click handler, plus
                                ' the FulFillment channel.
                                Dim eScreen As SaleScreenRight = SaleScreenRight.None
                                Select Case eChannelID
                                    Case SaleOrderChannel.ExternalCallCentre
                                        eScreen = SaleScreenRight.ExternalCallCentre
                                    Case SaleOrderChannel.InternalCallCentre
                                        eScreen = SaleScreenRight.CallCentre
                                    Case SaleOrderChannel.Retail
                                        eScreen = SaleScreenRight.Retail
                                    Case SaleOrderChannel.RetailB2B
                                        eScreen = SaleScreenRight.B2B
                                    Case SaleOrderChannel.Distribution
                                        eScreen = SaleScreenRight.Distribution
                                    Case SaleOrderChannel.FulFillment
                                        eScreen = SaleScreenRight.Fulfillment
                                    Case SaleOrderChannel.Internet
                                        eScreen = SaleScreenRight.Internet
                                End Select
                                If EmployeeAccessPermited(eScreen, True) = False Then Exit Sub
                                If IsDefaultLocationExist() = False Then
                                    MsgBox(GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation, "salestar connect")
                                    Exit Sub
                                End If

                                Dim useOldScreen As Boolean = False
                                useOldScreen = UseOldRetailScreen()
                                Dim sfrmSaleType As frmBase
                                Select Case eChannelID
                                    Case SaleOrderChannel.ExternalCallCentre
                                        sfrmSaleType = New frmSaleExternalCallCentre
                                    Case SaleOrderChannel.InternalCallCentre
                                        sfrmSaleType = New frmSaleCallCentre
                                    Case SaleOrderChannel.Retail
                                        If useOldScreen = True Then
                                            sfrmSaleType = New frmSale()
                                        Else
                                            sfrmSaleType = New frmRetailNew
                                        End If

                                    Case SaleOrderChannel.RetailB2B
                                        sfrmSaleType = New frmSaleB2B
                                    Case SaleOrderChannel.Distribution
                                        sfrmSaleType = New frmSaleDistribution
                                    Case SaleOrderChannel.FulFillment
                                        ' The fulfilment form is built with True here; it is the
                                        ' only sale form in this handler that takes a constructor
                                        ' argument.
                                        sfrmSaleType = New frmFulfilmentSales(True)
                                    Case SaleOrderChannel.Internet
                                        sfrmSaleType = New frmSaleInternet
                                End Select
                                ' Each form type receives the order in its own way: frmSaleBase
                                ' through SaleOrderID, frmSale and frmRetailNew through
                                ' SaleOrderID(True), and the fulfilment form through a fulfilment
                                ' order row.
                                If TypeOf (sfrmSaleType) Is frmSaleBase Then
                                    CType(sfrmSaleType, frmSaleBase).SaleOrderID = intSaleOrderId
                                ElseIf TypeOf (sfrmSaleType) Is frmSale Then
                                    CType(sfrmSaleType, frmSale).SaleOrderID(True) = intSaleOrderId
                                ElseIf TypeOf (sfrmSaleType) Is frmRetailNew Then
                                    DirectCast(sfrmSaleType, frmRetailNew).SaleOrderID(True) = intSaleOrderId
                                Else
                                    Dim drFulfilmentOrder() As DataRow
                                    ' FulFilmentList is queried for the dealer and the fulfilment
                                    ' order ID read earlier. Select with no filter returns every
                                    ' row of the first table, and only the first row is passed on;
                                    ' an empty result throws into the Catch.
                                    drFulfilmentOrder = oWS.FulFilmentList(cSession.DealerCode, intFullfilmentID).Tables(0).Select
                                    CType(sfrmSaleType, frmFulfilmentSales).SelectFulfilOrder = drFulfilmentOrder(0)
                                End If
                                sfrmSaleType.SalestarOwner = Me
                                sfrmSaleType.StartPosition = FormStartPosition.CenterParent
                                ' The channel's bAuthorisationMandatory flag is looked up in
                                ' tblChannel of m_dsChannel. A missing channel row or a DBNull
                                ' value both count as False.
                                If TypeOf (sfrmSaleType) Is frmSaleBase Then
                                    Dim drSaleOrderAuth() As DataRow = m_dsChannel.Tables("tblChannel").Select("ChannelID = " & eChannelID)
                                    Dim bAuthMandatory As Boolean
                                    If drSaleOrderAuth.Length > 0 Then
                                        If IsDBNull(drSaleOrderAuth(0)("bAuthorisationMandatory")) Then
                                            bAuthMandatory = False
                                        Else
                                            bAuthMandatory = drSaleOrderAuth(0)("bAuthorisationMandatory")
                                        End If
                                    Else
                                        bAuthMandatory = False
                                    End If
                                    ' The auth-pending mode is set only when the form was opened
                                    ' from the authorization-pending list and the channel makes
                                    ' authorization mandatory. Only that list passes the collected
                                    ' ConnectionIDs.
                                    If CType(btnSaleOrder.Tag, CompanyDepartmentFunction) = CompanyDepartmentFunction.Sale_AuthorizationPending Then
                                        If bAuthMandatory = True Then
                                            CType(sfrmSaleType, frmSaleBase).bCallingFromManagerAuthPending = True
                                        Else
                                            CType(sfrmSaleType, frmSaleBase).bCallingFromManagerAuthPending = False
                                        End If
                                        CType(sfrmSaleType, frmSaleBase).ConnectionIDs = intConnectionIDs

                                    Else
                                        CType(sfrmSaleType, frmSaleBase).bCallingFromManagerAuthPending = False
                                    End If
                                End If
                                ' Here the loaded-form check runs after the form is built, so the
                                ' unused form is disposed before leaving. The refresh at the end
                                ' of the Try is skipped.
                                If FormLoaded("frmSale") = True Or FormLoaded("frmRetailNew") = True Or FormLoaded("frmSaleDistribution") = True _
                                  Or FormLoaded("frmSaleExternalCallCentre") = True Or FormLoaded("frmSaleCallCentre") = True Or FormLoaded("frmSaleB2B") = True _
                                  Or FormLoaded("frmDealsandMatrix") = True Or FormLoaded("frmSaleBase") = True Or FormLoaded("frmFulfilmentSales") = True _
                                  Or FormLoaded("frmConsumerReturn") = True Or FormLoaded("frmSaleInternet") = True Then
                                    sfrmSaleType.Dispose()
                                    Exit Sub
                                End If
                                ' The owner link lasts only while the dialog is open and is
                                ' cleared before Dispose, as in the double-click handler.
                                Dim dlgr As DialogResult = sfrmSaleType.ShowDialog()
                                sfrmSaleType.SalestarOwner = Nothing
                                sfrmSaleType.Dispose()
                                ' On OK the grid is reloaded by the list for btnSaleOrder.Tag.
                                ' This list also covers the order-validate, validation-failed and
                                ' identity-pending statuses that the double-click handler does not
                                ' reload.
                                If dlgr = Windows.Forms.DialogResult.OK Then

                                    Select Case CType(btnSaleOrder.Tag, CompanyDepartmentFunction)
                                        Case CompanyDepartmentFunction.Extcallcentre_UnapprovedOrder
                                            ListSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
                                        Case CompanyDepartmentFunction.CustomerService_ConnectionPending
                                            ConnectionPendingConnectionSearch(ConnectionStatus.PendingConnection)
                                        Case CompanyDepartmentFunction.Accounts_CreditCheck
                                            CreditCheckPendingConnectionSearch(ConnectionStatus.CreditCheckPending)
                                        Case CompanyDepartmentFunction.Accounts_AVSpending
                                            ListSaleOrders(SaleOrderStatus.Cv2AvsCheckPending, 1)
                                        Case CompanyDepartmentFunction.CustomerServiceNew_RepPending
                                            ListSaleOrders(SaleOrderStatus.IncompleteOrder, 1)
                                        Case CompanyDepartmentFunction.CustomerService_PACCodePending
                                            PACNumberPendingConnectionSearch(ConnectionStatus.PACNumberPending)
                                        Case CompanyDepartmentFunction.Fullfilment_POPPending
                                            ListSaleOrders(SaleOrderStatus.POPending, 1)
                                        Case CompanyDepartmentFunction.Fullfilment_ProofPending
                                            ProofPendingConnectionSearch(ConnectionStatus.ProofPending)
                                        Case CompanyDepartmentFunction.Sales_Quoted
                                            ListSaleOrders(SaleOrderStatus.QuotationPending, 1)
                                        Case CompanyDepartmentFunction.Fullfilment_StockPending
                                            ListSaleOrders(SaleOrderStatus.StockAllocationPending, 1)
                                        Case CompanyDepartmentFunction.RetCallCentre_RetUnapprovedOrder
                                            ListReturnSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
                                        Case CompanyDepartmentFunction.sale_OrderValidatePending
                                            ListSaleOrders(SaleOrderStatus.OrderValidatePending, 1)
                                        Case CompanyDepartmentFunction.sale_OrderValidating_Failed
                                            ListSaleOrders(SaleOrderStatus.OrderValidatingFailed, 1)
                                        Case CompanyDepartmentFunction.sale_Identitypending
                                            ListSaleOrders(SaleOrderStatus.IdentityPending, 1)
                                    End Select
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Reached after every path that does not exit early, including a Nothing Tag, an empty
            ' table or a dialog closed without OK. On the Renewals item, only the unapproved-order
            ' list and the affected state are refreshed; otherwise the whole state list is
            ' redrawn.
            If CInt(lviCurrentItem.Tag) = CompanyDepartmentFunction.Renewals Then
                ListSaleOrders(SaleOrderStatus.UnapprovedOrder, 1)
                DisplayOnlyEffectedState(CType(lviCurrentItem.Tag, CompanyDepartmentFunction), True)
            Else
                DisplayState(True, True)
            End If
            ' The current status is selected again after either refresh so the state list keeps
            ' its selection.
            SelectCurrentStatus()
        Catch ex As Exception
            ' Any failure, including the fulfilment lookup or a missing return row, is shown as a
            ' message, and the refresh above is skipped.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Sub

#End Region

End Class
