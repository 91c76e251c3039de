' Handles the grid and button events of a consumer return form. Ticking a return line's Select box
' can open a restock dialog, sets the line's RejectedQty and marks trackable items InStock.
' Clicking TrackableItemDetails searches by the item's number or ID instead. Save, Close, Cancel
' and Open drive the eMode state: Save() runs, then LoadReturnOrder(False) and
' PopulateLookups(False), and only then is the reloaded SaleOrderStatusID mapped to Edit, View or
' Start. Option Compare Text makes string comparisons here case-insensitive, including the checks
' on column names such as "Select".
Option Compare Text
Imports Guifreaks.NavigationBar
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.calritroService
Imports Calritro.PrintingModule
Imports Calritro.View.Common
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Linq

Partial Public Class frmConsumerReturn
    Inherits callarel.frmBase

#Region "Variables"


#End Region

#Region "Form Notification"
#End Region
#Region "Costumer Return Events"
    ''' <summary>
    ''' Reads the clicked row through the grid's CurrencyManager rather than the cell values. Select
    ''' clicks decide RejectedQty and whether it can be edited. TrackableItemDetails clicks launch a
    ''' search. Any exception ends in one critical message box.
    ''' </summary>
    Private Sub dgvSecondary_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSecondary.CellClick
        Try
            ' A click on the column header row has RowIndex -1, and there is no data row to read
            ' for it.
            If e.RowIndex < 0 Then Exit Sub
            Dim bChecked As Boolean
            Dim iOrderedQty As Integer
            Dim iOldQty As Integer
            Dim iOldReturnedQty As Integer
            Dim bIsIntangible As Boolean
            Dim iSaleOrderDetailID As Integer
            Dim iTrackableItemID As Integer
            Dim iProductID As Integer
            Dim bIsTrackable As Boolean
            Dim iLocationID As Integer
            Dim strLocationText As String
            Dim strTrackableItemDetails As String
            Dim strTrackableNumber As String
            Dim strProductCategory As String
            Dim strProductName As String
            Dim strProductCode As String
            Dim strStatus As String
            Dim reusableState As Integer
            Dim bs As CurrencyManager

            ' This runs before the column check, so even a row-header click (ColumnIndex -1)
            ' disables exchange for voucher products. It uses CurrentRow, not e.RowIndex, and
            ' takes the product type from the cached tblProduct row.
            If Me.IsVoucherMeAllowed Then
                Dim bsVoucher As CurrencyManager = CType(Me.BindingContext(Me.dgvSecondary.DataSource), CurrencyManager)

                Dim i = dgvSecondary.CurrentRow.Index
                Dim iSelProductID As Integer = CInt(CType(bsVoucher.List(i), DataRowView)("ProductID"))
                Dim rowSelectedProduct As DataRow() = dsCache.Tables("tblProduct").Select("ProductID = " & iSelProductID)
                Dim iPdtCatID As Integer = CInt(rowSelectedProduct(0)("ProductTypeId"))
                If iPdtCatID = CInt(calritroService.enumProductType.Voucher) Then btnExchangeReturned.Enabled = False

            End If
            If e.ColumnIndex < 0 Then Exit Sub

            ' Row values are loaded only for the two columns handled below. For any other column,
            ' bs stays Nothing and control falls through to Refresh and the RejectedQty selection.
            If Me.dgvSecondary.Columns(e.ColumnIndex).Name = "Select" Or Me.dgvSecondary.Columns(e.ColumnIndex).Name = "TrackableItemDetails" Then
                bs = CType(Me.BindingContext(Me.dgvSecondary.DataSource), CurrencyManager)

                iOrderedQty = Integer.Parse(CType(bs.List(e.RowIndex), DataRowView)("Quantity").ToString())
                ' Appending "" turns DBNull into "", and Val("") is 0, so a null
                ' RejectConfirmedQty or RejectedSaved parses as 0 instead of throwing.
                iOldReturnedQty = Integer.Parse(Val(CType(bs.List(e.RowIndex), DataRowView)("RejectConfirmedQty") & "").ToString())
                iOldQty = Integer.Parse(Val(CType(bs.List(e.RowIndex), DataRowView)("RejectedSaved") & "").ToString())

                bIsIntangible = Boolean.Parse(CType(bs.List(e.RowIndex), DataRowView)("bIsIntangible").ToString())
                iTrackableItemID = Integer.Parse(Val(CType(bs.List(e.RowIndex), DataRowView)("TrackableItemID") & "").ToString())
                iSaleOrderDetailID = Integer.Parse(CType(bs.List(e.RowIndex), DataRowView)("SaleorderdetailID").ToString())
                iProductID = Integer.Parse(CType(bs.List(e.RowIndex), DataRowView)("ProductID").ToString())
                ' A row counts as trackable only when it carries a positive TrackableItemID. Zero
                ' or null, read as 0 by Val, means untracked.
                bIsTrackable = CBool(IIf(iTrackableItemID > 0, True, False))
                iLocationID = Integer.Parse(Val(CType(bs.List(e.RowIndex), DataRowView)("LocationID").ToString() & ""))

                strTrackableItemDetails = CType(bs.List(e.RowIndex), DataRowView)("TrackableItemdetails").ToString & "".Trim
                strTrackableNumber = CType(bs.List(e.RowIndex), DataRowView)("TrackableNumber").ToString
                strProductName = CType(bs.List(e.RowIndex), DataRowView)("ProductName").ToString()
                strProductCode = CType(bs.List(e.RowIndex), DataRowView)("ProductCode").ToString
                strStatus = CType(bs.List(e.RowIndex), DataRowView)("Status").ToString
                strLocationText = CType(bs.List(e.RowIndex), DataRowView)("LocationText").ToString()
                strProductCategory = CType(bs.List(e.RowIndex), DataRowView)("ProductCategory").ToString()
            End If


            If Me.dgvSecondary.Columns(e.ColumnIndex).Name = "Select" Then

                bChecked = Boolean.Parse(Me.dgvSecondary(e.ColumnIndex, e.RowIndex).Value)
                ' Keeps the text after the first colon, up to 100 characters. If a comma follows,
                ' it cuts again before the comma. Example: "SN:123,ABC" becomes "123,ABC"; it has
                ' no further colon, so Mid starts at 1 with length 3, giving "123".
                If strTrackableItemDetails.Trim.Length > 0 Then
                    strTrackableItemDetails = Mid(strTrackableItemDetails, InStr(strTrackableItemDetails, ":", CompareMethod.Text) + 1, 100)
                    If InStr(strTrackableItemDetails, ",", CompareMethod.Text) - 1 > 0 Then
                        strTrackableItemDetails = Mid(strTrackableItemDetails, InStr(strTrackableItemDetails, ":", CompareMethod.Text) + 1, InStr(strTrackableItemDetails, ",", CompareMethod.Text) - 1)
                    End If
                End If
                If bChecked Then
                    If iTrackableItemID > 0 Then
                        ' bWithLargeStock is read as False when DBNull. When it is set, the item
                        ' may not be preloaded in dtTrackableItem, so it is fetched from the
                        ' service by ID and merged in before the lookup below.
                        If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True, False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                            'Checks if trackableitem detail is in dtrackableitemt
                            If dtTrackableItem.Select("TrackableItemID = " & iTrackableItemID).Length = 0 Then
                                Dim dsReturn As DataSet = oWS.ListWithNumber(iTrackableItemID, 0, 0, 0, cSession.DealerCode)
                                dtTrackableItem.Merge(dsReturn.Tables(0))
                            End If
                        End If
                        Dim rowTrackableItems As DataRow() = dtTrackableItem.Select("TrackableItemID = " & iTrackableItemID)
                        If rowTrackableItems.Length > 0 Then
                            ' The restock dialog opens only for items whose status is neither
                            ' InStock nor Sold. Items already in one of those states take the full
                            ' ordered quantity directly, in the Else branch.
                            If Not (rowTrackableItems(0)("ItemStatusID") = calritroService.enumTrackableItemStatus.InStock Or rowTrackableItems(0)("ItemStatusID") = calritroService.enumTrackableItemStatus.Sold) Then
                                ' The current status is passed to the dialog as TrackableStatus.
                                reusableState = rowTrackableItems(0)("ItemStatusID")
                                Dim frmRestock As New frmRestockItem
                                frmRestock.CalritroOwner = Me
                                frmRestock.StartPosition = FormStartPosition.CenterParent

                                frmRestock.ProductID = iProductID
                                frmRestock.IsTrackable = bIsTrackable
                                frmRestock.TrackableDetail = strTrackableItemDetails.Trim
                                frmRestock.TrackableStatus = reusableState
                                frmRestock.Location = iLocationID
                                ' On OK, the full ordered quantity is returned and locked. The
                                ' item status is then set to InStock both in dtTrackableItem and
                                ' in the session cache, after making sure the session cache holds
                                ' the row.
                                If frmRestock.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                                    Me.dgvSecondary("RejectedQty", e.RowIndex).Value = iOrderedQty
                                    Me.dgvSecondary("RejectedQty", e.RowIndex).ReadOnly = True
                                    'we need to update the trackable item here
                                    If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True, False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                                        'Checks if trackableitem detail is in the session cache
                                        If cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & iTrackableItemID).Length = 0 Then
                                            Dim dsReturn As DataSet = oWS.ListWithNumber(iTrackableItemID, 0, 0, 0, cSession.DealerCode)
                                            cSession.dsCache.Tables("tblTrackableItem").Merge(dsReturn.Tables(0))
                                        End If
                                    End If
                                    Dim rowToTrackableItemUpdate() As DataRow = cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID = " & iTrackableItemID)
                                    If rowToTrackableItemUpdate.Length > 0 Then

                                        rowTrackableItems(0)("ItemStatusID") = calritroService.enumTrackableItemStatus.InStock
                                        rowToTrackableItemUpdate(0)("ItemStatusID") = calritroService.enumTrackableItemStatus.InStock
                                        ' AcceptChanges marks the session cache rows unchanged, so
                                        ' the status edit is not left pending there.
                                        cSession.dsCache.Tables("tblTrackableItem").AcceptChanges()
                                    End If

                                Else
                                    ' If the dialog is cancelled, the tick is undone and the
                                    ' quantity stays locked.
                                    Me.dgvSecondary(e.ColumnIndex, e.RowIndex).Value = False
                                    Me.dgvSecondary("RejectedQty", e.RowIndex).ReadOnly = True

                                End If

                                frmRestock.Dispose()
                            Else
                                Me.dgvSecondary("RejectedQty", e.RowIndex).Value = iOrderedQty
                                Me.dgvSecondary("RejectedQty", e.RowIndex).ReadOnly = True
                            End If
                        End If
                    Else

                        ' For non-trackable lines the dialog gets reusableState with its default
                        ' of 0, since nothing assigns it on this path.
                        Dim frmRestock As New frmRestockItem

                        frmRestock.CalritroOwner = Me
                        frmRestock.StartPosition = FormStartPosition.CenterParent
                        frmRestock.ProductID = iProductID
                        frmRestock.IsTrackable = bIsTrackable
                        frmRestock.TrackableDetail = strTrackableItemDetails
                        frmRestock.TrackableStatus = reusableState
                        frmRestock.Location = iLocationID

                        ' On OK, RejectedQty is prefilled with the ordered quantity but left
                        ' editable, unlike the trackable paths, so a smaller quantity can be
                        ' entered.
                        If frmRestock.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            Me.dgvSecondary("RejectedQty", e.RowIndex).Value = iOrderedQty
                            Me.dgvSecondary("RejectedQty", e.RowIndex).ReadOnly = False
                        Else
                            Me.dgvSecondary(e.ColumnIndex, e.RowIndex).Value = False
                            Me.dgvSecondary("RejectedQty", e.RowIndex).ReadOnly = True
                        End If
                        frmRestock.Dispose()
                    End If
                Else

                    ' Unticking restores the quantity last saved for the line (RejectedSaved, 0
                    ' when null) and locks the cell.
                    Me.dgvSecondary("RejectedQty", e.RowIndex).Value = iOldQty
                    Me.dgvSecondary("RejectedQty", e.RowIndex).ReadOnly = True
                End If
            ElseIf Me.dgvSecondary.Columns(e.ColumnIndex).Name = "TrackableItemDetails" Then
                strTrackableItemDetails = CType(bs.List(e.RowIndex), DataRowView)("TrackableNumber").ToString

                ' String.Concat with "" turns Nothing into "". Only the text before the first
                ' comma is searched, so "111,222" searches "111", and "111" with no comma is used
                ' whole.
                If Not (String.Concat(strTrackableNumber, "") = "") Then
                    Dim nLoop As Integer = 0
                    If strTrackableNumber.Contains(",") Then
                        nLoop = strTrackableNumber.IndexOf(",", 0)
                    Else
                        nLoop = strTrackableNumber.Length
                    End If
                    Dim strTrackableNumberesult As String = strTrackableNumber.Substring(0, nLoop)
                    LoadSeachData(strTrackableNumberesult.ToString, 0)
                End If
                ' When there is no number but an item ID exists, the search runs by ID with an
                ' empty number.
                If String.Concat(strTrackableNumber, "") = "" And iTrackableItemID > 0 Then
                    LoadSeachData("", iTrackableItemID)
                End If

                ' In large-stock mode, makes sure dtTrackableItem holds this item, fetching and
                ' merging it from the service when it is missing.
                If iTrackableItemID > 0 Then
                    If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True, False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                        'Checks if trackableitem detail is in dtrackableitemt
                        If dtTrackableItem.Select("TrackableItemID = " & iTrackableItemID).Length = 0 Then
                            Dim dsReturn As DataSet = oWS.ListWithNumber(iTrackableItemID, 0, 0, 0, cSession.DealerCode)
                            dtTrackableItem.Merge(dsReturn.Tables(0))
                        End If
                    End If
                    Dim rowTrackableItems As DataRow() = dtTrackableItem.Select("TrackableItemID = " & iTrackableItemID)
                End If

            End If
            Me.dgvSecondary.Refresh()

            ' After every handled click, the RejectedQty cell of the clicked row is selected if
            ' visible, moving focus toward the quantity.
            If Me.dgvSecondary("RejectedQty", e.RowIndex).Visible = True Then Me.dgvSecondary("RejectedQty", e.RowIndex).Selected = True




        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Commits a Select checkbox edit as soon as it turns dirty, so the bound row gets the tick
    ''' without the user leaving the cell. Exceptions, such as a missing current cell, are
    ''' swallowed.
    ''' </summary>
    Private Sub dgvSecondary_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSecondary.CurrentCellDirtyStateChanged
        Try
            If Me.dgvSecondary.Columns(Me.dgvSecondary.CurrentCell.ColumnIndex).Name = "Select" Then
                Me.dgvSecondary.CommitEdit(DataGridViewDataErrorContexts.Commit)

            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Having a handler at all stops DataGridView from showing its default data-error dialog.
    ''' Leaving the body empty ignores such errors silently.
    ''' </summary>
    Private Sub dgvSecondary_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvSecondary.DataError


    End Sub
    ''' <summary>
    ''' Changes are ignored until blBindReady is set. In Start and View mode both undo and exchange
    ''' stay disabled. Otherwise ChooseUndoOptions gets the selected product row even when it is
    ''' Nothing, before the visibility and null checks.
    ''' </summary>
    Private Sub dgvSecondary_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSecondary.SelectionChanged
        Try

            If blBindReady = False Then Exit Sub
            If (eMode = enumMode.Start OrElse eMode = enumMode.View) Then
                btnUndoReturn.Enabled = False
                btnExchangeReturned.Enabled = False
                Exit Sub
            End If


            Dim rowSelectedProduct As DataRow = Me.GetSelectedProduct(Me.BindingContext, Me.dgvSecondary)
            ChooseUndoOptions(rowSelectedProduct)
            If btnExchangeReturned.Visible = False Then Exit Sub
            If IsNothing(rowSelectedProduct) = True Then Exit Sub
            ' Exchange is enabled only for products whose bIntangible is False.
            If CBool(rowSelectedProduct("bIntangible")) = True Then
                btnExchangeReturned.Enabled = False
            Else
                btnExchangeReturned.Enabled = True
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim iNewStatus As Integer

            ' An Add with no detail rows cannot be saved. The form drops back to Start mode
            ' instead of calling Save().
            If (eMode = enumMode.Add AndAlso (IsNothing(dtReturnOrderDetail) OrElse dtReturnOrderDetail.Rows.Count = 0)) Then
                MsgBox(strCannotProceed2, MsgBoxStyle.Information, "calritro connect")
                eMode = enumMode.Start
                Exit Sub
            End If

            bSaveIncomplete = True
            bRequirementComplete = False
            ' The order is reloaded from storage after a successful save, so the status read next
            ' is the saved one, not the in-memory one.
            If Save() Then
                LoadReturnOrder(False)
                PopulateLookups(False)

                If Not IsNothing(dsReturnOrder.Tables("tblSaleOrderDetail")) AndAlso _
                   dsReturnOrder.Tables("tblSaleOrderDetail").Rows.Count > 0 Then

                    iNewStatus = dsReturnOrder.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")

                    ' lstReturnStatusType maps status names to IDs. Incomplete, Unapproved,
                    ' Completed and Rejected orders stay editable, and any other status opens
                    ' read-only. An order with no detail rows returns to Start.
                    Select Case iNewStatus
                        Case lstReturnStatusType.Item("Incomplete Order"), _
                             lstReturnStatusType.Item("Unapproved Order"), _
                             lstReturnStatusType.Item("Completed Order"), _
                             lstReturnStatusType.Item("Rejected")
                            eMode = enumMode.Edit
                        Case Else
                            eMode = enumMode.View
                    End Select
                Else
                    eMode = enumMode.Start
                End If
                MsgBox("Successfuly Saved", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Resets the return context to a fresh standalone order: no order ID, no last opened order and
    ''' an empty trackable-update set. It then reruns the form's Load handler with Nothing
    ''' arguments. The resets come first, so the handler runs against the cleared fields.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try

            bSaveIncomplete = False
            dsTrackableItemUpdate = New DataSet
            meInitiationType = enumInitiationType.Standalone
            iReturnOrderID = Nothing
            mdrLastOpenedReturnOrder = Nothing
            frmConsumerReturn_Load(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Prompts to save pending changes before closing. reply starts as Yes, so when the order has
    ''' no detail rows, changes are saved without asking. Cancel, or a failed Save(), leaves the
    ''' form open.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim reply As MsgBoxResult
        Dim iStatus As Integer
        Try

            ' An Add with no details is demoted to Start before HasChanged is checked, the same
            ' test btnSave_Click uses.
            If (eMode = enumMode.Add AndAlso (IsNothing(dtReturnOrderDetail) OrElse dtReturnOrderDetail.Rows.Count = 0)) Then eMode = enumMode.Start

            If HasChanged() = True Then
                reply = MsgBoxResult.Yes
                If dsReturnOrder.Tables("tblSaleOrderDetail").Rows.Count > 0 Then

                    reply = MsgBox(TranslateText(GetResourceString("SaveChanges_msg"), "") & _
                                   ControlChars.Cr & ControlChars.Cr & TranslateText(GetResourceString("IncompleteOrderWarning_msg"), ""), _
                                    MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, "calritro connect")
                End If
                If reply = MsgBoxResult.Yes Then
                    bRequirementComplete = False
                    If Save() Then
                        LoadReturnOrder(False)
                        PopulateLookups(False)

                        If Not IsNothing(dsReturnOrder.Tables("tblSaleOrderDetail")) AndAlso _
                           dsReturnOrder.Tables("tblSaleOrderDetail").Rows.Count > 0 Then

                            ' The status is mapped to eMode the same way as in btnSave_Click,
                            ' after the same reload sequence.
                            iStatus = dsReturnOrder.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")

                            Select Case iStatus
                                Case lstReturnStatusType.Item("Incomplete Order"), _
                                     lstReturnStatusType.Item("Unapproved Order"), _
                                     lstReturnStatusType.Item("Completed Order"), _
                                     lstReturnStatusType.Item("Rejected")
                                    eMode = enumMode.Edit
                                Case Else
                                    eMode = enumMode.View
                            End Select
                        Else
                            eMode = enumMode.Start
                        End If

                        ' Closes only when Save succeeded.
                        Me.Close()
                    End If
                ElseIf reply = MsgBoxResult.No Then
                    Me.Close()
                ElseIf reply = MsgBoxResult.Cancel Then
                    Exit Sub
                End If

            Else
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the retail sale search modally and ignores its dialog result. LoadData then runs
    ''' either way and reloads only if a last opened order or connection IDs are set. The dialog is
    ''' disposed only after LoadData returns.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim frm As New frmSaleSearchForChannels(mCommon.SaleOrderChannel.Retail, True, False, bRetailReturn)
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
            bOpenSale = True

            LoadData()

            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Chooses the order ID, reloads the order and lookups, then sets eMode from the stored status.
    ''' Cancelled, dispatched (partial or full) and Completed orders are read-only, and every other
    ''' status is editable. SetNavigationButton runs even when nothing was loaded.
    ''' </summary>
    Public Sub LoadData()
        Dim iStatusID As Integer
        Try
            ' Or evaluates both sides, which is harmless here because neither side has side
            ' effects.
            If mdrLastOpenedReturnOrder IsNot Nothing Or iConnectionIDs IsNot Nothing Then
                If Not iConnectionIDs Is Nothing Then
                    ' The ID comes from ConnectionIDs(miCurrentElement) only when there are two or
                    ' more IDs. With exactly one, iReturnOrderID keeps whatever value it already
                    ' had.
                    If iConnectionIDs.Length > 1 Then iReturnOrderID = ConnectionIDs(miCurrentElement)
                Else
                    iReturnOrderID = mdrLastOpenedReturnOrder("SaleOrderID")
                End If

                LoadReturnOrder(False)
                PopulateLookups(False)

                ' Assumes the reloaded order has a tblSaleOrder row. If it is empty, the indexer
                ' throws and the message box reports it.
                iStatusID = dsReturnOrder.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")

                Select Case iStatusID
                    Case lstReturnStatusType("Cancelled"), _
                         lstReturnStatusType("Partially Dispatched"), _
                         lstReturnStatusType("Fully Dispatched"), _
                         lstReturnStatusType("Completed Order")
                        eMode = enumMode.View
                    Case Else
                        eMode = enumMode.Edit
                End Select
            End If

            SetNavigationButton()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    Private Sub btnStatusCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatusCancel.Click
        Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region
End Class
