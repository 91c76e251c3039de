' Fills in the detail column of a state list view for one company-department function. The list
' can first be rebuilt by ListStateForCompanyDepartmentFunction. A Select Case on the function
' then picks a fixed run of CompanyDepartmentFunctionID values. For each ID, the first matching
' row of the class field dt gives a Name, the list item whose text begins with that Name is looked
' up, and the row's Detail is copied into that item's second column. The method shares dt,
' lvwState, bSuspendedConnection and mbDisallowBackOrderSales with the rest of the partial class,
' and one Try wraps the whole pass, so the first exception ends it and is reported through
' mCommon.MsgBox.
Imports System.Data.SqlClient
Imports System.Management
Imports System.ServiceProcess
Imports Microsoft.Office.Interop
Imports Calritro.View.Sale
Imports Calritro.View.StaffCommission
Imports Calritro.View.Commission
Imports System.Windows.Forms
Imports Calritro.View.Presenter
Imports Calritro.View.Repair
Imports Calritro.View.Customer
Imports System.Data
Partial Public Class frmManager : Inherits ReportPageBase

    ''' <summary>
    ''' Refreshes the state list for the function in use. The list is reloaded first unless
    ''' bLoadManagerList is False. Then, for a fixed set of CompanyDepartmentFunctionID values
    ''' chosen by the Select Case, the matching row in dt supplies the Detail text for the second
    ''' column of the list item that shows its Name. A function with no Case here keeps the list
    ''' exactly as it was loaded. Errors never reach the caller; they are only shown to the user.
    ''' </summary>
    Public Sub DisplayOnlyEffectedState(ByVal iCurrentFunction As CompanyDepartmentFunction, Optional ByVal bLoadManagerList As Boolean = True)
        ' When False, the items already in lvwState are reused as they stand. Detail text is then
        ' written onto those items, so they must already carry the Names found in dt.
        If bLoadManagerList = True Then
            ' This call runs before the Try begins, so the handler below does not catch any
            ' exception it raises, and that exception passes to the caller. When the call
            ' succeeds, the items it adds are the ones that the later FindItemWithText calls
            ' search.
            ListStateForCompanyDepartmentFunction(iCurrentFunction)
        End If
        ' Everything from the flag reset through the final Refresh sits in this one Try. A failure
        ' at any step therefore skips the rest of the steps, including the redraw.
        Try
            ' This flag is cleared on every call, before any lookup. It stays False even when no
            ' Case matches or a later step throws.
            bSuspendedConnection = False
            ' dr is declared once for all Cases and is overwritten by every block. Each block
            ' assigns it before reading it, so a row left over from the block before is never used
            ' by mistake.
            Dim dr As DataRow
            ' Each Case lists only the IDs it updates, and several IDs recur across Cases (for
            ' example 7, 10, 11 and 37). Changing one Case does not change the others, so an ID
            ' has to be added to every Case that should show it.
            Select Case iCurrentFunction
                ' Stock_Parts reads its rows in the order 11, 16, 13, 20 and 12. If two of these
                ' rows resolve to the same list item, for example because one Name begins another
                ' item's text, the later write replaces the earlier Detail.
                Case CompanyDepartmentFunction.Stock_Parts
                    ' Each Case declares its own i, because every Case block is a separate scope
                    ' in Visual Basic. A value set in one Case never carries into another Case or
                    ' into a later call.
                    Dim i As Integer = 11
                    ' The filter is built by joining text with an Integer, so for i = 11 it reads
                    ' "CompanyDepartmentFunctionID= 11". The Length check skips the block when dt
                    ' has no such row; without it, the (0) index below would throw. If several
                    ' rows share the ID, only the first one is used.
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        ' The filter runs a second time here. Each Select call scans dt again, so
                        ' both calls must see the same rows.
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        ' The single-argument FindItemWithText does a case-insensitive search for
                        ' text that begins with Name. The first item that matches is the one
                        ' updated.
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        ' Index 1 is the second column. An item with only its main text has Count
                        ' = 1, so this check keeps SubItems(1) from throwing and simply leaves
                        ' that item unchanged.
                        If oItem.SubItems.Count > 1 Then
                            ' A DBNull Detail turns into an empty string here, which blanks the
                            ' column rather than leaving the old text.
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' i is reused for each block in turn. The blocks run in the order written, and
                    ' the whole sequence sits in one Try, so an exception in any block stops every
                    ' block after it.
                    i = 16
                    ' For i = 16 the filter text becomes "CompanyDepartmentFunctionID= 16". An ID
                    ' that dt does not contain gives an empty array, and the block does nothing.
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        ' dr("Name") is an Object that Visual Basic converts to String for this
                        ' call. When no item's text begins with that Name, FindItemWithText
                        ' returns Nothing, and the SubItems read on the next line raises an
                        ' exception. The Catch handles it, and every block after this one is
                        ' skipped.
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 13 also appears in the inventory order-request Case, where it is the
                    ' fifth of six IDs. Both Cases read the first row for 13, so they show the
                    ' same Detail text.
                    i = 13
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 20 is shared with UserPermission_Groups and with the Calritroget and
                    ' Salesactivity sales-exec Cases. The item it reaches depends only on the
                    ' row's Name, not on which Case is running.
                    i = 20
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            ' Detail need not be a text column. ToString turns a number such as 5
                            ' into "5" before it is shown.
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 12 is the last update for Stock_Parts. Rows 11, 16, 13 and 20 are written
                    ' before it.
                    i = 12 'rgn for import
                    ' Because this block runs last in Stock_Parts, a failure in any earlier block
                    ' leaves the ID 12 item with whatever Detail text it already had.
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If

                ' Account_Reports updates only IDs 10 and 11.
                Case CompanyDepartmentFunction.Account_Reports
                    ' Account_Reports starts with ID 10. If the ID 10 lookup fails here, for
                    ' example because its Name matches no item, the ID 11 item is not updated on
                    ' this call.
                    Dim i As Integer = 10
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 11 is written here and also in Stock_Parts, Sale_Repair and all three
                    ' sales-exec Cases. Every one of them takes its text from the first dt row
                    ' with that ID.
                    i = 11
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' UserPermission_Groups updates IDs 33 and 20.
                Case CompanyDepartmentFunction.UserPermission_Groups
                    ' ID 33 appears in no other Case, so this function is the only one that
                    ' refreshes the Detail of that row's item.
                    Dim i As Integer = 33
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' The order of these two blocks matters only on failure: if the ID 33 lookup
                    ' throws, the ID 20 block is never reached.
                    i = 20
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' Sale_Repair has the longest list: 7, 27, 10, then 9 under a condition, then 11,
                ' 34, 6, 3, 37 and 32.
                Case CompanyDepartmentFunction.Sale_Repair
                    ' Sale_Repair begins with ID 7. The two order-request Cases, the price-check
                    ' Case and the vehicle-transaction Case also read ID 7, each from the same
                    ' first row.
                    Dim i As Integer = 7
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 27 is read here and first in Salesexec_Salesanalysis, so both functions
                    ' show the same Detail for that item.
                    i = 27
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 10 is read by five Cases: Account_Reports, Sale_Repair and all three
                    ' sales-exec Cases. Its row's Name decides which item receives the text.
                    i = 10
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 9 gets its Detail only while back-order sales are allowed. When
                    ' mbDisallowBackOrderSales is True, that item keeps whatever text the list
                    ' load gave it.
                    If mbDisallowBackOrderSales = False Then
                        ' The flag is read at the moment this line runs, so its value at each call
                        ' decides whether ID 9 is written. When the flag is False, this inner
                        ' block works exactly like the others.
                        i = 9
                        If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                            dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                            Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                            If oItem.SubItems.Count > 1 Then
                                oItem.SubItems(1).Text = dr("Detail").ToString
                            End If
                        End If
                    End If
                    ' When the flag skips ID 9, the sequence goes straight from ID 10 to ID 11,
                    ' and the remaining blocks run unchanged.
                    i = 11
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 34 is read here and first in the inventory order-request Case. No other
                    ' Case uses it.
                    i = 34
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 6 is shared only with the inventory order-request Case, where it is the
                    ' last block.
                    i = 6
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 3 appears only in Sale_Repair, so no other function changes that item's
                    ' Detail.
                    i = 3
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 37 is also read first in the store order-request Case, fourth in the
                    ' inventory order-request Case and last in Purchase_PriceCheck.
                    i = 37 'transftotils
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 32 is the last block in this Case. Its block and the ID 32 block in
                    ' Sale_VehicleTransaction are the only two that test oItem for Nothing.
                    i = 32
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        ' This block checks for Nothing, so a row whose Name has no item in
                        ' lvwState is skipped and the method continues.
                        If Not oItem Is Nothing AndAlso oItem.SubItems.Count > 1 Then
                            ' This write is reached only when both tests pass. AndAlso evaluates
                            ' the Count test only after oItem is known to be an item, so a missing
                            ' item causes no exception here.
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If

                ' This order-request function updates IDs 37 and 7.
                Case CompanyDepartmentFunction.OrderRqstStore_OrderRequest_REP
                    ' This Case reads ID 37 before ID 7, the reverse of the order in Sale_Repair.
                    ' Each write targets its own item, so the order only decides which items are
                    ' already updated when a later block fails.
                    Dim i As Integer = 37
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 7
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' Inventory order requests update 34, 7, 35, 37, 13 and 6, in that order.
                Case CompanyDepartmentFunction.OrderRqstStoreInvent_OrderRequestInvent
                    ' The inventory order-request Case touches six IDs. An exception in this first
                    ' ID 34 block means none of the other five items receive Detail text on this
                    ' call.
                    Dim i As Integer = 34
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 7
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 35 is read here and first in Purchase_PriceCheck. No other Case uses it.
                    i = 35
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 37
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 13 is shared with Stock_Parts, and both take their text from the same
                    ' first row.
                    i = 13
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 6 is the final block here. A failure in any of the five blocks before it
                    ' leaves this item unchanged.
                    i = 6
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' Purchase_PriceCheck updates IDs 35, 7 and 37.
                Case CompanyDepartmentFunction.Purchase_PriceCheck
                    ' All three of Purchase_PriceCheck's IDs appear in the inventory order-request
                    ' Case. There they run in the order 7, 35, 37, while here they run 35, 7, 37.
                    Dim i As Integer = 35
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 7
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 37
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' Salesexec_Calritroget updates 24, 28, 10, 9, 11 and 20. ID 9 here does not
                ' depend on mbDisallowBackOrderSales.
                Case CompanyDepartmentFunction.Salesexec_Calritroget
                    ' ID 24 appears only in this Case, and it is the one ID that sets this Case
                    ' apart from Salesexec_Salesactivity.
                    Dim i As Integer = 24
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 28 is read only here and at the start of Salesexec_Salesactivity.
                    i = 28
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 10
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 9 here has no flag test, so for this function the back-order setting has
                    ' no effect on which items are updated.
                    i = 9
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 11
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 20
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' Salesexec_Salesactivity uses the same IDs as the Case above, minus 24.
                Case CompanyDepartmentFunction.Salesexec_Salesactivity
                    ' Salesactivity starts at ID 28. After that, its blocks read 10, 9, 11 and 20
                    ' in the same order as the Case above.
                    Dim i As Integer = 28
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 10
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 9
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 11
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 20
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 20
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' Salesexec_Salesanalysis updates 27, 10, 9 and 11.
                Case CompanyDepartmentFunction.Salesexec_Salesanalysis
                    ' Salesanalysis reads 27, 10, 9 and 11, which matches Sale_Repair's opening
                    ' run without ID 7 and without the back-order condition on ID 9.
                    Dim i As Integer = 27
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 10
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 9
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 11
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' Sale_VehicleTransaction updates IDs 7 and 32. The ID 32 block here checks for
                ' Nothing.
                Case CompanyDepartmentFunction.Sale_VehicleTransaction
                    ' The ID 7 block here has no Nothing test. A row 7 Name that matches no item
                    ' therefore ends this Case before the guarded ID 32 block runs.
                    Dim i As Integer = 7
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 32
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If Not oItem Is Nothing AndAlso oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' Supplier credit control updates the single ID 38.
                Case CompanyDepartmentFunction.Companies_SupplierCreditControl
                    ' Companies_SupplierCreditControl is the only Case that reads ID 38. If dt has
                    ' no row 38, this function changes no item and only redraws the list.
                    Dim i As Integer = 38
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' The three order-request-group Cases share IDs 41 and 42. Check also adds 43 and
                ' 44, and Ungroup adds 43 only.
                Case CompanyDepartmentFunction.OrderRqstGroup_OrderRequestGroup
                    ' IDs 41 to 44 are read only by the three order-request-group Cases. This Case
                    ' reads 41 and then 42.
                    Dim i As Integer = 41
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 42
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' This Case adds IDs 43 and 44 to the shared 41 and 42.
                Case CompanyDepartmentFunction.OrderRqstGroup_CheckOrderRequestGroup
                    ' The check Case repeats the 41 and 42 blocks of the Case above before adding
                    ' its own IDs, so those two items show the same text for all three group
                    ' functions.
                    Dim i As Integer = 41
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 42
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 43
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 44 appears in no other Case, so only the check function fills in its
                    ' Detail.
                    i = 44
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                ' This Case adds ID 43 to the shared 41 and 42, but not 44.
                Case CompanyDepartmentFunction.OrderRqstGroup_UngroupOrderRequestGroup
                    ' The ungroup Case runs the same 41 and 42 blocks first. A failure there keeps
                    ' ID 43 from being written.
                    Dim i As Integer = 41
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    i = 42
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
                    ' ID 43 closes both the check and the ungroup Cases. In the check Case it is
                    ' followed by ID 44, but here it is the last block before the redraw.
                    i = 43
                    If dt.Select("CompanyDepartmentFunctionID= " & i).Length > 0 Then
                        dr = dt.Select("CompanyDepartmentFunctionID= " & i)(0)
                        Dim oItem As ListViewItem = lvwState.FindItemWithText(dr("Name"))
                        If oItem.SubItems.Count > 1 Then
                            oItem.SubItems(1).Text = dr("Detail").ToString
                        End If
                    End If
            End Select
            ' Refresh redraws the list once after all the subitem text changes. It is reached only
            ' when every block has finished without an exception.
            lvwState.Refresh()
        Catch Ex As Exception
            ' The exception is handled here and not rethrown. Any items updated before the failure
            ' keep their new text, and the items after it keep their old text.
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
