' Finds the sale being returned and loads what the return screen needs, then fills the header and
' grid state from it. Lookup and cache tables come from the web service and the session cache. A
' search by invoice reference, invoice ID or barcode fills dtOriginalInvoice.
' LoadOriginalSaleOrder then loads the sale order into dsOriginalSaleOrder and calls
' FetchRelevantActiveConnectionsAndComponents. PopulateLookups(True) must run first, because it
' fills lstReturnStatusType, which the status methods read by name. A search must run before
' PopulateReturnOrder, which reads dtOriginalInvoice. Every method catches its own exceptions and
' shows a message box instead of rethrowing, so a failure can leave form fields partly assigned.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports Calritro.View.Sale
Imports Calritro.View
Imports System.Runtime.Serialization.Formatters.Binary
Imports callarel.ceTe.DynamicPDF.My.Resources
Imports System.Math
'Retail Returns

Partial Public Class frmConsumerReturn
    Inherits frmBase

#Region "Populate Critiria"
    ''' <summary>
    ''' With blInitial True, rebuilds the status name-to-ID list (0 to 14) and points the lookup
    ''' fields at the session cache tables. The inventory and exchange lists are reloaded on every
    ''' call. The keys added here must match the names looked up in SetOrderStatusType,
    ''' EnableStatusTypeButtons and PopulateReturnOrder.
    ''' </summary>
    Private Sub PopulateLookups(ByVal blInitial As Boolean)
        Try
            If blInitial = True Then
                dsLookups = New DataSet
                With lstReturnStatusType
                    .Clear()
                    .Add("None", 0)
                    .Add("Incomplete Order", 1)
                    .Add("Unapproved Order", 2)
                    .Add("Completed Order", 3)
                    .Add("Cancelled", 4)
                    .Add("Credit Check Pending", 5)
                    .Add("Partially Dispatched", 6)
                    .Add("Fully Dispatched", 7)
                    .Add("Cv2/Avs Check Pending", 8)
                    .Add("Proof Pending", 9)
                    .Add("Pac Number Pending", 10)
                    .Add("PO Pending", 11)
                    .Add("Quotation Pending", 12)
                    .Add("Allocation Pending", 13)
                    .Add("Rejected", 14)
                End With

                ' The second service argument is True only while the cache has no tblLocation. The
                ' returned tblLocation is then merged into cSession.dsCache, so later initial
                ' loads take the False branch.
                If cSession.dsCache.Tables("tblLocation") Is Nothing Then
                    dsLookups.Merge(Common.oWS.SaleReturnLoadWithAllLookUps(cSession.LogedInSiteID, True, cSession.DealerCode))
                    If Not dsLookups.Tables("tblLocation") Is Nothing Then cSession.dsCache.Merge(dsLookups.Tables("tblLocation"))
                Else
                    dsLookups.Merge(Common.oWS.SaleReturnLoadWithAllLookUps(cSession.LogedInSiteID, False, cSession.DealerCode))
                End If

                ' Gain access to the most recent cache of static data 
                dtProduct = cSession.dsCache.Tables("tblProduct")
                dtProductPrice = cSession.dsCache.Tables("tblProductPrice")
                dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")

                ' If company local setting for large stock is true we work on a copy of the cached trackable items
                If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                    dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem").Copy
                Else
                    dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
                End If
                ' dtTrackableItemNew points at the same table object as dtTrackableItem, so a
                ' change through either name is seen by both.
                dtTrackableItemNew = dtTrackableItem
                dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
                dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
                dtSiteLocation = cSession.dsCache.Tables("tblLocation")
                dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
                dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
                dtProductClass = cSession.dsCache.Tables("tblProductClass")
            End If
            ' Inventory
            Dim dsInventory As DataSet = Common.oWS.InventoryList(-1, 0, cSession.DealerCode)
            ' If the service returns nothing or an empty dataset, dtInventoryContainer and
            ' dtInventory keep whatever they held before.
            If dsInventory Is Nothing = False AndAlso dsInventory.Tables.Count > 0 Then
                dtInventoryContainer = dsInventory.Tables("tblInventoryContainer")
                dtInventory = dsInventory.Tables("tblInventory")
            End If
            dtInventoryUpdate = cSession.dsCache.Tables("tblInventory")
            ' Clone copies only the schema, so dtInventoryClone starts with the cached inventory
            ' columns and no rows.
            dtInventoryClone = dtInventoryUpdate.Clone

            ' Exchange Item list for Tracklable item
            dtExchangeTrackableFormatList = Common.oWS.SaleExchangeTrackableItemList(cSession.DealerCode).Tables("tblExchangeTrackableFormatList")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String

    End Function

    ''' <summary>
    ''' Returns False for the "None" status (0) without touching any buttons. Any other value, for
    ''' example 3, goes through EnableStatusTypeButtons and returns True.
    ''' </summary>
    Private Function SetOrderStatusType(ByVal ReturnStatusType As Int32) As Boolean

        Select Case ReturnStatusType
            Case lstReturnStatusType.Item("None")
                Return False
            Case Else
                EnableStatusTypeButtons(ReturnStatusType)
                Return True
        End Select
    End Function

    ''' <summary>
    ''' btnStatusCancel is hidden first, whatever status is passed.
    ''' </summary>
    Private Sub EnableStatusTypeButtons(ByVal ReturnStatusType As Int32)
        Try
            btnStatusCancel.Visible = False
            Select Case ReturnStatusType
                Case lstReturnStatusType.Item("Incomplete Order"), _
                     lstReturnStatusType.Item("Unapproved Order"), _
                     lstReturnStatusType.Item("Rejected")

                Case Else
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Each call replaces dsOriginalInvoice with a new dataset, so no rows from an earlier search
    ''' remain. bRetailReturn decides which service search is used.
    ''' </summary>
    Private Sub SearchByInvoiceRefOrID(ByVal sInvoiceRef As String, ByVal iInvoiceID As Integer)
        Try

            ' Get the original invoice data
            dsOriginalInvoice = New DataSet
            If bRetailReturn = True Then
                dsOriginalInvoice.Merge(Common.oWS.SaleReturnSearchByInvoiceRefForRetail(sInvoiceRef, iInvoiceID, cSession.DealerCode))
            Else
                dsOriginalInvoice.Merge(Common.oWS.SaleReturnSearchByInvoiceRef(sInvoiceRef, iInvoiceID, cSession.DealerCode))
            End If

            ' Access the number of rows retrieved
            dtOriginalInvoice = dsOriginalInvoice.Tables("tblInvoiceSearch")

            ' The first matching row supplies the SaleOrderID to load. With no match, -1 is loaded
            ' instead. The not-found message and the clearing of the return only happen when a
            ' reference was typed, so a search by ID alone that finds nothing stays silent.
            If dtOriginalInvoice.Rows.Count > 0 Then
                ' Load the original sale order
                LoadOriginalSaleOrder(dtOriginalInvoice.Rows(0)("SaleOrderID"))
            Else
                LoadOriginalSaleOrder(-1)
                If sInvoiceRef.Length > 0 Then
                    MsgBox("The invoice you searched for is not found.", MsgBoxStyle.Information, "salestar connect")
                    ClearReturnOrder()
                End If
            End If

            ' Adding lineid to the original invoice table
            Dim dcLineID = New DataColumn
            ' LineID numbers the invoice rows 1..n in table order, so three rows get 1, 2 and 3.
            ' The column is made read-only only after numbering, because writing to a read-only
            ' column throws. It is added once per search because dtOriginalInvoice comes from a
            ' fresh dataset each time.
            With dcLineID
                .ReadOnly = False
                .ColumnName = "LineID"
                .DataType = Type.GetType("System.Int32")
                .DefaultValue = 0
            End With
            dtOriginalInvoice.Columns.Add(dcLineID)

            Dim iCounter As Int32 = 0
            For Each drLineID As DataRow In dtOriginalInvoice.Rows
                iCounter += 1
                drLineID("LineID") = iCounter
            Next
            dtOriginalInvoice.Columns("LineID").ReadOnly = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Turns the barcode into an invoice reference by taking the first tblBarCode row, then runs
    ''' the same invoice search as SearchByInvoiceRefOrID with invoice ID 0.
    ''' </summary>
    Private Sub SearchByBarcode(ByVal sBarcodeRef As String)
        Try
            Dim dsSearchBarcode As DataSet = New DataSet
            Dim sInvoiceRef As String = ""

            'get the original invoice data
            dsOriginalInvoice = New DataSet
            dsSearchBarcode.Merge(Common.oWS.SaleReturnSearchByBarCode(sBarcodeRef, cSession.DealerCode))
            If dsSearchBarcode.Tables("tblBarCode").Rows.Count > 0 Then sInvoiceRef = dsSearchBarcode.Tables("tblBarCode").Rows(0)("InvoiceReference").ToString
            ' When the barcode finds no reference, "-1" is sent instead of an empty string, so the
            ' invoice search still runs.
            If sInvoiceRef.Length = 0 Then sInvoiceRef = "-1"

            If bRetailReturn = True Then
                dsOriginalInvoice.Merge(Common.oWS.SaleReturnSearchByInvoiceRefForRetail(sInvoiceRef, 0, cSession.DealerCode))
            Else
                dsOriginalInvoice.Merge(Common.oWS.SaleReturnSearchByInvoiceRef(sInvoiceRef, 0, cSession.DealerCode))
            End If

            'access the number of rows retrieved
            dtOriginalInvoice = dsOriginalInvoice.Tables("tblInvoiceSearch")

            If dtOriginalInvoice.Rows.Count > 0 Then
                ' make the retrieved data available for viewings
                LoadOriginalSaleOrder(dtOriginalInvoice.Rows(0)("SaleOrderID"))
            Else
                ' Unlike the reference search, a miss here always shows the message and clears the
                ' return.
                LoadOriginalSaleOrder(-1)
                MsgBox("Barcode you searched was not found.", MsgBoxStyle.Information, "salestar connect")
                ClearReturnOrder()
            End If

            'adding lineid to the original invoice table
            Dim dcLineID = New DataColumn
            ' Same LineID numbering as in SearchByInvoiceRefOrID; the two blocks should stay in
            ' step.
            With dcLineID
                .ReadOnly = False
                .ColumnName = "LineID"
                .DataType = Type.GetType("System.Int32")
                .DefaultValue = 0
            End With
            dtOriginalInvoice.Columns.Add(dcLineID)

            Dim iCounter As Int32 = 0
            For Each drLineID As DataRow In dtOriginalInvoice.Rows
                iCounter += 1
                drLineID("LineID") = iCounter
            Next
            dtOriginalInvoice.Columns("LineID").ReadOnly = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Empties every table in dsReturnOrder except the one named like dtReturnOrder, so the return
    ''' header row survives. AcceptChanges after each Clear stops the removed rows from counting as
    ''' pending changes. String.Compare here is case-sensitive.
    ''' </summary>
    Private Function ClearReturnOrder()
        Try
            If IsNothing(dsReturnOrder) = False AndAlso dsReturnOrder.Tables.Count > 0 Then
                For Each dt As DataTable In dsReturnOrder.Tables
                    If String.Compare(dt.TableName, dtReturnOrder.TableName) <> 0 Then
                        dt.Clear()
                        dt.AcceptChanges()
                    End If
                Next
                dsReturnOrder.AcceptChanges()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Loads the full sale order for iSaleOrderID, including -1 after a failed search, and adds
    ''' working columns for return processing. The columns can be added on every call because the
    ''' dataset is created anew each time. A table missing from the service result makes Columns.Add
    ''' throw into the catch.
    ''' </summary>
    Private Function LoadOriginalSaleOrder(ByVal iSaleOrderID As Integer)
        Try
            dsOriginalSaleOrder = New DataSet
            dsOriginalSaleOrder.Merge(Common.oWS.SaleOrderDataList(iSaleOrderID, cSession.DealerCode))

            Dim dcReplacementComponentID As New DataColumn("ReplacementComponentID", Type.GetType("System.Int16"))
            dsOriginalSaleOrder.Tables("tblConnectionComponent").Columns.Add(dcReplacementComponentID)

            Dim dcReturnLocationID As New DataColumn("ReturnLocationID", Type.GetType("System.Int16"))
            dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Columns.Add(dcReturnLocationID)

            Dim dcReturnLocationName As New DataColumn("ReturnLocationName", Type.GetType("System.String"))
            dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Columns.Add(dcReturnLocationName)

            Dim dcReturnStatusID As New DataColumn("ReturnStatusID", Type.GetType("System.Int16"))
            dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Columns.Add(dcReturnStatusID)

            Dim dcDisconnectMsgResult As New DataColumn("DisconnectMsgResult", Type.GetType("System.Int16"))
            dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Columns.Add(dcDisconnectMsgResult)

            ' This shares the name "DisconnectMsgResult" with the column above, which is allowed
            ' because it goes on tblConnectionComponent, a different table.
            Dim dcDisconnectResult As New DataColumn("DisconnectMsgResult", Type.GetType("System.Int16"))
            dsOriginalSaleOrder.Tables("tblConnectionComponent").Columns.Add(dcDisconnectResult)

            Dim dcRANumber As New DataColumn("RANumber", Type.GetType("System.String"))
            dsOriginalSaleOrder.Tables("tblSaleOrderDetail").Columns.Add(dcRANumber)

            dtOriginalSaleOrder = dsOriginalSaleOrder.Tables("tblSaleOrder")
            dtOriginalSaleOrderDetail = dsOriginalSaleOrder.Tables("tblSaleOrderDetail")
            dtOriginalSaleOrderItem = dsOriginalSaleOrder.Tables("tblSaleOrderItem")
            dtOriginalSaleOrderVoucherItem = dsOriginalSaleOrder.Tables("tblSaleOrderVoucherItem")
            dtOriginalConnection = dsOriginalSaleOrder.Tables("tblConnection")
            dtOriginalConnectionComponent = dsOriginalSaleOrder.Tables("tblConnectionComponent")

            dtSaleOrderLayawayItem = dsOriginalSaleOrder.Tables("tblSaleOrderLayawayItems")

            ' With large stock, dtTrackableItem is pointed back at the cached table, replacing any
            ' copy made in PopulateLookups. Otherwise only this sale order's trackable items are
            ' fetched and merged into the cache, and dtTrackableItem then points at the cache.
            If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            Else
                cSession.dsCache.Merge(Common.oWS.TrackableItemList(0, 0, 0, 0, iSaleOrderID, True, cSession.DealerCode).Tables("tblTrackableItem"))
                Dim dsTrackable As New DataSet
                dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            End If
            ' Copies the channel, the VAT flag and the tax rule only when both an original sale
            ' and a return header exist, and the return's ChannelID is null or differs. For
            ' example, a null return channel and an original channel of 5 give ChannelID 5 and a
            ' "ChannelID = 5" lookup. If the channels already match, the VAT flag and tax rule are
            ' not refreshed.
            If Not IsNothing(dtOriginalSaleOrder) AndAlso dtOriginalSaleOrder.Rows.Count > 0 _
                 AndAlso Not IsNothing(dtReturnOrder) AndAlso dtReturnOrder.Rows.Count > 0 _
                  AndAlso (
           IsDBNull(dtReturnOrder.Rows(0)("ChannelID")) OrElse dtReturnOrder.Rows(0)("ChannelID") <> dtOriginalSaleOrder.Rows(0)("ChannelID")) Then
                dtReturnOrder.Rows(0)("ChannelID") = dtOriginalSaleOrder.Rows(0)("ChannelID")
                dtReturnOrder.Rows(0)("bWithoutVat") = IIf(IsDBNull(dtOriginalSaleOrder.Rows(0)("bWithoutVat")), False, dtOriginalSaleOrder.Rows(0)("bWithoutVat"))
                bExcludeVat = IIf(IsDBNull(dtOriginalSaleOrder.Rows(0)("bWithoutVat")), False, dtOriginalSaleOrder.Rows(0)("bWithoutVat"))
                Dim lrTaxRule() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & dtOriginalSaleOrder.Rows(0)("ChannelID"))
                If lrTaxRule.Length > 0 Then
                    ' A DBNull TaxRuleID falls back to 2. If the channel is not in the list,
                    ' TaxRuleID keeps its previous value.
                    TaxRuleID = IIf(IsDBNull(lrTaxRule(0)("TaxRuleID")), 2, lrTaxRule(0)("TaxRuleID"))

                End If
            End If

            ' Runs on every load, including the -1 load after a failed search.
            FetchRelevantActiveConnectionsAndComponents()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

