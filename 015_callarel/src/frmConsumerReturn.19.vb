' Handles two parts of the consumer-return form. The first carries connection components from the
' original sale into the return data. The second rejects returned items or undoes those rejects.
' The component methods read and extend the shared tables dtOriginalConnectionComponent and
' dtOriginalConnection, loading missing rows from the web service on demand. The reject path runs
' from one click handler that serves both buttons, through ValidateReject, which stops at the
' first failing check, to SaveRejects, which posts signed quantities and inventory changes and
' then reloads the order. Option Compare Text makes string comparisons here case-insensitive,
' including the check on the sender button's name.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmConsumerReturn
    Inherits frmBase

#Region "MemberVariable"




#End Region

#Region "Component Connect and soldWithTradeIn"

    ''' <summary>
    ''' Adds to dsReturn's tblConnectionComponent every original connection component that belongs
    ''' to a current return detail row and is not yet in that table. A component belongs to a detail
    ''' row when its ReturnOrderDetailID equals the detail row's SaleOrderDetailID. Exceptions,
    ''' including a missing tblConnectionComponent, end in a message box and are not passed on.
    ''' </summary>
    Private Sub SendOriginalConnectionComponents(ByRef dsReturn As DataSet)
        Try


            Dim drSelToChk(), drSelToChkOrgCon(), drSelComponent() As DataRow
            Dim dtClonedOrgConnectionComp As DataTable
            Dim Condition As String
            Dim ConditionCollection As String
            Dim dtConnectionComp As DataTable
            Dim dtClonedConnectionComp As DataTable
            Dim drlist, drListOrgCon As DataRow

            dtConnectionComp = dsReturn.Tables("tblConnectionComponent")
            ConditionCollection = ""
            ' Only CurrentRows are checked, so detail rows deleted from the return are ignored;
            ' with none left, nothing is merged.
            drSelToChk = dtReturnOrderDetail.Select("", "", DataViewRowState.CurrentRows)
            If drSelToChk.Length = 0 Then Exit Sub
            For Each drlist In drSelToChk
                drSelToChkOrgCon = dtOriginalConnectionComponent.Select("ReturnOrderDetailID = " & drlist("SaleOrderDetailID").ToString())
                If drSelToChkOrgCon.Length > 0 Then
                    For Each drListOrgCon In drSelToChkOrgCon
                        ' Components already present in dsReturn are skipped. The rest are joined
                        ' with OR into one filter, e.g. IDs 7 and 9 give "ConnectionComponentID=7
                        ' OR ConnectionComponentID=9". A component reached twice only repeats a
                        ' clause, which leaves the filter's result the same.
                        Condition = "ConnectionComponentID=" + drListOrgCon("ConnectionComponentID").ToString()
                        drSelComponent = dtConnectionComp.Select(Condition)
                        If drSelComponent.Length = 0 Then
                            If ConditionCollection.Length = 0 Then
                                ConditionCollection = Condition
                            Else
                                ConditionCollection &= " OR " & Condition
                            End If
                        End If
                    Next
                End If
            Next
            If ConditionCollection.Length = 0 Then Exit Sub

            ' The filter is set on the shared table's DefaultView and stays there after this
            ' method returns, so any later use of that DefaultView sees only these components.
            dtOriginalConnectionComponent.DefaultView.RowFilter = ConditionCollection
            If (dtOriginalConnectionComponent.DefaultView.Count = 0) Then Exit Sub

            ' ToTable builds a separate table. AcceptChanges then marks its rows Unchanged, so
            ' Merge adds them to dsReturn as Unchanged rows rather than Added ones.
            dtClonedOrgConnectionComp = dtOriginalConnectionComponent.DefaultView.ToTable
            dtClonedConnectionComp = dtClonedOrgConnectionComp.Copy
            dtClonedConnectionComp.AcceptChanges()
            dsReturn.Merge(dtClonedConnectionComp)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure each connection referenced by an original component is present in
    ''' dtOriginalConnection. It then adds the active components of every connection whose status is
    ''' not 4 or 10, unless the original or the return component table already holds them. New rows
    ''' are accepted at once, so later GetChanges calls do not report them.
    ''' </summary>
    Private Sub FetchRelevantActiveConnectionsAndComponents()

        Try
            Dim DrSel(), DrCon As DataRow
            Dim DrSelCon() As DataRow
            Dim dsForCon As DataSet
            Dim dsConComp As DataSet
            Dim iCon As Integer
            Dim condition As String
            Dim DrForCon(), DrOfCon As DataRow
            Dim wsCredentialSelected As Calritro.View.Common.ws.cCalritroAuthentication
            Dim wsCredential As Calritro.View.Common.ws.cCalritroAuthentication
            Dim Drtemp, drNewComponent As DataRow
            Dim dc As DataColumn


            If dtOriginalConnectionComponent.Rows.Count = 0 Then Exit Sub
            iCon = 0
            ' Rows are sorted by ConnectionID and iCon holds the last ID handled, so each distinct
            ' connection is looked up once. Because iCon starts at 0, a ConnectionID of 0 is never
            ' looked up.
            For Each DrCon In dtOriginalConnectionComponent.Select("", "ConnectionID", DataViewRowState.CurrentRows)
                If DrCon("ConnectionID") <> iCon Then
                    DrSelCon = dtOriginalConnection.Select("ConnectionID=" & DrCon("ConnectionID").ToString(), "", DataViewRowState.CurrentRows)
                    If DrSelCon.Length = 0 Then
                        ' dsForCon is created only when the first missing connection is found,
                        ' which is why it is checked for Nothing before the merge below.
                        If IsNothing(dsForCon) Then dsForCon = New DataSet
                        wsCredentialSelected = New Calritro.View.Common.ws.cCalritroAuthentication
                        wsCredentialSelected.UserName = cSession.UserName
                        wsCredentialSelected.Password = cSession.Password
                        ' Session credentials are placed on the shared service object before each
                        ' service call.
                        Common.oWS.cCalritroAuthenticationValue = wsCredentialSelected
                        dsForCon.Merge(Common.oWS.ConnectionListByConnectionID(0, DrCon("ConnectionID"), cSession.DealerCode))
                    End If
                    iCon = DrCon("ConnectionID")
                End If
            Next
            ' Only the table named like dtOriginalConnection is taken from the fetched data; any
            ' other tables the service returns are left out.
            If Not IsNothing(dsForCon) AndAlso Not IsNothing(dsForCon.Tables(dtOriginalConnection.TableName)) AndAlso dsForCon.Tables(dtOriginalConnection.TableName).Rows.Count > 0 Then
                dtOriginalConnection.Merge(dsForCon.Tables(dtOriginalConnection.TableName).Copy)
                dtOriginalConnection.AcceptChanges()
            End If
            If dtOriginalConnection.Rows.Count = 0 Then Exit Sub

            'code to fetch and merge relevant active component
            For Each DrOfCon In dtOriginalConnection.Select("ConnectionStatusID <> 4 AND ConnectionStatusID <> 10", "", DataViewRowState.CurrentRows)

                wsCredential = New Calritro.View.Common.ws.cCalritroAuthentication
                wsCredential.UserName = cSession.UserName
                wsCredential.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = wsCredential
                dsConComp = Common.oWS.ConnectionComponentList(DrOfCon("ConnectionID"), cSession.DealerCode)
                ' Only rows with bActive = 1 are used. The service's component table must carry
                ' the same name as dtOriginalConnectionComponent.
                DrForCon = dsConComp.Tables(dtOriginalConnectionComponent.TableName).Select("bActive = 1", "ConnectionComponentID", DataViewRowState.CurrentRows)
                If DrForCon.Length > 0 Then
                    For Each Drtemp In DrForCon
                        condition = "ConnectionComponentID = " & Drtemp("ConnectionComponentID")
                        DrSel = dtOriginalConnectionComponent.Select(condition)
                        If DrSel.Length > 0 Then
                            Continue For
                        End If
                        ' A component already in the return component table is skipped as well, so
                        ' a component that has moved into the return is not added again as an
                        ' original.
                        DrSel = dtReturnConnectionComponent.Select(condition)
                        If DrSel.Length > 0 Then
                            Continue For
                        End If
                        drNewComponent = dtOriginalConnectionComponent.NewRow
                        ' Each column is filled from the service's component row when that table
                        ' has the column. Otherwise it comes from the connection row when
                        ' dtOriginalConnection has the column. Columns found in neither keep their
                        ' defaults.
                        For Each dc In dtOriginalConnectionComponent.Columns
                            If Not IsNothing(dsConComp.Tables(dtOriginalConnectionComponent.TableName).Columns(dc.ColumnName)) Then
                                drNewComponent(dc.ColumnName) = Drtemp(dc.ColumnName)
                            ElseIf Not IsNothing(dtOriginalConnection.Columns(dc.ColumnName)) Then
                                drNewComponent(dc.ColumnName) = DrOfCon(dc.ColumnName)
                            End If
                        Next
                        dtOriginalConnectionComponent.Rows.Add(drNewComponent)
                        dtOriginalConnectionComponent.AcceptChanges()
                    Next
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Finds the inventory audit header for the sale order that records the given trackable item
    ''' with NewStatusID 3. It returns the header with the highest InventoryAuditID, or Nothing when
    ''' none matches or an error occurs.
    ''' </summary>
    Public Shared Function FindSoldTrackableItemLocation(ByVal SoldSaleOrderID As Integer, ByVal TrackableItemID As Integer) As DataRow
        Dim DrSel() As DataRow
        Dim condition, AuditID As String
        Dim ReturnInventoryAuditDrSel() As DataRow
        Dim dsInventoryAudit As DataSet
        Dim drInventoryAudit As DataRow
        Try

            AuditID = ""
            dsInventoryAudit = Common.oWS.InventoryAuditList(0, 6, SoldSaleOrderID, cSession.DealerCode)

            If Not IsNothing(dsInventoryAudit.Tables("tblInventoryAuditDetail")) Then
                condition = "TrackableItemID = " & TrackableItemID.ToString()
                DrSel = dsInventoryAudit.Tables("tblInventoryAuditDetail").Select(condition)

                ' The item's detail rows supply its audit IDs. For example, IDs 12 and 15 build
                ' "(NewStatusID = 3) AND (InventoryAuditID = 12 OR InventoryAuditID = 15)". The
                ' descending sort then returns audit 15's header if it has status 3, and otherwise
                ' audit 12's.
                If DrSel.Length > 0 Then
                    For Each drInventoryAudit In DrSel
                        condition = "InventoryAuditID = " & drInventoryAudit("InventoryAuditID").ToString()
                        If AuditID.Length = 0 Then
                            AuditID = condition
                        Else
                            AuditID &= " OR " & condition

                        End If
                    Next
                    condition = "(NewStatusID = 3) AND (" & AuditID & ")"

                    ' If tblInventoryAudit is absent while detail rows exist, this Select throws
                    ' and the catch returns Nothing.
                    ReturnInventoryAuditDrSel = dsInventoryAudit.Tables("tblInventoryAudit").Select(condition, "InventoryAuditID DESC")
                    If ReturnInventoryAuditDrSel.Length > 0 Then
                        Return ReturnInventoryAuditDrSel(0)
                    End If
                End If
            End If

            Return Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return Nothing
        End Try
    End Function

#End Region


#Region "Return Reject"

    ''' <summary>
    ''' Checks the selected grid rows before a reject (IsunDo False) or an undo (IsunDo True). It
    ''' shows one message and returns False at the first rule that fails; True lets SaveRejects go
    ''' ahead. The rules run in a fixed order: something is selected, there is something to reject
    ''' or undo, no reject exceeds the returned quantity, the connection status allows it (reject
    ''' only), rejected is not below confirmed, and the stock is there (reject only).
    ''' </summary>
    Private Function ValidateReject(Optional ByVal IsunDo As Boolean = False) As Boolean
        Try

            Dim drDtl() As DataRow
            Dim drSaleDtl() As DataRow
            Dim drLoop As DataRow
            Dim drSale() As DataRow
            Dim dt As DataTable
            Dim i As Integer
            Dim iFlag As Boolean
            Dim sMessage As String
            Dim sConnectionMessage As String
            Dim drDetail As DataRow
            Dim drtest As DataRow
            Dim iSiteID As Integer
            Dim bEstimateValueConversionError As Integer
            Dim buffer As Byte()
            Dim drTrackable() As DataRow
            Dim drInventory As DataRow

            Dim availableQty, ProductID As Integer


            ' The grid must be bound to a DataView. The checks read its underlying table, but only
            ' rows with Select = 1 take part.
            dt = CType(dgvSecondary.DataSource, DataView).Table
            drDtl = dt.Select("Select = 1 ")
            If drDtl.Length = 0 Then
                MsgBox("Unable to find product to " & IIf(IsunDo, "Undo Reject", "Reject") & ".", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            If Not IsunDo Then
                ' For a reject, a row whose RejectedQty equals RejectedSaved has nothing new to
                ' reject. For an undo, a row with RejectedSaved 0 has nothing saved to take back.
                drDtl = dt.Select("Select = 1 and RejectedQty - RejectedSaved = 0")
                If drDtl.Length > 0 Then
                    MsgBox("Some seleced items do not have Quantity to reject.", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            Else
                drDtl = dt.Select("Select = 1 and RejectedSaved = 0")
                If drDtl.Length > 0 Then
                    MsgBox("Some seleced items do not have Quantity to undo reject.", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            End If

            drDtl = dt.Select("Select = 1 and RejectedQty > Quantity ")
            If drDtl.Length > 0 Then
                MsgBox("Unable to reject quantity more than return quantity.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            iFlag = False
            i = 0
            sConnectionMessage = "Following products  are not belong to connected connection." & vbNewLine & "Unable to reject." & vbNewLine & vbNewLine
            If Not IsunDo Then
                '---------Added code to validate belong to connection
                drDtl = dt.Select("Select = 1 ")
                For Each drtest In drDtl
                    ' A selected item linked to an original connection component can be rejected
                    ' only if that connection's ConnectionStatusID is 3 or 4. Items with no
                    ' component link pass. Every failing product is listed in one message.
                    drSaleDtl = dtOriginalConnectionComponent.Select("ReturnorderdetailID = " & drtest("saleorderdetailID"))
                    If drSaleDtl.Length > 0 Then
                        ' The connection row is expected in dtOriginalConnection, which
                        ' FetchRelevantActiveConnectionsAndComponents tries to fill for each
                        ' component's connection. If the row is absent, this line throws and the
                        ' catch returns False.
                        drSale = dtOriginalConnection.Select("ConnectionID = " & drSaleDtl(0)("ConnectionID"))

                        If Not (drSale(0)("ConnectionStatusID") = 3 _
                                OrElse drSale(0)("ConnectionStatusID") = 4) Then
                            sConnectionMessage = sConnectionMessage & "" & drtest("ProductName") & vbNewLine
                            iFlag = True
                        End If
                    End If
                Next
            End If
            If iFlag Then
                MsgBox(sConnectionMessage, MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            iFlag = False
            ' Rows whose RejectedQty has fallen below the amount already confirmed are listed
            ' together with that confirmed quantity.
            drDtl = dt.Select("Select = 1 and RejectedQty < RejectConfirmedQty")
            sMessage = "Rejected quantity exceed the Reject confirmed quantity for following product(s)" & vbNewLine & vbNewLine
            For Each drDetail In drDtl
                sMessage = sMessage & "" & drDetail("ProductName") & "-" & drDetail("RejectConfirmedQty") & "" & vbNewLine

                iFlag = True
            Next

            If iFlag Then
                MsgBox(sMessage, MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            If Not IsunDo Then
                '-----------Added Code to get Site ID of returnOrder and get the inventory of that site
                iSiteID = dtOriginalSaleOrder.Rows(0)("SiteID")
                cSession.dsCache.Tables("tblInventory").Clear()
                buffer = Common.oWS.InventoryByteList(iSiteID, 0, cSession.DealerCode)
                cSession.dsCache.Merge(DecompressDataSet(buffer, bEstimateValueConversionError))
                drDtl = dt.Select("Select = 1 ")
                iFlag = False
                sMessage = "Following products are not in in-stock " & vbNewLine & vbNewLine

                For Each drLoop In drDtl

                    availableQty = 0
                    ProductID = drLoop("ProductID")


                    ' Joining the value with an empty string before Val turns DBNull or a blank
                    ' into 0, so those rows take the quantity branch.
                    If Val(drLoop("TrackableItemID") & "") > 0 Then
                        ' When the company's bWithLargeStock is set (DBNull counts as False), an
                        ' item missing from dtTrackableItem is fetched first. When it is not set,
                        ' only items already loaded are checked.
                        If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                            If dtTrackableItem.Select("TrackableItemID = " & drLoop("TrackableItemID")).Length = 0 Then

                                Dim dsForItem As DataSet
                                dsForItem = Common.oWS.ListWithNumber(drLoop("TrackableItemID"), 0, 0, 0, cSession.DealerCode)
                                dtTrackableItem.Merge(dsForItem.Tables(0))
                            End If
                        End If


                        drTrackable = dtTrackableItem.Select("TrackableItemID = " & drLoop("TrackableItemID"))

                        ' A trackable item passes when its ItemStatusID is 1, and also when it is
                        ' not found at all.
                        If drTrackable.Length > 0 Then
                            If drTrackable(0)("ItemStatusID") <> 1 Then
                                sMessage = sMessage & "" & drLoop("ProductName") & "" & vbNewLine

                                iFlag = True
                            End If
                        End If


                    Else
                        ' A product with no inventory row at the site counts as 0 available.
                        If cSession.dsCache.Tables("tblInventory").Select("SiteID =" & iSiteID & " and ProductID =" & ProductID).Length > 0 Then
                            drInventory = cSession.dsCache.Tables("tblInventory").Select("SiteID =" & iSiteID & " and ProductID =" & ProductID)(0)
                            availableQty = drInventory("AvailableQtyForSale")

                        End If

                        ' Only the amount not yet confirmed has to be in stock. RejectedQty 5 with
                        ' 2 confirmed needs 3, so AvailableQtyForSale 2 fails and 3 passes.
                        If availableQty < (Val(drLoop("RejectedQty") & "")) - (Val(drLoop("RejectConfirmedQty") & "")) Then
                            sMessage = sMessage & "" & drLoop("ProductName") & "" & vbNewLine

                            iFlag = True
                        End If

                    End If


                Next drLoop

                If iFlag Then
                    MsgBox(sMessage, MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Serves both buttons. The sender's Name chooses reject or undo, and the same mode is passed
    ''' to ValidateReject and SaveRejects so both agree.
    ''' </summary>
    Private Sub btnRejectReturns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoRejectReturns.Click, btnRejectReturns.Click
        Try

            Dim bReturnValue As Boolean
            If CType(sender, Button).Name = "btnRejectReturns" Then
                bReturnValue = ValidateReject()
                If bReturnValue Then SaveRejects()
            Else
                bReturnValue = ValidateReject(True)
                If bReturnValue Then SaveRejects(True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Sends each selected grid row's reject change to the service and reserves or releases
    ''' inventory per row through InventoryReserve. It then saves pending inventory audit changes,
    ''' reloads the order and sets eMode from the order's status.
    ''' </summary>
    Private Sub SaveRejects(Optional ByVal IsUndo As Boolean = False)
        Try


            Dim iSave As Integer
            Dim dgvRows As DataGridViewRow
            Dim sSaleOrderDetailID As Integer
            Dim sSaleOrderID As Integer
            Dim sRejectReturnItemQty As Integer
            Dim sRejectSavedQty As Integer
            Dim iRejectCnfm As Integer
            Dim sSelect As Boolean
            Dim LColTrackableItem As Double
            Dim iTrackableItem As Integer
            Dim dtSaveData As DataTable
            Dim drSaveData As DataRow
            Dim ProductID As Integer
            Dim cmSec As CurrencyManager
            Dim dsinventoryAudit As DataSet
            Dim dsRejectUndo As DataSet
            Dim dsConfirmReject As DataSet

            If dtReturnOrderDetail Is Nothing Then Exit Sub
            If dtReturnOrderDetail.Rows.Count = 0 Then Exit Sub
            iSave = -1

            ' The CurrencyManager's List is read with the same index as the grid row, so grid rows
            ' and list items must be in the same order.
            cmSec = CType(MyBase.BindingContext(dgvSecondary.DataSource), CurrencyManager)


            dtSaveData = New DataTable("tblSavedData")
            dtSaveData.Columns.Add(New DataColumn("SaleorderdetailID", Type.GetType("System.Int32")))
            dtSaveData.Columns.Add(New DataColumn("RejectedQty", Type.GetType("System.Int32")))
            dtSaveData.Columns.Add(New DataColumn("TrackableItemID", Type.GetType("System.Int32")))
            dtSaveData.Columns.Add(New DataColumn("bRejectReturnITEM", Type.GetType("System.Boolean")))


            ' iSave starts at -1 and is raised first, so the first grid row uses index 0.
            For Each dgvRows In dgvSecondary.Rows
                iSave = iSave + 1
                sSelect = Boolean.Parse(dgvSecondary("Select", iSave).Value)
                If sSelect Then
                    sSaleOrderDetailID = Integer.Parse(CType(cmSec.List.Item(iSave), DataRowView)("SaleorderdetailID").ToString)
                    sSaleOrderID = Integer.Parse(CType(cmSec.List.Item(iSave), DataRowView)("SaleorderID").ToString)
                    sRejectReturnItemQty = Integer.Parse(CType(cmSec.List.Item(iSave), DataRowView)("RejectedQty").ToString)
                    ' Val turns a blank RejectedSaved or RejectConfirmedQty into 0 before parsing.
                    sRejectSavedQty = Integer.Parse(Val(CType(cmSec.List.Item(iSave), DataRowView)("RejectedSaved").ToString & ""))
                    iRejectCnfm = Integer.Parse(Val(CType(cmSec.List.Item(iSave), DataRowView)("RejectConfirmedQty").ToString & ""))
                    LColTrackableItem = Val(CType(cmSec.List.Item(iSave), DataRowView)("TrackableItemID") & "")
                    iTrackableItem = Integer.Parse(LColTrackableItem.ToString)
                    ProductID = Integer.Parse(CType(cmSec.List.Item(iSave), DataRowView)("ProductID").ToString)

                    drSaveData = dtSaveData.NewRow
                    dtSaveData.Rows.Add(drSaveData)
                    drSaveData("SaleorderdetailID") = sSaleOrderDetailID
                    ' A reject sends the part not yet confirmed, e.g. RejectedQty 5 with 2
                    ' confirmed sends 3. An undo sends the saved quantity negated, e.g. 4 becomes
                    ' -4, with bRejectReturnITEM False.
                    drSaveData("RejectedQty") = IIf(IsUndo, sRejectSavedQty * -1, sRejectReturnItemQty - iRejectCnfm)
                    drSaveData("TrackableItemID") = iTrackableItem
                    drSaveData("bRejectReturnITEM") = IIf(IsUndo, False, True)

                    ' For a reject, inventory is reserved with the not-yet-confirmed amount sent
                    ' above. For an undo, the saved quantity is passed.
                    InventoryReserve(ProductID, IIf(IsUndo, sRejectSavedQty, sRejectReturnItemQty - iRejectCnfm), sSaleOrderID, iTrackableItem, IsUndo)
                End If
            Next
            ' Pending changes from the three inventory tables are gathered into one DataSet;
            ' tables with no changes are left out.
            dsinventoryAudit = New DataSet
            If Not dtInventoryClone.GetChanges() Is Nothing Then dsinventoryAudit.Merge(dtInventoryClone.GetChanges())
            If Not dtInventoryAuditUpdate.GetChanges() Is Nothing Then dsinventoryAudit.Merge(dtInventoryAuditUpdate.GetChanges())
            If Not dtInventoryAuditDetailUpdate.GetChanges() Is Nothing Then dsinventoryAudit.Merge(dtInventoryAuditDetailUpdate.GetChanges())
            Me.Cursor = cSession.BusyMousePointer
            dsConfirmReject = New DataSet
            dsConfirmReject.Merge(dtSaveData)
            ' The reject update is sent first. The inventory save is made only when there are
            ' inventory changes to send.
            dsRejectUndo = Common.oWS.ReturnRejectUpdate(dsConfirmReject, cSession.DealerCode)

            If Not dsinventoryAudit.GetChanges() Is Nothing Then dsRejectUndo = Common.oWS.SaleOrderSave(dsinventoryAudit, cSession.LogedInSiteID, False, cSession.DealerCode)

            Me.Cursor = cSession.NormalMousePointer
            MsgBox("Successfully updated", MsgBoxStyle.Information, "calritro connect")
            ' The cursor is normal while the success message is shown, then busy again while the
            ' order and lookups reload.
            Me.Cursor = cSession.BusyMousePointer
            LoadReturnOrder(False)
            PopulateLookups(False)
            ' After the reload, an order with detail rows opens in Edit for the four listed
            ' statuses and in View for any other status. An order without detail rows goes back to
            ' Start.
            If Not IsNothing(dsReturnOrder.Tables("tblSaleOrderDetail")) AndAlso dsReturnOrder.Tables("tblSaleOrderDetail").Rows.Count > 0 Then
                Dim iSaleOrderStatus As Integer = dsReturnOrder.Tables("tblSaleOrder").Rows(0)("SaleOrderStatusID")
                Select Case iSaleOrderStatus
                    Case lstReturnStatusType("Incomplete Order"), lstReturnStatusType("Unapproved Order"), lstReturnStatusType("Completed Order"), lstReturnStatusType("Rejected")
                        eMode = enumMode.Edit
                    Case Else
                        eMode = enumMode.View
                End Select
            Else
                eMode = enumMode.Start
            End If
            Me.Cursor = cSession.NormalMousePointer

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


#End Region


End Class
