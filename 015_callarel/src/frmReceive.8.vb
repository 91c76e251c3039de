' Supports a goods-receiving form: it reverses rejected and disregarded quantities, checks
' selected trackable items against the logged-in site, and generates and validates runs of
' trackable numbers. Most routines find the product row that is current in dgProduct through its
' CurrencyManager. From there they reach the matching tblProductList and tblGRNDetail rows in
' mdsReceivableProduct and adjust their counters before calling CalculateOutstanding. BulkReceive
' drives ValidateTrackableNumber and dgSelected_Leave once per generated number, and uses the
' bIsBulkReceive and bIsBulkOverReceiveNoPermission flags for that run. Option Compare Text makes
' this file's own string comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmReceive
    Inherits frmBase

#Region "Constants"
    ''' <summary>
    ''' Values are the ItemStatusID numbers written into tblTrackableItem and the selected-items
    ''' rows.
    ''' </summary>
    Private Enum ItemStatus
        InStock = 1
        ReturnPool = 6
        Disregarded = 8
    End Enum

    ''' <summary>
    ''' Values match DataTypeID in tblTrackableFormat; ValidateTrackableNumber checks only Alpha and
    ''' Numeric, so Both and any other ID get no type check.
    ''' </summary>
    Private Enum DataType
        Alpha = 1
        Numeric = 2
        Both = 3
    End Enum
#End Region

#Region "Variables"
#End Region

#Region "Properties"
#End Region

#Region "Controls"
#End Region

