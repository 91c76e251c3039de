' Records an internal stock transfer for every selected non-trackable product. For each product it
' works out the old and new location, status and container, and adds signed quantity rows to the
' form's shared inventory and container datasets. It also adds an audit row and a sale-allocation
' row for each product, and may stop early through CheckRemovableQty. Because existing changes are
' accepted first, GetChanges later returns only the rows built here, and all of them go to the web
' service in one InternalTransferItemUpdate call. mbBinBulkActive decides whether container rows
' are built and sent at all.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.cCache
Imports Calritro.View.Common.ProductDataSet
Imports Calritro.button
Imports Calritro.Presenter.Services
Imports Calritro.View.UserControls
Imports Calritro.View.Common.Common

Partial Public Class frmInternalTransfer
    Inherits frmBase


    ''' <summary>
    ''' Returns True after the service call. Returns False as soon as CheckRemovableQty refuses a
    ''' quantity; in that case the service is not called, and rows already added to the shared
    ''' datasets stay there as pending changes.
    ''' </summary>
    Private Function RestockNonTrackableItems(ByVal dsProducts As DataSet) As Boolean
        Try
            ' Clone copies only the schema, so the allocation rows collected here start empty and
            ' are kept apart from mdsAllocateSale.
            Dim dsAllocateSale As DataSet = mdsAllocateSale.Clone
            Dim dsInventory As New DataSet
            Dim dsInventoryContainer As New DataSet
            Dim dsInventoryAudit As New DataSet

            ' Accepting the existing rows first marks them unchanged, so the GetChanges calls
            ' below return only the rows this method adds. Without this, earlier pending rows
            ' would be sent again.
            mdsInventoryAudit.AcceptChanges()
            dsInventoryAudit = mdsInventoryAudit.Clone
            mdsInventoryContainer.AcceptChanges()
            mdsInventory.AcceptChanges()

            Dim drProduct As DataRow
            Dim drCurrentProduct As DataRow
            Dim iOldContainerID, iNewContainerID As Integer
            Dim iOldItemStatusID, iNewItemStatusID As Integer
            Dim iOldLocationID, iNewLocationID As Integer
            ' Only rows that are both ticked and non-trackable are handled; trackable items are
            ' not touched by this method.
            For Each drProduct In dsProducts.Tables(0).Select("bIsSelect=True And bTrackable=False")
                ' All six IDs are reset on every product so that no value carries over from the
                ' previous row; -1 means "none".
                iOldItemStatusID = -1
                iNewItemStatusID = -1
                iOldLocationID = -1
                iNewLocationID = -1
                iOldContainerID = -1
                iNewContainerID = -1
                iOldLocationID = drProduct("LocationID")
                ' The new location is used only when it differs from the current one and is
                ' non-zero. For example, LocationID 3 with NewLocation 0 or 3 gives 3, and
                ' NewLocation 5 gives 5.
                iNewLocationID = IIf(drProduct("NewLocation") <> drProduct("LocationID") AndAlso drProduct("NewLocation") <> 0, drProduct("NewLocation"), iOldLocationID)
                iOldItemStatusID = drProduct("ItemStatusID")
                ' Same rule as for location: a NewItemStatusID of 0 or one equal to the current
                ' status leaves the status unchanged.
                iNewItemStatusID = IIf(drProduct("NewItemStatusID") <> drProduct("ItemStatusID") AndAlso drProduct("NewItemStatusID") <> 0, drProduct("NewItemStatusID"), iOldItemStatusID)
                ' A null or zero ContainerID is treated as no container (-1).
                iOldContainerID = IIf(Not IsDBNull(drProduct("ContainerID")) AndAlso drProduct("ContainerID") <> 0, drProduct("ContainerID"), -1)
                ' Blank NewBinBulk and ContainerID both compare as 0. If they are equal, the old
                ' container is kept. If they differ, the new container is NewBinBulk, or -1 when
                ' NewBinBulk is null or zero. For example, ContainerID 4 with NewBinBulk 7 gives
                ' 7, and ContainerID 4 with a blank NewBinBulk gives -1.
                iNewContainerID = If(IIf(drProduct("NewBinBulk").ToString = "", 0, drProduct("NewBinBulk")) <> IIf(drProduct("ContainerID").ToString = "", 0, drProduct("ContainerID")), IIf(Not IsDBNull(drProduct("NewBinBulk")) AndAlso drProduct("NewBinBulk") <> 0, drProduct("NewBinBulk"), -1), iOldContainerID)
                ' to revert transaction
                If iNewLocationID <> -1 AndAlso iNewLocationID <> iOldLocationID Then
                    ' For a location change, two rows are added. The first is a negative quantity
                    ' at the old location in the column for the old status. The second is a
                    ' positive quantity at the new location in the column for the new status, or
                    ' the old status if that did not change. For example, moving 5 InStock units
                    ' from location 3 to 5 as ReturnedStock gives QTYInStock -5 at 3 and
                    ' QTYReturnPool 5 at 5.
                    drCurrentProduct = mdsInventory.Tables("tblInventory").NewRow
                    With drCurrentProduct
                        .Item("SiteID") = cSession.LogedInSiteID
                        .Item("LocationID") = iOldLocationID
                        .Item("ProductID") = drProduct("ProductID")
                        ' Statuses other than InStock, ReturnedStock and LostStock set no quantity
                        ' column, so the row carries only IDs.
                        Select Case iOldItemStatusID
                            Case ItemStatus.InStock
                                .Item("QTYInStock") = drProduct("TranferQuantity") * -1
                            Case ItemStatus.ReturnedStock
                                .Item("QTYReturnPool") = drProduct("TranferQuantity") * -1
                            Case ItemStatus.LostStock
                                .Item("QTYlostPool") = drProduct("TranferQuantity") * -1
                        End Select
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    End With

                    mdsInventory.Tables("tblInventory").Rows.Add(drCurrentProduct)

                    drCurrentProduct = mdsInventory.Tables("tblInventory").NewRow
                    With drCurrentProduct
                        .Item("SiteID") = cSession.LogedInSiteID
                        .Item("LocationID") = iNewLocationID
                        .Item("ProductID") = drProduct("ProductID")
                        If iNewItemStatusID <> iOldItemStatusID AndAlso iNewItemStatusID <> 0 Then
                            Select Case iNewItemStatusID
                                Case ItemStatus.InStock
                                    .Item("QTYInStock") = drProduct("TranferQuantity")
                                Case ItemStatus.ReturnedStock
                                    .Item("QTYReturnPool") = drProduct("TranferQuantity")
                                Case ItemStatus.LostStock
                                    .Item("QTYlostPool") = drProduct("TranferQuantity")
                            End Select
                        Else
                            Select Case iOldItemStatusID
                                Case ItemStatus.InStock
                                    .Item("QTYInStock") = drProduct("TranferQuantity")
                                Case ItemStatus.ReturnedStock
                                    .Item("QTYReturnPool") = drProduct("TranferQuantity")
                                Case ItemStatus.LostStock
                                    .Item("QTYlostPool") = drProduct("TranferQuantity")
                            End Select
                        End If

                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    End With
                    mdsInventory.Tables("tblInventory").Rows.Add(drCurrentProduct)

                ElseIf iNewItemStatusID <> -1 AndAlso iNewItemStatusID <> iOldItemStatusID Then
                    ' For a status change at the same location, a single row holds both sides. For
                    ' example, 2 units going from InStock to LostStock give QTYInStock -2 and
                    ' QTYlostPool 2. Since the two statuses differ, the two assignments never hit
                    ' the same column.
                    drCurrentProduct = mdsInventory.Tables("tblInventory").NewRow
                    With drCurrentProduct
                        .Item("SiteID") = cSession.LogedInSiteID
                        .Item("LocationID") = iOldLocationID
                        .Item("ProductID") = drProduct("ProductID")
                        Select Case iOldItemStatusID
                            Case ItemStatus.InStock
                                .Item("QTYInStock") = drProduct("TranferQuantity") * -1
                            Case ItemStatus.ReturnedStock
                                .Item("QTYReturnPool") = drProduct("TranferQuantity") * -1
                            Case ItemStatus.LostStock
                                .Item("QTYlostPool") = drProduct("TranferQuantity") * -1
                        End Select

                        Select Case iNewItemStatusID
                            Case ItemStatus.InStock
                                .Item("QTYInStock") = drProduct("TranferQuantity")
                            Case ItemStatus.ReturnedStock
                                .Item("QTYReturnPool") = drProduct("TranferQuantity")
                            Case ItemStatus.LostStock
                                .Item("QTYlostPool") = drProduct("TranferQuantity")
                        End Select

                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    End With
                    mdsInventory.Tables("tblInventory").Rows.Add(drCurrentProduct)
                End If
                ' This is called on every pass, but it returns all rows added since the
                ' AcceptChanges call above, so after the last product it holds the whole batch.
                dsInventory = mdsInventory.GetChanges
                ' When bin/bulk is inactive, no container rows are built and Nothing is sent in
                ' their place.
                If mbBinBulkActive Then

                    Dim drCurrentContainer As DataRow
                    ' The container rows mirror the inventory rows for a location move. The old
                    ' side uses the old container, the new side uses the new container, and -1 is
                    ' stored as DBNull.
                    If iNewLocationID <> -1 AndAlso iNewLocationID <> iOldLocationID Then
                        drCurrentContainer = mdsInventoryContainer.Tables("tblInventoryContainer").NewRow
                        With drCurrentContainer
                            .Item("SiteID") = cSession.LogedInSiteID
                            .Item("LocationID") = iOldLocationID
                            .Item("ProductID") = drProduct("ProductID")
                            .Item("ContainerID") = IIf(iOldContainerID = -1, DBNull.Value, iOldContainerID)


                            Select Case iOldItemStatusID
                                Case ItemStatus.InStock
                                    .Item("QTYInStock") = drProduct("TranferQuantity") * -1
                                Case ItemStatus.ReturnedStock
                                    .Item("QTYReturnPool") = drProduct("TranferQuantity") * -1
                                Case ItemStatus.LostStock
                                    .Item("QTYlostPool") = drProduct("TranferQuantity") * -1
                            End Select

                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End With

                        mdsInventoryContainer.Tables("tblInventoryContainer").Rows.Add(drCurrentContainer)


                        drCurrentContainer = mdsInventoryContainer.Tables("tblInventoryContainer").NewRow
                        With drCurrentContainer
                            .Item("SiteID") = cSession.LogedInSiteID
                            .Item("LocationID") = iNewLocationID
                            .Item("ProductID") = drProduct("ProductID")
                            .Item("ContainerID") = IIf(iNewContainerID = -1, DBNull.Value, iNewContainerID)
                            If iNewItemStatusID <> iOldItemStatusID AndAlso iNewItemStatusID <> 0 Then
                                Select Case iNewItemStatusID
                                    Case ItemStatus.InStock
                                        .Item("QTYInStock") = drProduct("TranferQuantity")
                                    Case ItemStatus.ReturnedStock
                                        .Item("QTYReturnPool") = drProduct("TranferQuantity")
                                    Case ItemStatus.LostStock
                                        .Item("QTYlostPool") = drProduct("TranferQuantity")
                                End Select
                            Else
                                Select Case iOldItemStatusID
                                    Case ItemStatus.InStock
                                        .Item("QTYInStock") = drProduct("TranferQuantity")
                                    Case ItemStatus.ReturnedStock
                                        .Item("QTYReturnPool") = drProduct("TranferQuantity")
                                    Case ItemStatus.LostStock
                                        .Item("QTYlostPool") = drProduct("TranferQuantity")
                                End Select
                            End If

                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End With
                        mdsInventoryContainer.Tables("tblInventoryContainer").Rows.Add(drCurrentContainer)
                    ElseIf (iNewContainerID <> -1 AndAlso iNewContainerID <> iOldContainerID) OrElse (iNewContainerID = -1 And iNewContainerID <> iOldContainerID) Then
                        drCurrentContainer = mdsInventoryContainer.Tables("tblInventoryContainer").NewRow
                        With drCurrentContainer
                            .Item("SiteID") = cSession.LogedInSiteID
                            .Item("LocationID") = iOldLocationID
                            .Item("ProductID") = drProduct("ProductID")
                            .Item("ContainerID") = IIf(iOldContainerID = -1, DBNull.Value, iOldContainerID)
                            Select Case iOldItemStatusID
                                Case ItemStatus.InStock
                                    .Item("QTYInStock") = drProduct("TranferQuantity") * -1
                                Case ItemStatus.ReturnedStock
                                    .Item("QTYReturnPool") = drProduct("TranferQuantity") * -1
                                Case ItemStatus.LostStock
                                    .Item("QTYlostPool") = drProduct("TranferQuantity") * -1
                            End Select

                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End With

                        mdsInventoryContainer.Tables("tblInventoryContainer").Rows.Add(drCurrentContainer)

                        drCurrentContainer = mdsInventoryContainer.Tables("tblInventoryContainer").NewRow
                        With drCurrentContainer
                            .Item("SiteID") = cSession.LogedInSiteID
                            .Item("LocationID") = iOldLocationID
                            .Item("ProductID") = drProduct("ProductID")
                            .Item("ContainerID") = IIf(iNewContainerID = -1, DBNull.Value, iNewContainerID)
                            If iNewItemStatusID <> iOldItemStatusID AndAlso iNewItemStatusID <> 0 Then
                                Select Case iNewItemStatusID
                                    Case ItemStatus.InStock
                                        .Item("QTYInStock") = drProduct("TranferQuantity")
                                    Case ItemStatus.ReturnedStock
                                        .Item("QTYReturnPool") = drProduct("TranferQuantity")
                                    Case ItemStatus.LostStock
                                        .Item("QTYlostPool") = drProduct("TranferQuantity")
                                End Select
                            Else
                                Select Case iOldItemStatusID
                                    Case ItemStatus.InStock
                                        .Item("QTYInStock") = drProduct("TranferQuantity")
                                    Case ItemStatus.ReturnedStock
                                        .Item("QTYReturnPool") = drProduct("TranferQuantity")
                                    Case ItemStatus.LostStock
                                        .Item("QTYlostPool") = drProduct("TranferQuantity")
                                End Select
                            End If

                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End With
                        mdsInventoryContainer.Tables("tblInventoryContainer").Rows.Add(drCurrentContainer)
                    ElseIf iNewItemStatusID <> -1 AndAlso iNewItemStatusID <> iOldItemStatusID Then
                        drCurrentContainer = mdsInventoryContainer.Tables("tblInventoryContainer").NewRow
                        With drCurrentContainer
                            .Item("SiteID") = cSession.LogedInSiteID
                            .Item("LocationID") = iOldLocationID
                            .Item("ProductID") = drProduct("ProductID")
                            .Item("ContainerID") = IIf(iNewContainerID = -1, DBNull.Value, iNewContainerID)
                            Select Case iOldItemStatusID
                                Case ItemStatus.InStock
                                    .Item("QTYInStock") = drProduct("TranferQuantity") * -1
                                Case ItemStatus.ReturnedStock
                                    .Item("QTYReturnPool") = drProduct("TranferQuantity") * -1
                                Case ItemStatus.LostStock
                                    .Item("QTYlostPool") = drProduct("TranferQuantity") * -1
                            End Select

                            Select Case iNewItemStatusID
                                Case ItemStatus.InStock
                                    .Item("QTYInStock") = drProduct("TranferQuantity")
                                Case ItemStatus.ReturnedStock
                                    .Item("QTYReturnPool") = drProduct("TranferQuantity")
                                Case ItemStatus.LostStock
                                    .Item("QTYlostPool") = drProduct("TranferQuantity")
                            End Select

                            .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                            .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        End With
                        mdsInventoryContainer.Tables("tblInventoryContainer").Rows.Add(drCurrentContainer)
                    End If

                    dsInventoryContainer = mdsInventoryContainer.GetChanges
                Else
                    dsInventoryContainer = Nothing
                End If

                Dim drAudit As DataRow
                ' One audit row is written per product, with the same site as origin and
                ' destination and ObjectID 0.
                drAudit = mdsInventoryAudit.Tables("tblInventoryAudit").NewRow
                With drAudit
                    .Item("ObjectTypeID") = EventSource.ProductTransfered
                    .Item("ObjectID") = 0
                    .Item("EventDate") = Now
                    .Item("OriginalSiteID") = cSession.LogedInSiteID
                    .Item("DestinationSiteID") = cSession.LogedInSiteID
                    .Item("EmployeeID") = cSession.LogedInEmployeeID
                    .Item("Note") = ""
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("Quantity") = drProduct("TranferQuantity")
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    ' When the item moves into a real new container, the old container is written
                    ' as it is, so a product with no previous container records -1. Otherwise -1
                    ' on either side is written as 0.
                    If iNewContainerID <> -1 AndAlso iNewContainerID <> iOldContainerID Then
                        .Item("OriginalContainerID") = iOldContainerID
                        .Item("DestinationContainerID") = iNewContainerID
                    Else
                        .Item("OriginalContainerID") = IIf(iOldContainerID = -1, 0, iOldContainerID)
                        .Item("DestinationContainerID") = IIf(iNewContainerID = -1, 0, iNewContainerID)
                    End If
                    ' Without a location change, the destination repeats the original location.
                    If iNewLocationID <> -1 AndAlso iNewLocationID <> iOldLocationID Then
                        .Item("OriginalLocationID") = iOldLocationID
                        .Item("DestinationLocationID") = iNewLocationID
                    Else
                        .Item("OriginalLocationID") = iOldLocationID
                        .Item("DestinationLocationID") = iOldLocationID
                    End If
                    If iNewItemStatusID <> -1 AndAlso iNewItemStatusID <> iOldItemStatusID Then
                        .Item("OldStatusID") = iOldItemStatusID
                        .Item("NewStatusID") = iNewItemStatusID
                    Else
                        .Item("OldStatusID") = iOldItemStatusID
                        .Item("NewStatusID") = iOldItemStatusID
                    End If
                End With
                mdsInventoryAudit.Tables("tblInventoryAudit").Rows.Add(drAudit)
                Dim bsale As Boolean = False
                ' The sale flag comes from the lookup location row for the new location. It stays
                ' False when that location is not found in tblLocation.
                If mdsLookdUp.Tables("tblLocation").Select("LocationID=" & iNewLocationID).Length > 0 Then
                    bsale = mdsLookdUp.Tables("tblLocation").Select("LocationID=" & iNewLocationID)(0)("isAvailableForSale")
                End If
                Dim i_Quantity As Integer
                ' The outcomes depend on whether the location changes, whether the new location is
                ' for sale, and whether the status changes. Only some of them call
                ' CheckRemovableQty, and a False result from it aborts the whole method.
                If iNewLocationID <> -1 AndAlso iNewLocationID <> iOldLocationID Then
                    If bsale = True Then
                        If iNewItemStatusID <> -1 AndAlso iNewItemStatusID <> iOldItemStatusID Then
                            ' And binds tighter than Or, so this reads as (6 to 9) or (9 to 6).
                            ' Swapping between these two statuses needs no quantity check.
                            If iOldItemStatusID = 6 And iNewItemStatusID = 9 Or iOldItemStatusID = 9 And iNewItemStatusID = 6 Then
                                i_Quantity = 0
                            Else
                                i_Quantity = drProduct("TranferQuantity")
                                ' The removable-quantity check runs only when the product enters
                                ' status 6 or 9 from some other status.
                                If iNewItemStatusID = 6 Or iNewItemStatusID = 9 Then
                                    If (CheckRemovableQty(drProduct("ProductID"), i_Quantity, True) = False) Then
                                        Return False
                                    End If
                                End If
                            End If
                        ElseIf drProduct("ItemStatusID") = 6 Or drProduct("ItemStatusID") = 9 Then
                            i_Quantity = 0
                        Else
                            i_Quantity = drProduct("TranferQuantity")
                        End If

                    Else
                        If iNewItemStatusID <> -1 AndAlso iNewItemStatusID <> iOldItemStatusID Then
                            If iOldItemStatusID = 6 And iNewItemStatusID = 9 Or iOldItemStatusID = 9 And iNewItemStatusID = 6 Then
                                i_Quantity = 0
                            Else
                                i_Quantity = drProduct("TranferQuantity")
                                If iNewItemStatusID = 6 Or iNewItemStatusID = 9 Then
                                    If (CheckRemovableQty(drProduct("ProductID"), i_Quantity, True) = False) Then
                                        Return False
                                    End If
                                End If
                            End If
                        Else
                            ' For a move to a location that is not for sale, with no status
                            ' change, the full quantity is checked unless the product is already
                            ' in status 6 or 9.
                            If drProduct("ItemStatusID") = 6 Or drProduct("ItemStatusID") = 9 Then
                                i_Quantity = 0
                            Else
                                i_Quantity = drProduct("TranferQuantity")
                                If (CheckRemovableQty(drProduct("ProductID"), i_Quantity, True) = False) Then
                                    Return False
                                End If
                            End If
                        End If
                    End If
                Else
                    ' At the same location, only a status change can lead to a check. With neither
                    ' location nor status changing, the quantity is 0 and no check is made.
                    If iNewItemStatusID <> -1 AndAlso iNewItemStatusID <> iOldItemStatusID Then
                        If iOldItemStatusID = 6 And iNewItemStatusID = 9 Or iOldItemStatusID = 9 And iNewItemStatusID = 6 Then
                            i_Quantity = 0
                        Else
                            i_Quantity = drProduct("TranferQuantity")
                            If iNewItemStatusID = 6 Or iNewItemStatusID = 9 Then
                                If (CheckRemovableQty(drProduct("ProductID"), i_Quantity, True) = False) Then
                                    Return False
                                End If
                            End If
                        End If
                    Else
                        i_Quantity = 0
                    End If
                End If


                Dim drAllocateSale As DataRow
                ' A sale-allocation row is added for every product that gets past the checks. It
                ' always carries the full transfer quantity, not i_Quantity.
                drAllocateSale = dsAllocateSale.Tables("tblAllocateSale").NewRow
                With drAllocateSale
                    .Item("ProductID") = drProduct("ProductID")
                    .Item("Qty") = drProduct("TranferQuantity")
                    ' Both branches yield iNewItemStatusID, because the first applies only when
                    ' the two values are equal.
                    .Item("StatusID") = IIf(iNewItemStatusID = iOldItemStatusID, iOldItemStatusID, iNewItemStatusID)
                    .Item("SiteID") = cSession.LogedInSiteID
                    .Item("LocationID") = iNewLocationID
                    .Item("IsAvailableForSaleLoc") = bsale
                End With
                dsAllocateSale.Tables("tblAllocateSale").Rows.Add(drAllocateSale)
            Next
            ' As with inventory, this holds every audit row added since the AcceptChanges call,
            ' one per product processed.
            dsInventoryAudit = mdsInventoryAudit.GetChanges
            ' All collected changes go out in one service call, tagged with the session's dealer
            ' code. If no product changed location or status, dsInventory can be Nothing.
            oWS.InternalTransferItemUpdate(Nothing, dsInventory, dsInventoryAudit, cSession.DealerCode, dsInventoryContainer, dsAllocateSale)
            Return True
        Catch ex As Exception
            ' Any failure, from the service or from a bad cell value, reaches the caller as an
            ' exception instead of a False result.
            Throw ex
        End Try
    End Function


End Class