#Region "Reject Order Code"
    ''' <summary>
    ''' Walks the grid rows and the CurrencyManager list in step by index i, so it relies on the
    ''' grid showing rows in binding-list order. Each row's Select cell starts editable. Each later
    ''' check can only lock cells, so when several checks apply, the last tooltip set is the one
    ''' shown.
    ''' </summary>
    Private Sub FormatSecondaryGridForReject()
        Try
            Dim i As Integer = -1
            Cursor = cSession.BusyMousePointer
            Dim CMprdcts As CurrencyManager = BindingContext(dgvSecondary.DataSource)
            Dim blItemspecialCode As Boolean
            Dim lsTrackableItemHasConfirmedReject() As DataRow
            Dim intConnectionId As Integer
            Dim intTrackableId As Integer
            Dim intSaleOrderDetailId As Integer
            Dim decRejectConfirmedQuantity As Integer
            Dim decSavedRejectConfirmedQuantity As Integer
            Dim currentRow As DataGridViewRow
            Dim currentCellSelect As DataGridViewCell
            Dim currentCellRejectAmout As DataGridViewCell

            For Each currentRow In dgvSecondary.Rows
                i += 1
                blItemspecialCode = Boolean.Parse(CType(CMprdcts.List.Item(i), DataRowView)("bIsIntangible").ToString)
                ' Val(x & "") turns DBNull or an empty value into 0, so rows with no trackable
                ' item or connection skip those branches. SaleorderdetailID is not passed through
                ' Val, so an empty value makes Integer.Parse throw and ends the loop in the catch.
                intTrackableId = Integer.Parse(Val(CType(CMprdcts.List.Item(i), DataRowView)("TrackableItemID") & "").ToString)
                intConnectionId = Integer.Parse(Val(CType(CMprdcts.List.Item(i), DataRowView)("ConnectionID") & "").ToString)
                intSaleOrderDetailId = Integer.Parse(CType(CMprdcts.List.Item(i), DataRowView)("SaleorderdetailID").ToString)
                decRejectConfirmedQuantity = Integer.Parse(Val(CType(CMprdcts.List.Item(i), DataRowView)("RejectConfirmedQty").ToString & ""))
                decSavedRejectConfirmedQuantity = Integer.Parse(Val(CType(CMprdcts.List.Item(i), DataRowView)("RejectedSaved").ToString & ""))
                currentCellSelect = currentRow.Cells("Select")
                currentCellRejectAmout = currentRow.Cells("RejectedQty")
                currentCellSelect.ReadOnly = False
                ' For a trackable item with a matching return line, the reject quantity is always
                ' locked. The Select cell is locked only when bRejectConfirmed is True, with
                ' DBNull treated as False.
                If intTrackableId > 0 Then
                    ' track able item
                    lsTrackableItemHasConfirmedReject = dtReturnOrderItem.Select("SaleorderdetailID = " & intSaleOrderDetailId & " and TrackableItemID = " & intTrackableId)
                    If lsTrackableItemHasConfirmedReject.Length > 0 Then
                        If IIf(IsDBNull(lsTrackableItemHasConfirmedReject(0)("bRejectConfirmed")), False, lsTrackableItemHasConfirmedReject(0)("bRejectConfirmed")) = True Then
                            ' rejected dont allow to undo
                            currentCellSelect.ReadOnly = True
                            currentCellSelect.ToolTipText = "Reject confirmed. unable to select this product."
                            currentCellRejectAmout.ReadOnly = True
                        Else
                            currentCellRejectAmout.ReadOnly = True
                        End If
                    End If
                Else
                    currentCellRejectAmout.ReadOnly = True
                    ' For a non-trackable line, the quantity is always locked. Select is locked
                    ' when the saved count equals the confirmed count: 2 and 2 lock, 1 and 2 stay
                    ' selectable, and two empty values (both 0) also lock.
                    If decSavedRejectConfirmedQuantity = decRejectConfirmedQuantity Then
                        ' reject confirmed dont allow to undo
                        currentCellSelect.ReadOnly = True
                        currentCellSelect.ToolTipText = "Reject confirmed. unable to select this product."
                    End If
                End If
                If blItemspecialCode Then
                    currentCellSelect.ReadOnly = True
                    currentCellRejectAmout.ReadOnly = True
                    currentCellSelect.ToolTipText = "This types of products unable to reject/undo reject. "
                End If
                ' A row whose connection has no open record (no null Disconnecteddate for that ID)
                ' in dtOriginalConnection has both cells locked.
                If intConnectionId > 0 Then
                    lsTrackableItemHasConfirmedReject = dtOriginalConnection.Select(" Disconnecteddate is null and ConnectionID = " & intConnectionId)
                    If lsTrackableItemHasConfirmedReject.Length = 0 Then
                        currentCellSelect.ReadOnly = True
                        currentCellRejectAmout.ReadOnly = True
                        currentCellSelect.ToolTipText = "Disconnected connection unable to reject/undo reject. "
                    End If
                End If
            Next
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#Region "View"
    ''' <summary>
    ''' Works out whether the return is complete. With no return header the result is incomplete
    ''' with status None. A DBNull IsRequirmentCompleted, or a status of Unapproved Order or
    ''' Rejected, also gives incomplete. Otherwise the stored flag is used.
    ''' </summary>
    Private Function PopulateReturnOrder()
        Try
            Dim blComplete As Boolean
            If dtReturnOrder.Rows.Count = 0 Then
                blComplete = False
                OrderStatusTypeID = lstReturnStatusType.Item("None")
            Else
                With dsReturnOrder.Tables("tblSaleOrder").Rows(0)
                    If IsDBNull(.Item("IsRequirmentCompleted")) Then
                        blComplete = False
                    ElseIf .Item("SaleOrderStatusID") = lstReturnStatusType.Item("Unapproved Order") Or .Item("SaleOrderStatusID") = lstReturnStatusType.Item("Rejected") Then
                        blComplete = False
                    Else
                        blComplete = .Item("IsRequirmentCompleted")
                    End If
                    chkSwap.Checked = IIf(IsDBNull(.Item("bSwapTrackableItem")), False, .Item("bSwapTrackableItem"))
                    OrderStatusTypeID = .Item("SaleOrderStatusID")
                End With
            End If

            ' Rejected and unapproved returns still show the complete text even though blComplete
            ' is False. For status 14 the label reads complete, while mblCurrentCompletionStatus
            ' stores False. With no return header the status is 0, so the label shows the
            ' incomplete text.
            If blComplete = False And (OrderStatusTypeID = lstReturnStatusType.Item("Rejected") Or OrderStatusTypeID = lstReturnStatusType.Item("Unapproved Order")) Then
                lblCompleteStatus.Text = mstrCompleteText
            Else
                lblCompleteStatus.Text = IIf(blComplete, mstrCompleteText, mstrIncompleteText)
            End If


            mblCurrentCompletionStatus = blComplete

            If dtOriginalInvoice.Rows.Count <> 0 Then
                Dim strInvoiceList As String = ""
                Dim strCurrentInvoice As String
                For Each drInvoice As DataRow In dtOriginalInvoice.Rows
                    ' The commas on both sides let Contains skip a reference that is already listed.
                    strCurrentInvoice = drInvoice("InvoiceReference").ToString + ","
                    If Not ("," + strInvoiceList.Trim).Contains("," + strCurrentInvoice) Then
                        strInvoiceList = " " + strInvoiceList + strCurrentInvoice
                    End If
                Next
                ' Worked through for references A, B, A: the list becomes "  A,B," because the
                ' second A is skipped. The Substring drops the trailing comma and Trim drops the
                ' leading spaces, giving "A,B".
                strInvoiceList = strInvoiceList.Substring(0, strInvoiceList.Length - 1)
                lblInvoiceRef.Text = strInvoiceList.Trim
                ' Date, salesperson, customer and channel come from the first invoice row only.
                ' The customer ID is kept in the header label's Tag.
                lblSaleDate.Text = Format(dtOriginalInvoice.Rows(0)("SaleDate"), "dd/MMM/yyyy")
                lblSalesPerson.Text = dtOriginalInvoice.Rows(0)("SaleEmployee")
                lnklblCustomer.Text = dtOriginalInvoice.Rows(0)("CustomerName")
                lblHeaderCustomer.Tag = dtOriginalInvoice.Rows(0)("CustomerID")
                lblChannel.Text = dtOriginalInvoice.Rows(0)("ChannelName")
            Else
                lblInvoiceRef.Text = ""
                lblSaleDate.Text = ""
                lblSalesPerson.Text = ""
                lnklblCustomer.Text = ""
                lblHeaderCustomer.Tag = Nothing
                lblChannel.Text = ""
            End If
            
            ' The navigation buttons, then the detail grid, then the returned or exchanged lists
            ' are refreshed in that order from the state set above.
            SetNavigationButton()

            PopulateReturnOrderDetails()
            PopulateReturnedOrExchanged()

            ' chkSwap shows the saved bSwapTrackableItem value from above but is always disabled
            ' on this path.
            chkSwap.Enabled = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
#End Region


End Class
