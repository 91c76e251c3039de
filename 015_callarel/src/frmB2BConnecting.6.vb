' Builds and saves a sale order's connection map. LoadConenction filters dtConnection and draws
' one tree branch per connection, with child nodes for dates, numbers, references and the tariff,
' handset and sim card rows found in dtConnectionComponent. RemoveAllConnetRelatedChanges rolls
' back edits on connections with status 3, their components and commissions, and the sale order
' row, but keeps PAC number, phone number, user name and component links. Update sends the sale
' order and pending table changes to the web service, then reloads the tables. All three share the
' form's DataTables and mNotSaveConnectedList, which holds IDs of connections selected but not yet
' saved.
Option Compare Text
Imports System.Data.SqlClient
Imports Calritro.View.Common
Partial Public Class frmB2BConnecting
    Inherits callarel.frmBase


#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Clears and refills tvMap from dtConnection. NetworkID 0 means every network.
    ''' IsPendingConnections limits the list to status-2 rows and unsaved selections. Each
    ''' connection becomes a header node carrying a HeaderNodeInfo, with eight children, or nine
    ''' when a sim card is required. Each child carries a ChildNodeInfo that records the node type,
    ''' whether it can be edited, and the connection and component IDs. FormatNodeDisplay runs once,
    ''' after every header has been added.
    ''' </summary>
    Private Sub LoadConenction(ByVal NetworkID As Integer, ByVal IsPendingConnections As Boolean)

        Dim drConnection, drNewConnection As DataRow
        Dim intConnectionStatusID As mCommon.ConnectionStatus
        Dim blnNeedsNewSimCard As Boolean
        Dim intNotSavedConnectedIndex, intNextTree As Integer
        Dim mappingState As MappingStates
        Dim mNodeArray() As TreeNode
        Dim tvnChildNode As TreeNode
        Dim cni As ChildNodeInfo
        Dim hni As HeaderNodeInfo
        Dim enumIsEditable As Boolean
        Dim strConnectionStatus, strTreeHeading As String
        Dim drActionArray() As DataRow

        Try
            ' Only the first connection row sets the date picker, falling back to the current time
            ' when ActivatedDate is null. The picker is then locked against edits.
            If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then
                drNewConnection = dtConnection.Rows(0)
                dtpConnectionDate.Value = IIf(IsDBNull(drNewConnection.Item("ActivatedDate")), Date.Now, drNewConnection.Item("ActivatedDate"))
                dtpConnectionDate.Enabled = False
            End If

            tvMap.Nodes.Clear()
            tvMap.ImageList = imlActionImages
            tvMap.CheckBoxes = True
            ' With IsPendingConnections False, the middle clause reads "0 = 0" and lets every row
            ' through. With True it reads "1 = 0", so only status 2 or IDs in
            ' mNotSaveConnectedList pass. For example, NetworkID 0 and True give "( NetworkID = 0
            ' or 0 = 0 ) and ( 1 = 0 or ConnectionStatusID =2 or ConnectionID in (...)) and
            ' ConnectionStatusID <> 1". Status 1 rows are always left out.
            For Each drConnection In dtConnection.Select("( NetworkID = " & NetworkID & " or " & NetworkID & " = 0 )" & " and ( " & IIf(IsPendingConnections = True, 1, 0) & " = 0 or ConnectionStatusID =2 or ConnectionID in (" & GetIDListCommaSeperated(mNotSaveConnectedList) & ")) and ConnectionStatusID <> 1", Nothing, DataViewRowState.CurrentRows)
                intConnectionStatusID = drConnection("ConnectionStatusID")
                strConnectionStatus = IIf(IsDBNull(drConnection("ConnectionStatus")), "", drConnection("ConnectionStatus"))
                strTreeHeading = ""
                ' Heading starts as tariff/phone/user, e.g. "T/P/U". A state suffix is appended
                ' below, giving for example "T/P/U/Connected.".
                strTreeHeading = drConnection("TariffName") & "/" & drConnection("PhoneNumber") & "/" & drConnection("UserName")
                blnNeedsNewSimCard = Me.IsSimCardRequired(drConnection("ConnectionDefinitionID"))
                If blnNeedsNewSimCard Then
                    ' The array length must equal the number of children built below: 9 slots (0
                    ' to 8) with a sim card, otherwise 8. A slot left empty would make the
                    ' TreeNode constructor fail.
                    ReDim mNodeArray(8)
                Else
                    ReDim mNodeArray(7)
                End If
                ' Because of Option Compare Text, this comparison ignores case.
                If strConnectionStatus = "Selectedtoconnect" Then
                    Me.SelectedToConnectForImports(drConnection("ConnectionDefinitionID"), drConnection("ConnectionID"))
                End If

                ' List.Find returns the matching ID itself, not a position, or 0 when no element
                ' matches. The > 0 test below therefore means "this connection is in the unsaved
                ' list".
                intNotSavedConnectedIndex = mNotSaveConnectedList.Find(Function(intID As Integer) intID = CInt(drConnection("ConnectionID")))
                ' Three states follow. A pending row not yet selected is editable and NotSelected.
                ' A row in the unsaved list is editable and Selected. Every other row is read-only
                ' and NotToConnect, labelled Connected or Disconnected.
                If intConnectionStatusID = ConnectionStatus.PendingConnection AndAlso strConnectionStatus <> "Selectedtoconnect" Then
                    enumIsEditable = True
                    mappingState = MappingStates.NotSelected
                ElseIf intNotSavedConnectedIndex > 0 Then
                    enumIsEditable = True
                    mappingState = MappingStates.Selected
                    strTreeHeading = strTreeHeading & "/" & "Selected to connect."
                Else
                    enumIsEditable = False
                    mappingState = MappingStates.NotToConnect
                    If intConnectionStatusID = ConnectionStatus.Connected Then
                        strTreeHeading = strTreeHeading & "/" & "Connected."
                    Else
                        strTreeHeading = strTreeHeading & "/" & "Disconnected."
                    End If
                End If

                intNextTree = 0
                ' The first child shows the relevant date as day, abbreviated month and four-digit
                ' year. For an unselected pending row it stays blank and prompts a right click
                ' instead. It is the only child whose ChildNodeInfo carries the mapping state.
                mNodeArray(intNextTree) = New TreeNode
                cni = New ChildNodeInfo
                cni.NodeTypeID = 1
                cni.IsEditable = enumIsEditable
                cni.Status = mappingState
                cni.ConnectionID = drConnection("ConnectionID")
                mNodeArray(intNextTree).Tag = cni
                If mappingState = MappingStates.NotToConnect Then
                    If intConnectionStatusID = ConnectionStatus.Connected Then
                        mNodeArray(intNextTree).Text = "Connection Date:" & IIf(IsDBNull(drConnection("ActivatedDate")), "", Format(drConnection("ActivatedDate"), "dd MMM yyyy"))
                    Else
                        mNodeArray(intNextTree).Text = "Disconnected Date:" & IIf(IsDBNull(drConnection("DisconnectedDate")), "", Format(drConnection("DisconnectedDate"), "dd MMM yyyy"))
                    End If
                ElseIf mappingState = MappingStates.Selected Then
                    mNodeArray(intNextTree).Text = "Connection Date:" & IIf(IsDBNull(drConnection("ActivatedDate")), "", Format(drConnection("ActivatedDate"), "dd MMM yyyy"))
                Else
                    mNodeArray(intNextTree).Text = ""
                    mNodeArray(intNextTree).ToolTipText = "Right click to select to connect"
                End If
                ' Each child's image index equals its NodeTypeID, for example agreement reference
                ' 8 uses image 8. The header uses image 0.
                mNodeArray(intNextTree).SelectedImageIndex = 1
                mNodeArray(intNextTree).ImageIndex = 1
                intNextTree = intNextTree + 1

                mNodeArray(intNextTree) = New TreeNode
                cni = New ChildNodeInfo
                cni.NodeTypeID = 2
                cni.IsEditable = enumIsEditable
                cni.ConnectionID = drConnection("ConnectionID")
                mNodeArray(intNextTree).Tag = cni
                mNodeArray(intNextTree).ToolTipText = "Phone Number"
                mNodeArray(intNextTree).Text = drConnection("PhoneNumber") & ""
                mNodeArray(intNextTree).SelectedImageIndex = 2
                mNodeArray(intNextTree).ImageIndex = 2
                intNextTree = intNextTree + 1

                mNodeArray(intNextTree) = New TreeNode
                cni = New ChildNodeInfo
                cni.NodeTypeID = 3
                cni.IsEditable = enumIsEditable
                cni.ConnectionID = drConnection("ConnectionID")
                mNodeArray(intNextTree).Tag = cni
                mNodeArray(intNextTree).ToolTipText = "User Name"
                mNodeArray(intNextTree).Text = (drConnection("UserName") & "")
                mNodeArray(intNextTree).SelectedImageIndex = 3
                mNodeArray(intNextTree).ImageIndex = 3
                intNextTree = intNextTree + 1

                mNodeArray(intNextTree) = New TreeNode
                cni = New ChildNodeInfo
                cni.NodeTypeID = 4
                cni.IsEditable = enumIsEditable
                cni.ConnectionID = drConnection("ConnectionID")
                mNodeArray(intNextTree).Tag = cni
                mNodeArray(intNextTree).ToolTipText = "PAC Number"
                mNodeArray(intNextTree).Text = drConnection("PACNumber") & ""
                mNodeArray(intNextTree).SelectedImageIndex = 4
                mNodeArray(intNextTree).ImageIndex = 4
                intNextTree = intNextTree + 1
                ' agreement number
                mNodeArray(intNextTree) = New TreeNode
                cni = New ChildNodeInfo
                cni.NodeTypeID = 8
                cni.IsEditable = enumIsEditable
                cni.ConnectionID = drConnection("ConnectionID")
                mNodeArray(intNextTree).Tag = cni
                mNodeArray(intNextTree).ToolTipText = "Agreement reference"
                mNodeArray(intNextTree).Text = drConnection("Reference") & ""
                mNodeArray(intNextTree).SelectedImageIndex = 8
                mNodeArray(intNextTree).ImageIndex = 8
                intNextTree = intNextTree + 1

                mNodeArray(intNextTree) = New TreeNode
                cni = New ChildNodeInfo
                cni.NodeTypeID = 9
                cni.IsEditable = enumIsEditable
                cni.ConnectionID = drConnection("ConnectionID")
                mNodeArray(intNextTree).Tag = cni
                mNodeArray(intNextTree).ToolTipText = "Upgrade reference"
                mNodeArray(intNextTree).Text = drConnection("AlternativeReference") & ""
                mNodeArray(intNextTree).SelectedImageIndex = 9
                mNodeArray(intNextTree).ImageIndex = 9
                intNextTree = intNextTree + 1


                ' The tariff child takes the first current component row with ProductTypeID 2 or
                ' 3. With no such row, its IDs are zeroed and its text left blank.
                drActionArray = dtConnectionComponent.Select("(ProductTypeID =2 or ProductTypeID=3) and ConnectionID =" & drConnection("ConnectionID"), Nothing, DataViewRowState.CurrentRows)
                mNodeArray(intNextTree) = New TreeNode
                cni = New ChildNodeInfo
                cni.NodeTypeID = 5
                cni.IsEditable = enumIsEditable
                If Not drActionArray Is Nothing AndAlso drActionArray.Length > 0 Then
                    cni.ProductID = drActionArray(0).Item("ProductID")
                    cni.SaleOrderDetailID = drActionArray(0).Item("SaleOrderDetailID")
                    cni.ConnectionComponentID = drActionArray(0).Item("ConnectionComponentID")
                    mNodeArray(intNextTree).Text = drConnection("TariffName")
                Else
                    cni.ProductID = 0
                    cni.SaleOrderDetailID = 0
                    cni.TrackableItemID = 0
                    cni.ConnectionComponentID = 0
                    mNodeArray(intNextTree).Text = ""
                End If

                cni.ConnectionID = drConnection("ConnectionID")
                mNodeArray(intNextTree).Tag = cni
                mNodeArray(intNextTree).ToolTipText = "Tariff"
                mNodeArray(intNextTree).SelectedImageIndex = 5
                mNodeArray(intNextTree).ImageIndex = 5
                intNextTree = intNextTree + 1

                ' The handset child takes the first component with ProductTypeID 1. Its text is
                ' the handset name, " - ", then that component's TrackableInfo. A null
                ' TrackableItemID is stored as 0.
                drActionArray = dtConnectionComponent.Select("ProductTypeID =1 and ConnectionID =" & drConnection("ConnectionID"), Nothing, DataViewRowState.CurrentRows)
                mNodeArray(intNextTree) = New TreeNode
                cni = New ChildNodeInfo
                cni.NodeTypeID = 6
                cni.IsEditable = enumIsEditable
                If Not drActionArray Is Nothing AndAlso drActionArray.Length > 0 Then
                    cni.ProductID = drActionArray(0).Item("ProductID")
                    cni.SaleOrderDetailID = drActionArray(0).Item("SaleOrderDetailID")
                    cni.TrackableItemID = IIf(IsDBNull(drActionArray(0).Item("TrackableItemID")), 0, drActionArray(0).Item("TrackableItemID"))
                    cni.ConnectionComponentID = drActionArray(0).Item("ConnectionComponentID")
                    mNodeArray(intNextTree).Text = drConnection("HandsetName") & " - " & drActionArray(0).Item("TrackableInfo")
                Else
                    cni.ProductID = 0
                    cni.SaleOrderDetailID = 0
                    cni.TrackableItemID = 0
                    cni.ConnectionComponentID = 0
                    mNodeArray(intNextTree).Text = ""
                End If
                cni.ConnectionID = drConnection("ConnectionID")
                mNodeArray(intNextTree).Tag = cni
                mNodeArray(intNextTree).ToolTipText = "Handset"
                mNodeArray(intNextTree).SelectedImageIndex = 6
                mNodeArray(intNextTree).ImageIndex = 6
                intNextTree = intNextTree + 1

                ' The sim card child uses ProductTypeID 5 and fills the last slot, index 8. That
                ' is why no increment follows it.
                If blnNeedsNewSimCard Then
                    drActionArray = dtConnectionComponent.Select("ProductTypeID =5 and ConnectionID =" & drConnection("ConnectionID"), Nothing, DataViewRowState.CurrentRows)
                    mNodeArray(intNextTree) = New TreeNode
                    cni = New ChildNodeInfo
                    cni.NodeTypeID = 7
                    cni.IsEditable = enumIsEditable
                    If Not drActionArray Is Nothing AndAlso drActionArray.Length > 0 Then
                        cni.ProductID = drActionArray(0).Item("ProductID")
                        cni.SaleOrderDetailID = drActionArray(0).Item("SaleOrderDetailID")
                        cni.TrackableItemID = IIf(IsDBNull(drActionArray(0).Item("TrackableItemID")), 0, drActionArray(0).Item("TrackableItemID"))
                        cni.ConnectionComponentID = drActionArray(0).Item("ConnectionComponentID")
                        mNodeArray(intNextTree).Text = drConnection("SimCardName") & " - " & drActionArray(0).Item("TrackableInfo")
                    Else
                        cni.ProductID = 0
                        cni.SaleOrderDetailID = 0
                        cni.TrackableItemID = 0
                        cni.ConnectionComponentID = 0
                        mNodeArray(intNextTree).Text = ""
                    End If
                    cni.ConnectionID = drConnection("ConnectionID")
                    mNodeArray(intNextTree).Tag = cni
                    mNodeArray(intNextTree).ToolTipText = "Sim Card"
                    mNodeArray(intNextTree).SelectedImageIndex = 7
                    mNodeArray(intNextTree).ImageIndex = 7
                End If

                hni = New HeaderNodeInfo
                hni.ConnectionID = drConnection("ConnectionID")
                hni.ConnectionDefinitionID = drConnection.Item("ConnectionDefinitionID")
                hni.NetworkID = drConnection("NetworkID")
                ' Passing the filled array attaches all children at once under the header text
                ' built above.
                tvnChildNode = New TreeNode(strTreeHeading, mNodeArray)
                tvnChildNode.Tag = hni
                tvnChildNode.ImageIndex = 0
                tvnChildNode.SelectedImageIndex = 0
                tvMap.Nodes.Add(tvnChildNode)
            Next
            FormatNodeDisplay()
        Catch ex As Exception
            ' Any error stops the loop. Headers already added stay in tvMap, and FormatNodeDisplay
            ' is skipped.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' For each connection in ConnectionChanges with ConnectionStatusID 3, reverts the matching
    ''' dtConnection row and its component and commission rows to their original values. PAC number,
    ''' phone number, user name and component link values are captured first and written back, so
    ''' only those edits survive. Finally, the first sale order row is reverted and its two status
    ''' columns are reset from the form's current PacNumberStatus and SaleConnectionStatus.
    ''' </summary>
    Private Sub RemoveAllConnetRelatedChanges(ByVal ConnectionChanges As DataTable)
        Dim drSaleOrder As DataRow
        Dim intConnectionID, intSaleOrderDetailID, intTrackableItemID As Integer
        Dim drConnection, drConnecitonCopy As DataRow
        Dim strPACNumber, strPhoneNumber, strUserName As String
        Dim drConnectionComponentList() As DataRow
        Dim drConnectionComponent As DataRow
        Dim drConnectionComponentCommisisonList() As DataRow
        Dim drConnectionComponentCommissionable As DataRow
        Dim intNewPacNumberReceivedID, intOldPacNumberReceivedID, intNewConnectionCompleted, intOldConnectionCompleted As Integer

        Try
            If ConnectionChanges Is Nothing Then
                Exit Sub
            End If
            ' A Nothing table returns early above. An empty selection still falls through to the
            ' sale order reset below.
            For Each drConnection In ConnectionChanges.Select(" ConnectionStatusID = 3", Nothing, DataViewRowState.CurrentRows)
                intConnectionID = drConnection("ConnectionID")
                ' Takes the first dtConnection row with this ID. If there is none, indexing (0)
                ' throws and the Catch shows the message.
                drConnecitonCopy = dtConnection.Select(" ConnectionID =" & intConnectionID, Nothing, DataViewRowState.CurrentRows)(0)
                strPACNumber = drConnecitonCopy.Item("PACNumber") & ""
                strPhoneNumber = drConnecitonCopy.Item("PhoneNumber") & ""
                strUserName = drConnecitonCopy.Item("UserName") & ""

                ' RejectChanges restores the original values and drops the ID from the unsaved
                ' list. The three captured fields are then re-set only where they differ. For
                ' example, an edited PAC number is written back, which marks the row modified
                ' again and stamps UpdatedEmployeeID.
                drConnecitonCopy.RejectChanges()
                mNotSaveConnectedList.Remove(drConnecitonCopy("ConnectionID"))
                If Not strPACNumber = drConnecitonCopy.Item("PACNumber") & "" Then
                    drConnecitonCopy.Item("PACNumber") = strPACNumber
                    drConnecitonCopy.Item("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                End If
                If Not strPhoneNumber = drConnecitonCopy.Item("PhoneNumber") & "" Then
                    drConnecitonCopy.Item("PhoneNumber") = strPhoneNumber
                    drConnecitonCopy.Item("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                End If
                If Not strUserName = drConnecitonCopy.Item("UserName") & "" Then
                    drConnecitonCopy.Item("UserName") = strUserName
                    drConnecitonCopy.Item("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                End If
                ' Components get the same treatment for ConnectionID, SaleOrderDetailID and
                ' TrackableItemID, with null TrackableItemID treated as 0. Differences are stamped
                ' on the connection row's UpdatedEmployeeID, not the component's.
                drConnectionComponentList = dtConnectionComponent.Select(" ConnectionID =" & intConnectionID, Nothing, DataViewRowState.CurrentRows)
                For Each drConnectionComponent In drConnectionComponentList
                    intConnectionID = drConnectionComponent("ConnectionID")
                    intSaleOrderDetailID = drConnectionComponent("SaleOrderDetailID")
                    intTrackableItemID = IIf(IsDBNull(drConnectionComponent("TrackableItemID")), 0, drConnectionComponent("TrackableItemID"))

                    drConnectionComponent.RejectChanges()

                    If Not intConnectionID = drConnectionComponent("ConnectionID") Then
                        drConnectionComponent.Item("ConnectionID") = intConnectionID
                        drConnecitonCopy.Item("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                    End If
                    If Not intSaleOrderDetailID = drConnectionComponent("SaleOrderDetailID") Then
                        drConnectionComponent.Item("SaleOrderDetailID") = intSaleOrderDetailID
                        drConnecitonCopy.Item("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                    End If
                    If Not intTrackableItemID = IIf(IsDBNull(drConnectionComponent("TrackableItemID")), 0, drConnectionComponent("TrackableItemID")) Then
                        drConnectionComponent.Item("TrackableItemID") = intTrackableItemID
                        drConnecitonCopy.Item("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                    End If
                    ' Commission rows of each component are reverted outright, with no values
                    ' kept.
                    drConnectionComponentCommisisonList = dtConnectionComponentCommission.Select(" ConnectionComponentID =" & drConnectionComponent("ConnectionComponentID"), Nothing, DataViewRowState.CurrentRows)
                    If Not drConnectionComponentCommisisonList Is Nothing Then
                        For Each drConnectionComponentCommissionable In drConnectionComponentCommisisonList
                            drConnectionComponentCommissionable.RejectChanges()
                        Next
                    End If
                Next
            Next
            ' The sale order row is always reverted. A status column is set and UpdatedEmployeeID
            ' stamped only when the form's value differs from the original, with null read as 0.
            ' For example, original null with PacNumberStatus 2 writes 2.
            drSaleOrder = Me.dtSaleOrder.Rows(0)
            drSaleOrder.RejectChanges()
            intOldPacNumberReceivedID = IIf(IsDBNull(drSaleOrder("PacNumberReceivedID")), 0, drSaleOrder("PacNumberReceivedID"))
            intOldConnectionCompleted = IIf(IsDBNull(drSaleOrder("ConnectionCompletedID")), 0, drSaleOrder("ConnectionCompletedID"))

            intNewPacNumberReceivedID = CInt(Me.PacNumberStatus)
            intNewConnectionCompleted = CInt(Me.SaleConnectionStatus)
            If Not intNewPacNumberReceivedID = intOldPacNumberReceivedID Then
                drSaleOrder.Item("PacNumberReceivedID") = intNewPacNumberReceivedID
                drSaleOrder.Item("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
            End If
            If Not intNewConnectionCompleted = intOldConnectionCompleted Then
                drSaleOrder.Item("ConnectionCompletedID") = intNewConnectionCompleted
                drSaleOrder.Item("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Collects the sale order row and the pending changes of the related tables into one DataSet.
    ''' The compressed DataSet is sent to the web service, and the tables are rebuilt from a fresh
    ''' download. Nothing is sent, and no message appears, when the DataSet holds no changes or
    ''' blnIsAdmin ends up True.
    ''' </summary>
    Private Sub Update()
        Dim dsUpdate, dsNew As DataSet
        Dim bytData() As Byte
        Dim blnIsAdmin As Boolean
        Dim intOldSiteID, intOldSaleOrderID As Integer
        Try
            dsUpdate = New DataSet
            ' The sale order and site IDs are read from the first sale order row before anything
            ' is cleared. They address both service calls.
            intOldSaleOrderID = dtSaleOrder.Rows(0).Item("SaleOrderID")
            intOldSiteID = dtSaleOrder.Rows(0).Item("SiteID")
            ' The whole sale order table is merged, not just its changes, so the sale order row
            ' always travels with the update.
            dsUpdate.Merge(dtSaleOrder)
            If Not dtSaleOrderDetail.GetChanges Is Nothing Then dsUpdate.Merge(dtSaleOrderDetail.GetChanges)
            If Not dtSaleOrderItem.GetChanges Is Nothing Then dsUpdate.Merge(dtSaleOrderItem.GetChanges)

            If Not dtConnection.GetChanges() Is Nothing Then dsUpdate.Merge(dtConnection.GetChanges)
            If Not dtConnectionComponent.GetChanges() Is Nothing Then
                dsUpdate.Merge(dtConnectionComponent.GetChanges)
                ' When only components changed, the whole connection table is added so their
                ' connection rows go along with them.
                If dtConnection.GetChanges Is Nothing Then dsUpdate.Merge(dtConnection)
            End If
            If Not dtConnectionComponentCommission.GetChanges() Is Nothing Then dsUpdate.Merge(dtConnectionComponentCommission.GetChanges)
            If Not dtDespatch.GetChanges Is Nothing Then dsUpdate.Merge(dtDespatch.GetChanges)
            If Not dtDespatchDetail.GetChanges Is Nothing Then dsUpdate.Merge(dtDespatchDetail.GetChanges)

            blnIsAdmin = False
            ' blnIsAdmin ends True only when permission 1069 is granted and the owner form is a
            ' frmSaleBase. In that case the save block below is skipped.
            blnIsAdmin = EmployeeAccessPermited(1069, False)
            If Not TypeOf CalritroOwner Is frmSaleBase Then
                blnIsAdmin = False
            End If
            If Not blnIsAdmin Then
                If Not dsUpdate.GetChanges Is Nothing Then
                    bytData = IIf(dsUpdate Is Nothing, Nothing, mCommon.CompressDataset(dsUpdate))
                    ' Both service calls finish before any local table is cleared. If either call
                    ' throws, local data and pending changes remain untouched.
                    Common.oWS.SaleOrderSaveByte(bytData, intOldSiteID, False, cSession.DealerCode)
                    dsNew = Common.oWS.SaleOrderDataList(intOldSaleOrderID, cSession.DealerCode)

                    ' Sale order and connection tables are emptied and refilled from the
                    ' downloaded tables by name, and the unsaved-selection list is reset. Despatch
                    ' tables are not reloaded; their changes are just accepted as saved.
                    dtSaleOrder.Clear()
                    dtSaleOrderDetail.Clear()
                    dtSaleOrderItem.Clear()
                    dtConnection.Clear()
                    dtConnectionComponent.Clear()
                    dtConnectionComponentCommission.Clear()
                    mNotSaveConnectedList.Clear()
                    dtDespatch.AcceptChanges()
                    dtDespatchDetail.AcceptChanges()
                    dtSaleOrder.Merge(dsNew.Tables("tblSaleOrder"))
                    dtSaleOrderDetail.Merge(dsNew.Tables("tblSaleOrderDetail"))
                    dtSaleOrderItem.Merge(dsNew.Tables("tblSaleOrderItem"))
                    dtConnection.Merge(dsNew.Tables("tblConnection"))
                    dtConnectionComponent.Merge(dsNew.Tables("tblConnectionComponent"))
                    dtConnectionComponentCommission.Merge(dsNew.Tables("tblConnectionComponentCommission"))
                    MsgBox(GetResourceString("FreeTextInv_SaveSuccess"), MsgBoxStyle.Information, "calritro connect")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