#Region "Functions & Procedures"
    ''' <summary>
    ''' Adds two rows to tblInventory for one undone receipt. The first takes stock out at the
    ''' current site and the chosen location. The second restores the on-order quantity, so undoing
    ''' 5 units records QtyInStock -5 and QtyOnOrder 5. When bIsOverReceived is set, the on-order
    ''' row carries iAdjestedQTYOnOrder instead, and that value can differ from the stock reduction.
    ''' </summary>
    Private Function UpdateInventoryForUndoReceive(ByVal iUndoQTY As Integer, ByVal iProductID As Integer, Optional ByVal bIsOverReceived As Boolean = False, Optional ByVal iAdjestedQTYOnOrder As Integer = 0)
        Try
            Dim drNewStockRow As DataRow
            drNewStockRow = mdsReceivableProduct.Tables("tblInventory").NewRow     'only the quantities without state are recorded.
            With drNewStockRow
                .Item("QtyInStock") = 0         'sets to create a row with zero qtys
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = cmbLocation.SelectedValue
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                ' Negated so the row lowers stock by the undone amount, for example 5 becomes -5.
                .Item("QtyInStock") = iUndoQTY * -1
                .Item("QtyReserved") = 0
                .Item("QtyOnOrder") = 0
                .Item("QtyInTransit") = 0
                .Item("QtyReturnPool") = 0
                .Item("QtyAtRepairCenter") = 0
                .Item("QtyOnLoan") = 0
                .Item("QtyReserved") = 0
                .Item("InStockValue") = 0
                .Item("OnOrderValue") = 0
                .Item("InTransitValue") = 0
                .Item("ReturnPoolValue") = 0
                .Item("AtRepairCenterValue") = 0
                .Item("OnLoanValue") = 0
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drNewStockRow)

            '-----------------Handle On Order Adjustment----------------------
            'This is used to revert over receive qtyonorder
            drNewStockRow = mdsReceivableProduct.Tables("tblInventory").NewRow
            ' This row sets only site, product, on-order quantity and employees; it has no
            ' LocationID or Date.
            With drNewStockRow
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("ProductID") = iProductID
                If bIsOverReceived Then
                    .Item("QtyOnOrder") = iAdjestedQTYOnOrder
                Else
                    .Item("QtyOnOrder") = iUndoQTY
                End If
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivableProduct.Tables("tblInventory").Rows.Add(drNewStockRow)
            '-----------------------------------------------------------------
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reverses a rejection for every row marked Selected = 1 in dv's table. It puts each item back
    ''' In Stock, lowers the rejected counts on the current product's GRN detail and product-list
    ''' rows by the number of items, and then clears all selections. It expects a matching
    ''' tblTrackableItem row for each selection and an existing tblGRNDetail row for the order line;
    ''' otherwise indexing element 0 throws.
    ''' </summary>
    Private Function UndoRejectTrackableItem()
        Try
            Dim drSelected() As DataRow = dv.Table.Select("Selected = 1")
            If drSelected.Length > 0 Then
                Dim iTotalSelectedCount As Integer = drSelected.Length
                'Changes transild status to the original state
                For i As Integer = 0 To drSelected.Length - 1
                    ' Items not yet saved have no TrackableItemID and are matched by their TempID
                    ' instead.
                    If drSelected(i)("TrackableItemID") Is DBNull.Value Then
                        Dim dr() As DataRow = mdsReceivableProduct.Tables("tblTrackableItem").Select("TempID =" & drSelected(i)("TempID"))
                        dr(0)("ItemStatusID") = ItemStatus.InStock
                        ' The status is set both in the dataset table and in the grid row so the
                        ' visible name stays in step with the stored ID.
                        drSelected(i)("ItemStatusID") = ItemStatus.InStock
                        drSelected(i)("ItemStatusname") = "In Stock"
                    Else
                        Dim dr() As DataRow = mdsReceivableProduct.Tables("tblTrackableItem").Select("TrackableItemID =" & drSelected(i)("TrackableItemID"))
                        dr(0)("ItemStatusID") = ItemStatus.InStock
                        drSelected(i)("ItemStatusID") = ItemStatus.InStock
                        drSelected(i)("ItemStatusname") = "In Stock"
                    End If
                Next
                Dim ctMain As CurrencyManager = CType(Me.BindingContext(dgProduct.DataSource), CurrencyManager)     'Gets the currency manager for the datagrid
                Dim drvMain As DataRowView = DirectCast(ctMain.Current, DataRowView)
                Dim drProductList As DataRow, drDetail() As DataRow, drGRNDetail As DataRow
                drProductList = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvMain("ProductID"))(0)
                Dim iPurchaseOrderDetailID As Integer = drProductList("PurchaseOrderDetailID")
                drDetail = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseOrderDetailID)
                drGRNDetail = drDetail(0)
                ' A null count is treated as zero, so undoing 3 from an empty field stores -3.
                If drGRNDetail("QtyRejected") Is DBNull.Value Then
                    drGRNDetail("QtyRejected") = -iTotalSelectedCount
                Else
                    drGRNDetail("QtyRejected") = drGRNDetail("QtyRejected") - iTotalSelectedCount
                End If
                drGRNDetail("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                UpdateInventoryForNonUndoTrackableReject(drProductList("ProductID"), iDefaultReturnLocationID, True, 0, drSelected.Length)
                drProductList("QTYRejected") = drProductList("QTYRejected") - iTotalSelectedCount
                CalculateOutstanding(drProductList)
                ' Deleted rows are skipped because writing to a deleted DataRow throws.
                For Each r As DataRow In dv.Table.Rows
                    If r.RowState <> DataRowState.Deleted Then
                        r("Selected") = 0
                    End If
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reduces the disregarded quantity of the current product by iUndoDisregardedQTY. It writes
    ''' the change to the GRN detail row for the order line and the product list, then records an
    ''' inventory change and recalculates the outstanding amount. For example, with QTYDisregarded
    ''' 4, undoing 3 leaves 1, while undoing 5 is refused.
    ''' </summary>
    Private Function UndoDisregardTrackableItem(ByVal iUndoDisregardedQTY As Integer)
        Try
            Dim ctMain As CurrencyManager = CType(Me.BindingContext(dgProduct.DataSource), CurrencyManager)
            Dim drvMain As DataRowView = DirectCast(ctMain.Current, DataRowView)
            Dim drProductList As DataRow = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvMain("ProductID"))(0)
            Dim iPurchaseOrderDetailID As Integer = drProductList("PurchaseOrderDetailID")
            Dim drDetail() As DataRow = mdsReceivableProduct.Tables("tblGRNDetail").Select("PurchaseorderDetailID = " & iPurchaseOrderDetailID)
            Dim drGRNDetail As DataRow
            'Error Trap
            If iUndoDisregardedQTY > drProductList("QTYDisregarded") Then
                MessageBox.Show("Please enter a valid quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' On refusal the textbox is reset to the outstanding quantity and nothing else is
                ' changed.
                txtNonTrackableDisregard.Text = drProductList("QTYOutstanding")
                Exit Function
                'Undisregards the disregarded item
            Else
                ' With no GRN detail row for this purchase order line yet, a new one is built for
                ' the current GRN and the selected location.
                If drDetail.Length = 0 Then
                    drGRNDetail = mdsReceivableProduct.Tables("tblGRNDetail").NewRow
                    With drGRNDetail
                        .Item("GRNID") = iGRNID
                        .Item("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                        .Item("ProductID") = drProductList("ProductID")
                        .Item("SupplierID") = drProductList("SupplierID")
                        .Item("StoreLocationID") = cmbLocation.SelectedValue
                        .Item("QtyDisregarded") = iUndoDisregardedQTY
                        .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                    End With
                    mdsReceivableProduct.Tables("tblGRNDetail").Rows.Add(drGRNDetail)
                Else
                    drGRNDetail = drDetail(0)
                    drGRNDetail("GRNID") = iGRNID
                    drGRNDetail("PurchaseOrderDetailID") = iPurchaseOrderDetailID
                    drGRNDetail("ProductID") = drProductList("ProductID")
                    drGRNDetail("SupplierID") = drProductList("SupplierID")
                    ' Reusing an existing row also clears its rejection reason and note.
                    drGRNDetail("RejectionReasonID") = 0
                    ' A null quantity counts as zero, so the stored value can become negative.
                    If drGRNDetail("QtyDisregarded") Is DBNull.Value Then
                        drGRNDetail("QtyDisregarded") = -iUndoDisregardedQTY
                    Else
                        drGRNDetail("QtyDisregarded") = drGRNDetail("QtyDisregarded") - iUndoDisregardedQTY
                    End If
                    drGRNDetail("Note") = ""
                    drGRNDetail("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                End If
                drProductList("QTYDisregarded") = drProductList("QTYDisregarded") - iUndoDisregardedQTY
                '-------------Update Inventory for Disregard Items---------------------
                UpdateInventoryForNonTrackableUndoDisregarded(drProductList("ProductID"), cmbLocation.SelectedValue, False, 0, iUndoDisregardedQTY)
                '----------------------------------------------------------------------
                CalculateOutstanding(drProductList)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Walks the rows of the view that are selected and carry a TrackableItemID. It compares each
    ''' item's SiteID in tblTrackableItem with the logged-in site. The question is asked only at the
    ''' first foreign item, because dlgResult keeps the answer for the rest of the loop. Yes
    ''' deselects every foreign item and lets the method return True. No returns False at once and
    ''' leaves any earlier deselections in place.
    ''' </summary>
    Private Function CheckDespatchedItems(ByRef dvSelectedItemsToReject As DataView) As Boolean
        Try
            Dim drAux() As DataRow, drAux0 As DataRow
            Dim iWithOutDespatchedCount As Integer
            Dim dlgResult As DialogResult
            For Each drvPublic As DataRowView In dvSelectedItemsToReject
                ' Rows without a TrackableItemID are never checked against a site.
                If drvPublic("TrackableItemID") IsNot DBNull.Value Then
                    If drvPublic("Selected") Then
                        drAux = mdsReceivableProduct.Tables("tblTrackableItem").Select("TrackableItemID = " & drvPublic("TrackableItemID"))
                        If drAux.Length <> 0 Then
                            If drAux(0)("SiteID") <> cSession.LogedInSiteID Then
                                iWithOutDespatchedCount += 1
                                If iWithOutDespatchedCount <> 0 Then
                                    'Gives Periorty for Click Yes
                                    If dlgResult = DialogResult.None Then
                                        dlgResult = MessageBox.Show("One or more item(s) you have selected belong to another site." & vbNewLine & "Do you want to remove them from the selection and continue?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                    End If
                                    Select Case dlgResult
                                        Case DialogResult.Yes
                                            ' The row is found again in the underlying table, and
                                            ' its Selected flag is cleared there.
                                            drAux0 = dvSelectedItemsToReject.Table.Select("TrackableItemID = " & drvPublic("TrackableItemID"))(0)
                                            drAux0("Selected") = 0
                                        Case DialogResult.No
                                            Return False
                                    End Select
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Events"
    ''' <summary>
    ''' Opens the number series dialog modally over this form. It passes the current product's
    ''' outstanding quantity and name, and disposes the dialog once it closes. Any error is shown in
    ''' a message box rather than rethrown.
    ''' </summary>
    Private Sub btnNumberSerious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumberSerious.Click
        Try
            Dim frmGrnNumSeries As New frmGRNNumberSeries
            frmGrnNumSeries.SalestarOwner = Me
            frmGrnNumSeries.StartPosition = FormStartPosition.CenterScreen
            Dim ctMain As CurrencyManager = CType(Me.BindingContext(dgProduct.DataSource), CurrencyManager)
            Dim drvMain As DataRowView = DirectCast(ctMain.Current, DataRowView)
            Dim drProductList As DataRow
            drProductList = mdsReceivableProduct.Tables("tblProductList").Select("ProductID = " & drvMain("ProductID"))(0)
            frmGrnNumSeries.Outstanding = drProductList("QTYOutstanding")
            frmGrnNumSeries.ReceivingItem = drProductList("ProductName")
            frmGrnNumSeries.ShowDialog()
            frmGrnNumSeries.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Bulk Receive"
    '**************************BulkReceive**************************
    'Purpose:Bulk receive of trackable factors serial numbers
    'Arguements:
    '           sTrackableNumber:Start Trackable Number
    '           iInterval:Interval
    '           iQTY:Receive QTY
    '***************************************************************
    Public Function BulkReceive(ByVal sTrackableNumber As String, ByVal iInterval As Integer, ByVal iQTY As Integer) As Boolean
        ' Returns True when all iQTY numbers were built and accepted, or when the run stopped
        ' early because bIsBulkOverReceiveNoPermission was set. Returns False at the first number
        ' that fails validation. Both flags are reset in Finally on every exit, including
        ' exceptions.
        Try
            Dim sTrackableNumber0 As String
            Dim sTrackableNumber1 As String
            bIsBulkReceive = True
            ' Every suffix length is tried and the largest one that IsNumeric accepts wins. For
            ' "AB0045", lengths 1 to 4 are numeric and "B0045" is not, so the prefix is "AB" and
            ' the counter is "0045".
            For i As Integer = 1 To sTrackableNumber.Length
                If IsNumeric(sTrackableNumber.Substring(sTrackableNumber.Length - i, i)) Then
                    sTrackableNumber1 = sTrackableNumber.Substring(0, sTrackableNumber.Length - i)
                    sTrackableNumber0 = sTrackableNumber.Substring(sTrackableNumber.Length - i, i)
                End If
            Next
            ' The counter goes through CLng and is padded back to its entered width. "0045" becomes
            ' 44 here and "0045" after the first step, so the first number built is "AB0045".
            Dim iCounterWidth As Integer = Len(sTrackableNumber0)
            sTrackableNumber0 = CStr(CLng(sTrackableNumber0) - 1)
            For i As Integer = 1 To iQTY
                ' The flag is checked before each number, so a run can end after fewer than iQTY
                ' numbers and still return True.
                If bIsBulkOverReceiveNoPermission Then
                    bIsBulkOverReceiveNoPermission = False
                    Exit For
                Else
                    ' Each step adds iInterval to the previous value, so interval 2 from "0045"
                    ' gives 0046, 0048, and so on. PadLeft never truncates, so 99 + 1 widens to
                    ' "100".
                    sTrackableNumber0 = CStr(CLng(sTrackableNumber0) + iInterval).PadLeft(iCounterWidth, "0"c)
                    Dim sCompleteNum As String = sTrackableNumber1 & sTrackableNumber0
                    ' Each generated number is typed into the first cell of dgSelected, then
                    ' validated and committed through the same Leave handler the grid uses.
                    dgSelected.Item(0, 0) = sCompleteNum
                    If ValidateTrackableNumber() Then
                        dgSelected_Leave(Nothing, Nothing)
                    Else
                        bIsBulkReceive = False
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Throw ex
        Finally
            bIsBulkReceive = False
            bIsBulkOverReceiveNoPermission = False
        End Try
    End Function
    '**************************AutoNumberSeriesReceive**************************
    'Purpose:Auto number serious receive
    '***************************************************************************
    Private Function AutoNumberSeriesReceive() As Boolean
        Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

#Region "ValidateTrackableNumber"
    '**************************ValidateTrackableNumber**************************
    'Purpose:Validate Trackable Number
    'Arguements:Trackable Number
    '***************************************************************************
    Private Function ValidateTrackableNumber() As Boolean
        ' Checks the current row of dgSelected column by column against tblTrackableFormat. The
        ' checks cover presence, alpha or numeric type, length, and repeats in Table1. It then
        ' asks the web service whether any of the values already exist for the dealer. An empty
        ' cell fails without a message. Every other failure shows a message and returns focus to
        ' the grid. An exception is reported and the function then returns the Boolean default,
        ' False.
        Try
            Dim strValidationList As String
            Dim ctMain As CurrencyManager = CType(Me.BindingContext(dgSelected.DataSource), CurrencyManager)
            Dim drvMain As DataRowView = DirectCast(ctMain.Current, DataRowView)
            Dim tsStyle As DataGridTableStyle = dgSelected.TableStyles("Table1")
            For Each cs As DataGridColumnStyle In tsStyle.GridColumnStyles
                If drvMain(cs.MappingName) Is DBNull.Value Then
                    Return False
                Else
                    ' The column's MappingName is used as the primary key of tblTrackableFormat to
                    ' find its format rules.
                    Dim drTrackableFormat As DataRow = mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(cs.MappingName)
                    Dim iMaxLength As Integer = drTrackableFormat("MaxLength")
                    Dim iMinLength As Integer = drTrackableFormat("MinLength")
                    Dim typeDataType As DataType = CType(drTrackableFormat("DataTypeID"), DataType)
                    Select Case typeDataType
                        Case DataType.Alpha
                            If IsNumeric(Trim(CStr(drvMain(cs.MappingName)))) Then
                                MessageBox.Show(cs.HeaderText & " should be alpha.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                tsStyle.DataGrid.Focus()
                                Return False
                            End If
                        Case DataType.Numeric
                            If Not IsNumeric(Trim(CStr(drvMain(cs.MappingName)))) Then
                                MessageBox.Show(cs.HeaderText & " should be numeric.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                tsStyle.DataGrid.Focus()
                                Return False
                            End If
                    End Select
                    Dim iLength As Integer = Len(Trim(CStr(drvMain(cs.MappingName))))
                    ' A MaxLength of 0 means no upper limit, while MinLength is always enforced on
                    ' the trimmed value.
                    If iLength > iMaxLength And iMaxLength <> 0 Then
                        MessageBox.Show(cs.HeaderText & " length should be " & iMaxLength & ".", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        tsStyle.DataGrid.Focus()
                        Return False
                    End If
                    If iLength < iMinLength Then
                        MessageBox.Show(cs.HeaderText & " minimum length should be " & iMinLength & ".", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        tsStyle.DataGrid.Focus()
                        Return False
                    End If
                    'Validate Repeating Items
                    Dim drRepeating() As DataRow = mdsReceivableProduct.Tables("Table1").Select("[" & cs.MappingName & "] = '" & Trim(CStr(drvMain(cs.MappingName))).Replace("'", "''") & "'")
                    If drRepeating.Length > 0 Then
                        MessageBox.Show(cs.HeaderText & " already exists.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        tsStyle.DataGrid.Focus()
                        Return False
                    End If
                    ' Builds pairs such as "|Serial:AB0045|IMEI:123"; the leading separator is
                    ' removed before the service call.
                    strValidationList = strValidationList + "|" & cs.MappingName & ":" & Trim(CStr(drvMain(cs.MappingName)))
                End If
            Next
            'Validates Existing Items
            If strValidationList.Length <> 0 Then
                strValidationList = strValidationList.Remove(0, 1)
                Dim iTrackableFormatID As Integer = Common.oWS.IsTrackableNumberExist(strValidationList, cSession.DealerCode)
                ' The service returns -1 when no value exists. Any other result is a format ID,
                ' looked up to name the field in the message.
                If iTrackableFormatID <> -1 Then
                    MessageBox.Show(CStr(mdsTrackableFormat.Tables("tblTrackableFormat").Rows.Find(iTrackableFormatID)("Name")) & " already exists.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    tsStyle.DataGrid.Focus()
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
