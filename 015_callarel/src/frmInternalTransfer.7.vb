' Moves selected trackable products between locations, statuses and bin containers on the
' internal-transfer form, and stages every change in the form's member DataSets before making one
' web-service call. RestockTrackableItems walks the selected trackable rows. For each one it
' writes an audit header, retargets the matching tracked units, and posts paired minus and plus
' quantity rows to the inventory table and, when bin-bulk is on, to the container table. It then
' checks the removable quantity and queues an allocation row. The member DataSets are reset with
' AcceptChanges at the start, so GetChanges later returns only what this call added, and those
' change sets are sent together at the end, two of them compressed. Option Compare Text makes the
' string comparisons here case-insensitive, including the empty-string tests on bin values.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmInternalTransfer
    Inherits frmBase

#Region "functions"

#Region "2010"

    ''' <summary>
    ''' Returns True after the batch is sent, or False, without sending anything, as soon as
    ''' CheckRemovableQty rejects an item's quantity. The processed rows come from the first table
    ''' of dsProducts, which must carry bIsSelect, bTrackable, ProductID, LocationID, NewLocation,
    ''' ItemStatusID, NewItemStatusID, ContainerID, NewBinBulk and TranferQuantity.
    ''' </summary>
    Private Function RestockTrackableItems(ByVal dsProducts As DataSet, ByVal drSelected() As DataRow) As Boolean
        Try

            Dim dsUpdate As New DataSet
            Dim dsUpdateInventoryContainer As New DataSet

            ' Clearing pending changes first means the GetChanges calls further down hold only
            ' rows added in this call; without it, rows still pending from earlier work would be
            ' included in what is sent.
            mdsInventoryContainer.AcceptChanges()
            mdsInventory.AcceptChanges()

            Dim byteInventoryAudit As Byte()
            Dim bytetblTrackableItem As Byte()
            Dim dsTrackableItemUpdate As DataSet

            Dim dsAudtiUpdate As New DataSet
            ' Same reset for the audit DataSet, so the audit change set sent at the end holds only
            ' this call's headers and details.
            mdsInventoryAudit.AcceptChanges()
            dsAudtiUpdate = mdsInventoryAudit.Clone

            ' Temporary audit keys count down from -1, so the first item gets -1 and the second
            ' -2. Each key links one audit header to its detail rows before stored IDs exist.
            Dim iInventoryAuditID As Integer
            iInventoryAuditID = 0

            Dim dsAllocateSaleClone As DataSet
            ' Schema-only copy that gathers one allocation row per processed item; it is sent
            ' whole rather than through GetChanges.
            dsAllocateSaleClone = mdsAllocateSale.Clone()

            ' Only rows that are both ticked and trackable are processed. With none, the loop is
            ' skipped and the call at the end still runs, with dsTrackableItemUpdate left as
            ' Nothing.
            For Each dritem As DataRow In dsProducts.Tables(0).Select("bIsSelect=True And bTrackable=True")


                Dim drAudit As DataRow

                iInventoryAuditID = iInventoryAuditID - 1

                ' -1 marks "no value" here. The old values go in active_ActiveLocationID,
                ' active_nActiveStatusID and active_nContainerID, and the effective new values in
                ' active_nActiveLocationID, active_nNewStatusID and active_nNewContainerID.
                Dim active_nActiveStatusID As Integer = -1
                Dim active_nNewStatusID As Integer = -1
                Dim active_ActiveLocationID As Integer = -1
                Dim active_nActiveLocationID As Integer = -1
                Dim active_nNewContainerID As Integer = -1
                Dim active_nContainerID As Integer = -1

                active_ActiveLocationID = CInt(dritem("LocationID"))
                ' A NewLocation of 0, or one equal to the current location, means no move, so the
                ' effective location stays the old one. LocationID 5 with NewLocation 0 or 5 gives
                ' 5, and with NewLocation 7 gives 7.
                If (Not dritem("NewLocation") = dritem("LocationID") AndAlso Not dritem("NewLocation") = 0) Then
                    active_nActiveLocationID = CInt(dritem("NewLocation"))
                Else
                    active_nActiveLocationID = active_ActiveLocationID
                End If
                active_nActiveStatusID = CInt(dritem("ItemStatusID"))
                ' Likewise, a NewItemStatusID of 0 or equal to the current status keeps the
                ' current status as the effective one.
                If (Not dritem("NewItemStatusID") = dritem("ItemStatusID") AndAlso Not dritem("NewItemStatusID") = 0) Then
                    active_nNewStatusID = CInt(dritem("NewItemStatusID"))
                Else
                    active_nNewStatusID = active_nActiveStatusID
                End If

                ' A null or zero ContainerID means the item is in no container and is held as -1.
                If (IsDBNull(dritem("ContainerID")) = False AndAlso Not dritem("ContainerID") = 0) Then
                    active_nContainerID = dritem("ContainerID")
                Else
                    active_nContainerID = -1
                End If

                ' Null bin values become the empty string through ToString and are compared as 0.
                ' ContainerID 3 with NewBinBulk null differ, so the new container is -1, leaving
                ' the container. Both null compare equal and keep the old value, here -1.
                ' ContainerID null with NewBinBulk 4 gives 4.
                If Not IIf(dritem("NewBinBulk").ToString = "", 0, dritem("NewBinBulk")) = IIf(dritem("ContainerID").ToString = "", 0, dritem("ContainerID")) Then
                    active_nNewContainerID = IIf(IsDBNull(dritem("NewBinBulk")) = False AndAlso Not dritem("NewBinBulk") = 0, dritem("NewBinBulk"), -1)
                Else
                    active_nNewContainerID = active_nContainerID
                End If

                ' One audit header per item records old and new container, location and status;
                ' where a value does not change, the old and new columns carry the same value.
                drAudit = mdsInventoryAudit.Tables("tblInventoryAudit").NewRow()
                With drAudit
                    .Item("ObjectTypeID") = 21
                    .Item("ObjectID") = 0
                    .Item("EventDate") = Now
                    ' Original and destination site are both the logged-in site, so every transfer
                    ' written here stays within one site.
                    .Item("OriginalSiteID") = cSession.LogedInSiteID
                    .Item("DestinationSiteID") = cSession.LogedInSiteID
                    .Item("EmployeeID") = cSession.LogedInEmployeeID
                    .Item("Note") = ""
                    .Item("ProductID") = dritem("ProductID")
                    .Item("Quantity") = dritem("TranferQuantity")
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    ' Unless the item moves into a different real container, a -1 container is
                    ' written as 0 in both container columns.
                    If (active_nNewContainerID <> -1 AndAlso active_nNewContainerID <> active_nContainerID) Then
                        .Item("OriginalContainerID") = active_nContainerID
                        .Item("DestinationContainerID") = active_nNewContainerID
                    Else
                        .Item("OriginalContainerID") = IIf(active_nContainerID = -1, 0, active_nContainerID)
                        .Item("DestinationContainerID") = IIf(active_nNewContainerID = -1, 0, active_nNewContainerID)
                    End If

                    ' Without a location move, the original and destination location are both the
                    ' old location.
                    If (active_nActiveLocationID <> -1 AndAlso active_nActiveLocationID <> active_ActiveLocationID) Then
                        .Item("OriginalLocationID") = active_ActiveLocationID
                        .Item("DestinationLocationID") = active_nActiveLocationID
                    Else
                        .Item("OriginalLocationID") = active_ActiveLocationID
                        .Item("DestinationLocationID") = active_ActiveLocationID
                    End If


                    'change StatusID
                    If (active_nNewStatusID <> -1 AndAlso active_nNewStatusID <> active_nActiveStatusID) Then
                        ' The status pair follows the same rule: old and new differ only when a
                        ' real status change was asked for.
                        .Item("OldStatusID") = active_nActiveStatusID
                        .Item("NewStatusID") = active_nNewStatusID
                    Else
                        .Item("OldStatusID") = active_nActiveStatusID
                        .Item("NewStatusID") = active_nActiveStatusID
                    End If

                    ' This temporary key ties the header to the detail rows added below for each
                    ' moved unit.
                    .Item("TempInventoryAuditID") = iInventoryAuditID

                End With
                mdsInventoryAudit.Tables("tblInventoryAudit").Rows.Add(drAudit)

                ' Finds the tracked units still at the item's old location, status and container.
                ' A null ContainerID is matched with "is null", since there is no value to compare
                ' with "=".
                Dim drTrackableItem() As DataRow = mdsTrackableItemClone.Tables("tblTrackableItem").Select("ProductID=" & dritem("ProductID") & " And LocationID=" & active_ActiveLocationID & " And ItemStatusID=" & active_nActiveStatusID & " And ContainerID" & IIf(IsDBNull(dritem("ContainerID")), " is null", "=" & dritem("ContainerID") & ""))

                ' With no matching units, no unit is changed and no detail rows are written, but
                ' the quantity rows below are still posted.
                If drTrackableItem.Length > 0 Then

                    For Each dr As DataRow In drTrackableItem

                        With dr
                            ' Each field is rewritten only when its value really changes, so an
                            ' unchanged field keeps the unit's current value.
                            If (active_nActiveLocationID <> -1 AndAlso active_nActiveLocationID <> active_ActiveLocationID) Then
                                .Item("LocationID") = active_nActiveLocationID
                            End If
                            If (active_nNewStatusID <> -1 AndAlso active_nNewStatusID <> active_nActiveStatusID) Then
                                .Item("ItemStatusID") = active_nNewStatusID
                            End If

                            ' The container changes when at least one side is a real container and
                            ' the two differ. A new value of -1 empties the column with DBNull.
                            If (active_nNewContainerID <> -1 OrElse active_nContainerID <> -1) AndAlso (active_nNewContainerID <> active_nContainerID) Then
                                .Item("ContainerID") = IIf(active_nNewContainerID = -1, DBNull.Value, active_nNewContainerID)
                            End If

                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        End With

                        Dim drTrackItmAd As DataRow
                        ' Each moved unit gets a detail row carrying the temporary audit key,
                        ' which links it to this item's audit header.
                        drTrackItmAd = mdsInventoryAudit.Tables("tblInventoryAuditDetail").NewRow()
                        With drTrackItmAd
                            .Item("TrackableItemID") = dr.Item("TrackableItemID")
                            .Item("InventoryAuditID") = iInventoryAuditID
                        End With
                        mdsInventoryAudit.Tables("tblInventoryAuditDetail").Rows.Add(drTrackItmAd)

                    Next
                End If


                ' For a location move, a minus row at the old location and a plus row at the new
                ' one leave the product's total unchanged. For TranferQuantity 5, status 1 and new
                ' location 7, the rows carry QTYInStock -5 at the old location and +5 at location
                ' 7.
                If (active_nActiveLocationID <> -1 AndAlso active_nActiveLocationID <> active_ActiveLocationID) Then
                    Dim drInventory As DataRow = mdsInventory.Tables("tblInventory").NewRow()
                    'Deduct old location
                    With drInventory
                        .Item("SiteID") = cSession.LogedInSiteID
                        .Item("LocationID") = active_ActiveLocationID
                        .Item("ProductID") = dritem("ProductID")
                        ' Statuses 1 and 2 share QTYInStock, 6 maps to QTYReturnPool, 9 to
                        ' QTYlostPool and 16 to QtyRepairPool; any other status leaves every
                        ' quantity column of the row unset.
                        Select Case active_nActiveStatusID
                            Case 1, 2
                                .Item("QTYInStock") = dritem("TranferQuantity") * -1
                            Case 6
                                .Item("QTYReturnPool") = dritem("TranferQuantity") * -1
                            Case 9
                                .Item("QTYlostPool") = dritem("TranferQuantity") * -1
                            Case 16
                                .Item("QtyRepairPool") = dritem("TranferQuantity") * -1
                        End Select

                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    End With
                    ' The minus row is added before the plus row is built, so both sit in the
                    ' pending inventory changes.
                    mdsInventory.Tables("tblInventory").Rows.Add(drInventory)
                    'Add new location
                    Dim drInventory2 As DataRow = mdsInventory.Tables("tblInventory").NewRow()

                    With drInventory2
                        .Item("SiteID") = cSession.LogedInSiteID
                        .Item("LocationID") = active_nActiveLocationID
                        .Item("ProductID") = dritem("ProductID")

                        ' The plus row uses the new status's column when the status changes, and
                        ' the old status's column otherwise. This side maps only 1, 2, 6 and 9.
                        If active_nNewStatusID <> active_nActiveStatusID AndAlso active_nNewStatusID <> 0 Then
                            Select Case active_nNewStatusID
                                Case 1, 2
                                    .Item("QTYInStock") = dritem("TranferQuantity")
                                Case 6
                                    .Item("QTYReturnPool") = dritem("TranferQuantity")
                                Case 9
                                    .Item("QTYlostPool") = dritem("TranferQuantity")
                            End Select
                        Else
                            Select Case active_nActiveStatusID
                                Case 1, 2
                                    .Item("QTYInStock") = dritem("TranferQuantity")
                                Case 6
                                    .Item("QTYReturnPool") = dritem("TranferQuantity")
                                Case 9
                                    .Item("QTYlostPool") = dritem("TranferQuantity")
                            End Select
                        End If
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    End With

                    mdsInventory.Tables("tblInventory").Rows.Add(drInventory2)

                ElseIf active_nNewStatusID <> -1 AndAlso active_nNewStatusID <> active_nActiveStatusID Then

                    ' For a status change without a move, one row at the old location holds both
                    ' the minus for the old status and the plus for the new one. When both
                    ' statuses map to the same column, the second write wins: status 1 to 2 with
                    ' quantity 5 sets QTYInStock to -5, then 5.
                    Dim drInventory As DataRow = mdsInventory.Tables("tblInventory").NewRow()

                    With drInventory
                        .Item("SiteID") = cSession.LogedInSiteID
                        .Item("LocationID") = active_ActiveLocationID
                        .Item("ProductID") = dritem("ProductID")

                        Select Case active_nActiveStatusID
                            Case 1, 2
                                .Item("QTYInStock") = dritem("TranferQuantity") * -1
                            Case 6
                                .Item("QTYReturnPool") = dritem("TranferQuantity") * -1
                            Case 9
                                .Item("QTYlostPool") = dritem("TranferQuantity") * -1
                            Case 16
                                .Item("QtyRepairPool") = dritem("TranferQuantity") * -1
                        End Select

                        Select Case active_nNewStatusID
                            Case 1, 2
                                .Item("QTYInStock") = dritem("TranferQuantity")
                            Case 6
                                .Item("QTYReturnPool") = dritem("TranferQuantity")
                            Case 9
                                .Item("QTYlostPool") = dritem("TranferQuantity")
                        End Select

                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                    End With

                    mdsInventory.Tables("tblInventory").Rows.Add(drInventory)

                End If
                ' Container totals are kept only when bin-bulk is active. The three branches
                ' mirror the inventory rows above but also carry ContainerID, with -1 written as
                ' DBNull.
                If mbBinBulkActive Then
                    If (active_nActiveLocationID <> -1 AndAlso active_nActiveLocationID <> active_ActiveLocationID) Then

                        ' For a location move, the minus row takes the old container at the old
                        ' location, and the plus row takes the new container at the new location.
                        Dim drInventoryContainer As DataRow = mdsInventoryContainer.Tables("tblInventoryContainer").NewRow()

                        'Deduct old location
                        With drInventoryContainer
                            .Item("SiteID") = cSession.LogedInSiteID
                            .Item("LocationID") = active_ActiveLocationID
                            .Item("ProductID") = dritem("ProductID")
                            .Item("ContainerID") = IIf(active_nContainerID = -1, DBNull.Value, active_nContainerID)
                            Select Case active_nActiveStatusID
                                Case 1, 2
                                    .Item("QTYInStock") = dritem("TranferQuantity") * -1
                                Case 6
                                    .Item("QTYReturnPool") = dritem("TranferQuantity") * -1
                                Case 9
                                    .Item("QTYlostPool") = dritem("TranferQuantity") * -1
                                Case 16
                                    .Item("QtyRepairPool") = dritem("TranferQuantity") * -1
                            End Select

                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID

                        End With

                        mdsInventoryContainer.Tables("tblInventoryContainer").Rows.Add(drInventoryContainer)

                        'Add new location
                        Dim drInventoryContainer2 As DataRow = mdsInventoryContainer.Tables("tblInventoryContainer").NewRow()

                        With drInventoryContainer2
                            .Item("SiteID") = cSession.LogedInSiteID
                            .Item("LocationID") = active_nActiveLocationID
                            .Item("ProductID") = dritem("ProductID")
                            .Item("ContainerID") = IIf(active_nNewContainerID = -1, DBNull.Value, active_nNewContainerID)
                            ' The plus row picks its status column by the same rule as the
                            ' inventory plus row, so container and inventory totals move in the
                            ' same columns.
                            If active_nNewStatusID <> active_nActiveStatusID AndAlso active_nNewStatusID <> 0 Then
                                Select Case active_nNewStatusID
                                    Case 1, 2
                                        .Item("QTYInStock") = dritem("TranferQuantity")
                                    Case 6
                                        .Item("QTYReturnPool") = dritem("TranferQuantity")
                                    Case 9
                                        .Item("QTYlostPool") = dritem("TranferQuantity")
                                End Select
                            Else
                                Select Case active_nActiveStatusID
                                    Case 1, 2
                                        .Item("QTYInStock") = dritem("TranferQuantity")
                                    Case 6
                                        .Item("QTYReturnPool") = dritem("TranferQuantity")
                                    Case 9
                                        .Item("QTYlostPool") = dritem("TranferQuantity")
                                End Select
                            End If

                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End With

                        mdsInventoryContainer.Tables("tblInventoryContainer").Rows.Add(drInventoryContainer2)

                    ElseIf (active_nNewContainerID <> -1 OrElse active_nContainerID <> -1) AndAlso (active_nNewContainerID <> active_nContainerID) Then

                        'Deduct old location
                        Dim drInventoryContainer As DataRow = mdsInventoryContainer.Tables("tblInventoryContainer").NewRow()

                        ' For a container change at the same location, both rows stay at the old
                        ' location and only ContainerID differs: the old container gets the minus
                        ' and the new container the plus. A status change made in the same step is
                        ' folded into these rows.
                        With drInventoryContainer
                            .Item("SiteID") = cSession.LogedInSiteID
                            .Item("LocationID") = active_ActiveLocationID
                            .Item("ProductID") = dritem("ProductID")
                            .Item("ContainerID") = IIf(active_nContainerID = -1, DBNull.Value, active_nContainerID)
                            Select Case active_nActiveStatusID
                                Case 1, 2
                                    .Item("QTYInStock") = dritem("TranferQuantity") * -1
                                Case 6
                                    .Item("QTYReturnPool") = dritem("TranferQuantity") * -1
                                Case 9
                                    .Item("QTYlostPool") = dritem("TranferQuantity") * -1
                                Case 16
                                    .Item("QtyRepairPool") = dritem("TranferQuantity") * -1
                            End Select
                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End With

                        mdsInventoryContainer.Tables("tblInventoryContainer").Rows.Add(drInventoryContainer)

                        Dim drInventoryContainer2 As DataRow = mdsInventoryContainer.Tables("tblInventoryContainer").NewRow()
                        'Add new location
                        With drInventoryContainer2
                            .Item("SiteID") = cSession.LogedInSiteID
                            .Item("LocationID") = active_ActiveLocationID
                            .Item("ProductID") = dritem("ProductID")
                            .Item("ContainerID") = IIf(active_nNewContainerID = -1, DBNull.Value, active_nNewContainerID)
                            ' The new-container row again takes the new status's column only when
                            ' the status really changes.
                            If active_nNewStatusID <> active_nActiveStatusID AndAlso active_nNewStatusID <> 0 Then
                                Select Case active_nNewStatusID
                                    Case 1, 2
                                        .Item("QTYInStock") = dritem("TranferQuantity")
                                    Case 6
                                        .Item("QTYReturnPool") = dritem("TranferQuantity")
                                    Case 9
                                        .Item("QTYlostPool") = dritem("TranferQuantity")
                                End Select
                            Else
                                Select Case active_nActiveStatusID
                                    Case 1, 2
                                        .Item("QTYInStock") = dritem("TranferQuantity")
                                    Case 6
                                        .Item("QTYReturnPool") = dritem("TranferQuantity")
                                    Case 9
                                        .Item("QTYlostPool") = dritem("TranferQuantity")
                                End Select
                            End If

                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End With
                        mdsInventoryContainer.Tables("tblInventoryContainer").Rows.Add(drInventoryContainer2)

                    ElseIf active_nNewStatusID <> -1 AndAlso active_nNewStatusID <> active_nActiveStatusID Then
                        'Add new location
                        Dim drInventoryContainer2 As DataRow = mdsInventoryContainer.Tables("tblInventoryContainer").NewRow()

                        ' Reaching this branch means both containers are -1 or equal, so
                        ' active_nNewContainerID is the current container. One row then carries
                        ' both the minus and the plus, as in the status-only inventory case.
                        With drInventoryContainer2
                            .Item("SiteID") = cSession.LogedInSiteID
                            .Item("LocationID") = active_ActiveLocationID
                            .Item("ProductID") = dritem("ProductID")
                            .Item("ContainerID") = IIf(active_nNewContainerID = -1, DBNull.Value, active_nNewContainerID)
                            Select Case active_nActiveStatusID
                                Case 1, 2
                                    .Item("QTYInStock") = dritem("TranferQuantity") * -1
                                Case 6
                                    .Item("QTYReturnPool") = dritem("TranferQuantity") * -1
                                Case 9
                                    .Item("QTYlostPool") = dritem("TranferQuantity") * -1
                                Case 16
                                    .Item("QtyRepairPool") = dritem("TranferQuantity") * -1
                            End Select
                            Select Case active_nNewStatusID
                                Case 1, 2
                                    .Item("QTYInStock") = dritem("TranferQuantity")
                                Case 6
                                    .Item("QTYReturnPool") = dritem("TranferQuantity")
                                Case 9
                                    .Item("QTYlostPool") = dritem("TranferQuantity")
                            End Select

                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End With

                        mdsInventoryContainer.Tables("tblInventoryContainer").Rows.Add(drInventoryContainer2)
                    End If
                    ' Taken on every pass over all pending container rows, so the value after the
                    ' last pass holds every container row added in this call.
                    dsUpdateInventoryContainer = mdsInventoryContainer.GetChanges()
                Else
                    ' Without bin-bulk, the container change set is passed to the web service as
                    ' Nothing.
                    dsUpdateInventoryContainer = Nothing
                End If
                'Audit for deduct quantity to audit detail and update tracable item

                dsTrackableItemUpdate = mdsTrackableItemClone.GetChanges()

                ' Like the trackable change set just above, this is re-read on every pass. Because
                ' rows accumulate in the member DataSets, the value after the last pass covers all
                ' items.
                dsUpdate = mdsInventory.GetChanges()

                Dim bAvailableForSaleLoc As Boolean = False

                ' The effective new location decides availability for sale; a location missing
                ' from the lookup table counts as not available.
                If (mdsLookdUp.Tables("tblLocation").Select("LocationID=" & active_nActiveLocationID).Length > 0) Then
                    bAvailableForSaleLoc = CBool(mdsLookdUp.Tables("tblLocation").Select("LocationID=" & active_nActiveLocationID)(0).Item("isAvailableForSale"))
                End If
                Dim iRemoveQTY As Integer
                ' iRemoveQTY is set to 0 or TranferQuantity according to the cases below and
                ' passed to CheckRemovableQty. A failed check returns False before anything is
                ' sent, but rows already added to the member DataSets in this call stay there.
                If active_nActiveLocationID <> -1 AndAlso active_nActiveLocationID <> active_ActiveLocationID Then
                    If bAvailableForSaleLoc = True Then
                        If active_nNewStatusID <> -1 AndAlso active_nNewStatusID <> active_nActiveStatusID Then
                            ' And binds tighter than Or, so this reads as (6 to 9) or (9 to 6). A
                            ' change between statuses 6 and 9 gives 0 and skips the check.
                            If active_nActiveStatusID = 6 And active_nNewStatusID = 9 Or active_nActiveStatusID = 9 And active_nNewStatusID = 6 Then
                                iRemoveQTY = 0
                            Else
                                iRemoveQTY = dritem("TranferQuantity")
                                ' Any other status change into 6 or 9 must pass CheckRemovableQty
                                ' for the full quantity.
                                If active_nNewStatusID = 6 Or active_nNewStatusID = 9 Then
                                    If Not CheckRemovableQty(dritem("ProductID"), iRemoveQTY, True) Then Return False
                                End If

                            End If
                        Else
                            ' At a for-sale location, a move without a status change is not
                            ' checked. Items in status 6 or 9 give 0 and others the full quantity.
                            If dritem("ItemStatusID") = 6 Or dritem("ItemStatusID") = 9 Then
                                iRemoveQTY = 0
                            Else
                                iRemoveQTY = dritem("TranferQuantity")
                            End If

                        End If
                    Else
                        If active_nNewStatusID <> -1 AndAlso active_nNewStatusID <> active_nActiveStatusID Then
                            If active_nActiveStatusID = 6 And active_nNewStatusID = 9 Or active_nActiveStatusID = 9 And active_nNewStatusID = 6 Then
                                iRemoveQTY = 0
                            Else
                                iRemoveQTY = dritem("TranferQuantity")
                                If active_nNewStatusID = 6 Or active_nNewStatusID = 9 Then
                                    If Not CheckRemovableQty(dritem("ProductID"), iRemoveQTY, True) Then Return False
                                End If
                            End If
                        Else
                            ' At a location not for sale, a move without a status change checks
                            ' the full quantity, unless the item is already in status 6 or 9.
                            If dritem("ItemStatusID") = 6 Or dritem("ItemStatusID") = 9 Then
                                iRemoveQTY = 0
                            Else
                                iRemoveQTY = dritem("TranferQuantity")
                                If Not CheckRemovableQty(dritem("ProductID"), iRemoveQTY, True) Then Return False

                            End If

                        End If
                    End If
                Else
                    ' Without a move, only a status change counts, by the same 6 and 9 rules. With
                    ' neither change the quantity is 0 and nothing is checked.
                    If active_nNewStatusID <> -1 AndAlso active_nNewStatusID <> active_nActiveStatusID Then
                        If active_nActiveStatusID = 6 And active_nNewStatusID = 9 Or active_nActiveStatusID = 9 And active_nNewStatusID = 6 Then
                            iRemoveQTY = 0
                        Else
                            iRemoveQTY = dritem("TranferQuantity")
                            If active_nNewStatusID = 6 Or active_nNewStatusID = 9 Then
                                If Not CheckRemovableQty(dritem("ProductID"), iRemoveQTY, True) Then Return False
                            End If
                        End If
                    Else
                        iRemoveQTY = 0
                    End If

                End If


                ' One allocation row per item records the full quantity at the effective location
                ' and status. The IIf yields the new status either way, since the new status
                ' equals the old one when unchanged.
                Dim drAllocate As DataRow
                drAllocate = dsAllocateSaleClone.Tables("tblAllocateSale").NewRow()
                With drAllocate
                    .Item("ProductID") = dritem("ProductID")
                    .Item("Qty") = dritem("TranferQuantity")
                    .Item("StatusID") = IIf(active_nNewStatusID = active_nActiveStatusID, active_nActiveStatusID, active_nNewStatusID)
                    .Item("SiteID") = cSession.LogedInSiteID
                    .Item("LocationID") = active_nActiveLocationID
                    ' The sale flag found above travels with the row, so the allocation for a
                    ' location missing from the lookup carries False.
                    .Item("IsAvailableForSaleLoc") = bAvailableForSaleLoc
                End With
                dsAllocateSaleClone.Tables("tblAllocateSale").Rows.Add(drAllocate)

            Next
            ' Audit headers and detail rows added in the loop; GetChanges returns Nothing if the
            ' loop added none.
            dsAudtiUpdate = mdsInventoryAudit.GetChanges()

            ' The trackable and audit change sets are compressed to bytes by
            ' mCommon.CompressDataset, while the inventory, container and allocation sets are sent
            ' as DataSets.
            bytetblTrackableItem = mCommon.CompressDataset(dsTrackableItemUpdate)
            byteInventoryAudit = mCommon.CompressDataset(dsAudtiUpdate)

            ' One web-service call sends the whole batch with the dealer code; nothing is sent per
            ' item.
            Common.oWS.InternalTransferItemUpdateByte(bytetblTrackableItem, dsUpdate, byteInventoryAudit, cSession.DealerCode, dsUpdateInventoryContainer, dsAllocateSaleClone)


            Return True
        Catch ex As Exception
            ' Any failure, including one from the web service, is rethrown to the caller rather
            ' than returned as False.
            Throw ex
        End Try

    End Function

#End Region

#End Region

End Class
