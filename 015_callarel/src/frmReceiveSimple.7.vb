' Builds the inventory rows for a simple receive screen and hands the rest of the work to
' whichever owner form opened it, either frmGRN or frmReceiveAdvance. Rejecting a non-trackable
' quantity adds signed change rows to the tblInventory and tblInventoryContainer tables of
' mdsReceivedProducts. A separate routine moves staged rows of a product to a new location or
' container. Bin and bulk combo boxes are filled from mdsLookUp, and their "None" entry has value
' 0, which UpdateInventoryContainer stores as a null ContainerID. Most routines show an error
' message and return the type's default value instead of throwing.
Option Compare Text

Imports Calritro.View.Stock.DataMutatorsForProduct

Partial Public Class frmReceiveSimple
    Inherits frmBase

#Region " class level variables"
#End Region

#Region "Controls"
#End Region

#Region " Adding/Setting Inventory Values"

    ''' <summary>
    ''' Records a rejection as change rows rather than by editing existing rows. For example, with 5
    ''' rejected, not over-received and POReserved set, it adds three tblInventory rows: +5
    ''' QtyReturnPool at the return location, -5 QtyInStock at the detail's StoreLocationID, and -5
    ''' QtyReserved with no LocationID set. When bin/bulk is expanded, it also adds a container row
    ''' with +5 return pool and one with -5 in stock.
    ''' </summary>
    Private Function UpdateInventoryForNonTrackableReject(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal bIsTrackable As Boolean, ByVal iReceivedQTY As Integer, ByVal iRejectedQTY As Integer, Optional ByVal bIsOverReceived As Boolean = False)
        ' Stays 0 when the owner is neither frmGRN nor frmReceiveAdvance, so the return-pool row
        ' is then written with LocationID 0.
        Dim iBIN As Integer
        Try
            Dim lsProductAndLocation As String
            Dim liSelectedBinBulk As Integer
            Dim larrRows() As DataRow
            Dim drInventoryRow As DataRow
            Dim drInventoryWriteOffPoolRow As DataRow
            Dim liInventoryWriteOffPoolLocationID As Integer
            If TypeOf CalritroOwner Is frmGRN Then
                iBIN = CType(CalritroOwner, frmGRN).iDefaultReturnLocationID
            ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                iBIN = CType(CalritroOwner, frmReceiveAdvance).iDefaultReturnLocationID
            End If
            lsProductAndLocation = "ProductID = " & iProductID & "And LocationID =" & iLocationID
            larrRows = mdsReceivedProducts.Tables("tblInventory").Select(lsProductAndLocation)

            'Always added to ReturnPool
            drInventoryRow = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With drInventoryRow
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = iBIN
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                .Item("QtyReturnPool") = iRejectedQTY
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInventoryRow)

            ' Only the first matching detail row supplies the location that the rejected stock is
            ' taken from.
            Dim arrDetailRows() As DataRow = mdsReceivedProducts.Tables("tblGRNDetail").[Select]("ProductID = " & iProductID)

            ' With no detail row for the product, no stock, reserved or container rows are
            ' written, and only the return-pool row remains.
            If arrDetailRows.Length = 0 Then
                Exit Function
            End If
            liInventoryWriteOffPoolLocationID = arrDetailRows(0)("StoreLocationID")

            drInventoryWriteOffPoolRow = mdsReceivedProducts.Tables("tblInventory").NewRow()
            With drInventoryWriteOffPoolRow
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = liInventoryWriteOffPoolLocationID
                .Item("ProductID") = iProductID
                .Item("Date") = Now
                ' For an over-received quantity, the stock was never booked into stock, so
                ' QtyInStock is left unset and only the return pool grows.
                If Not bIsOverReceived Then
                    .Item("QtyInStock") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                End If
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventory").Rows.Add(drInventoryWriteOffPoolRow)

            ' A reserved reduction is written only when the purchase order reserved stock and the
            ' quantity was not over-received. This row has no LocationID.
            If POReserved Then

                If Not bIsOverReceived Then
                    Dim ldrQtyOrderedRow As DataRow
                    ldrQtyOrderedRow = mdsReceivedProducts.Tables("tblInventory").NewRow()
                    With ldrQtyOrderedRow
                        .Item("SiteID") = mCommon.LogedInSiteID
                        .Item("ProductID") = iProductID
                        .Item("QtyReserved") = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                        .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                        .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
                        mdsReceivedProducts.Tables("tblInventory").Rows.Add(ldrQtyOrderedRow)
                    End With
                End If
            End If

            If mbExpandBinBulk Then
                ' The first container row puts the rejected quantity into the return pool at the
                ' return location with no container, because 0 becomes a null ContainerID.
                UpdateInventoryContainer(iProductID, iBIN, 0, 0, iRejectedQTY)
                If mbExpandBinBulk Then
                    ' The container comes from whichever radio button is checked. With neither
                    ' checked, it is 0, and the row is written with a null ContainerID.
                    If rdoBin.Checked Then
                        liSelectedBinBulk = cmbBin.SelectedValue
                    ElseIf rdoBulk.Checked Then
                        liSelectedBinBulk = cmbBulk.SelectedValue
                    Else
                        liSelectedBinBulk = 0
                    End If
                End If
                Dim liQtyInStockBinBulk As Integer = 0
                If Not bIsOverReceived Then
                    liQtyInStockBinBulk = IIf(bIsTrackable, iRejectedQTY * -1, iRejectedQTY * -1)
                End If
                ' The second container row takes the stock from the chosen bin or bulk at the
                ' store location. Its QtyInStock is 0 when over-received.
                UpdateInventoryContainer(iProductID, liInventoryWriteOffPoolLocationID, liSelectedBinBulk, liQtyInStockBinBulk, 0)
            End If

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the caller carries on as if the
            ' rows were written.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Adds one tblInventoryContainer change row. A container ID of 0 is stored as DBNull, which
    ''' matches the 0 value of the "None" entry that BindBinBulk puts in the combos. Errors go back
    ''' to the caller, unlike in most methods here.
    ''' </summary>
    Private Function UpdateInventoryContainer(ByVal iProductID As Integer, ByVal iLocationID As Integer, ByVal iContainerID As Integer, ByVal iQtyInStock As Integer, ByVal iQtyReturnPool As Integer)
        Try
            Dim drInventoryContainerRow As DataRow
            drInventoryContainerRow = mdsReceivedProducts.Tables("tblInventoryContainer").NewRow()
            With drInventoryContainerRow
                .Item("QtyInStock") = 0
                .Item("SiteID") = mCommon.LogedInSiteID
                .Item("LocationID") = iLocationID
                .Item("ProductID") = iProductID
                .Item("ContainerID") = IIf(iContainerID = 0, DBNull.Value, iContainerID)
                .Item("QtyInStock") = iQtyInStock
                .Item("QtyReturnPool") = iQtyReturnPool
                .Item("CreatedEmployeeID") = mCommon.LogedInEmployeeID
                .Item("UpdatedEmployeeID") = mCommon.LogedInEmployeeID
            End With
            mdsReceivedProducts.Tables("tblInventoryContainer").Rows.Add(drInventoryContainerRow)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Moves the staged rows of one product from the old location or container to the new one. The
    ''' location step runs only when the locations differ. The container step runs only when
    ''' bin/bulk is expanded and the containers differ. Both steps can run in one call.
    ''' </summary>
    Private Sub ChangeLocationAndContainer(ByVal ProductID As Integer, ByVal OldLocationID As Integer, ByVal NewLocationID As Integer, ByVal OldContainerID As Integer, ByVal NewContainerID As Integer)
        Try
            If OldLocationID <> NewLocationID Then
                ' Only trackable items with ItemStatusID 1 or 2 are moved. Items with any other
                ' status keep their old location.
                If (mdsReceivedProducts.Tables("tblTrackableItem")) IsNot Nothing AndAlso (mdsReceivedProducts.Tables("tblTrackableItem").Rows.Count > 0) Then
                    If mdsReceivedProducts.Tables("tblTrackableItem").Select("(ItemStatusID = 1 OR ItemStatusID =2) AND LocationID =" & OldLocationID & " AND LocationID <> " & NewLocationID & "AND ProductID=" & ProductID).Length > 0 Then
                        Dim larrItemsForLocation() As DataRow = mdsReceivedProducts.Tables("tblTrackableItem").Select("(ItemStatusID = 1 OR ItemStatusID =2) AND LocationID =" & OldLocationID & " AND LocationID <> " & NewLocationID & "AND ProductID=" & ProductID)
                        If larrItemsForLocation.Length > 0 Then
                            For i As Integer = 0 To larrItemsForLocation.Length - 1
                                larrItemsForLocation(i)("LocationID") = NewLocationID
                            Next
                        End If
                    End If
                End If

                If (mdsReceivedProducts.Tables("tblInventory")) IsNot Nothing AndAlso (mdsReceivedProducts.Tables("tblInventory").Rows.Count > 0) Then
                    ' The existence check counts every row at the old location, but only rows with
                    ' a non-zero QtyInStock are moved. Return-pool-only and reserved rows stay
                    ' where they are.
                    If mdsReceivedProducts.Tables("tblInventory").Select("LocationID =" & OldLocationID & " AND LocationID <> " & NewLocationID & "AND ProductID=" & ProductID).Length > 0 Then
                        Dim larrInventoryForLocation() As DataRow = mdsReceivedProducts.Tables("tblInventory").Select("ISNULL(QtyInStock,0) <> 0 AND LocationID =" & OldLocationID & " AND LocationID <> " & NewLocationID & "AND ProductID=" & ProductID)
                        If larrInventoryForLocation.Length > 0 Then
                            For i As Integer = 0 To larrInventoryForLocation.Length - 1
                                larrInventoryForLocation(i)("LocationID") = NewLocationID
                            Next
                        End If
                    End If
                End If
                ' Container-level rows are kept in step with tblInventory only when bin/bulk is
                ' expanded. Again, only rows with non-zero stock are moved.
                If mbExpandBinBulk Then
                    If (mdsReceivedProducts.Tables("tblInventoryContainer")) IsNot Nothing AndAlso (mdsReceivedProducts.Tables("tblInventoryContainer").Rows.Count > 0) Then
                        If mdsReceivedProducts.Tables("tblInventoryContainer").Select("ISNULL(QtyInStock,0) <> 0 AND LocationID =" & OldLocationID & " AND LocationID <> " & NewLocationID & "AND ProductID=" & ProductID).Length > 0 Then
                            Dim larrInventoryContainerForLocation() As DataRow = mdsReceivedProducts.Tables("tblInventoryContainer").Select("ISNULL(QtyInStock,0) <> 0 AND LocationID =" & OldLocationID & " AND LocationID <> " & NewLocationID & "AND ProductID=" & ProductID)
                            If larrInventoryContainerForLocation.Length > 0 Then
                                For i As Integer = 0 To larrInventoryContainerForLocation.Length - 1
                                    larrInventoryContainerForLocation(i)("LocationID") = NewLocationID
                                Next
                            End If
                        End If
                    End If
                End If

            End If
            If mbExpandBinBulk And (OldContainerID <> NewContainerID) Then
                If (mdsReceivedProducts.Tables("tblTrackableItem")) IsNot Nothing AndAlso (mdsReceivedProducts.Tables("tblTrackableItem").Rows.Count > 0) Then
                    ' ISNULL(ContainerID,0) lets an old container of 0 match rows that have no
                    ' container. For example, old 0 and new 7 moves rows with a null ContainerID
                    ' into container 7.
                    If mdsReceivedProducts.Tables("tblTrackableItem").Select("(ItemStatusID = 1 OR ItemStatusID =2) AND ISNULL(ContainerID,0) =" & OldContainerID & " AND ISNULL(ContainerID,0) <> " & NewContainerID & "AND ProductID=" & ProductID).Length > 0 Then
                        Dim larrItemsForContainer() As DataRow = mdsReceivedProducts.Tables("tblTrackableItem").Select("(ItemStatusID = 1 OR ItemStatusID =2) AND ISNULL(ContainerID,0) =" & OldContainerID & " AND ISNULL(ContainerID,0) <> " & NewContainerID & "AND ProductID=" & ProductID)
                        If larrItemsForContainer.Length > 0 Then
                            For i As Integer = 0 To larrItemsForContainer.Length - 1
                                ' A new container of 0 is written back as DBNull, so "no
                                ' container" is always stored as null and not as 0.
                                larrItemsForContainer(i)("ContainerID") = IIf(NewContainerID = 0, DBNull.Value, NewContainerID)
                            Next
                        End If
                    End If
                End If
                If mbExpandBinBulk Then
                    If (mdsReceivedProducts.Tables("tblInventoryContainer")) IsNot Nothing AndAlso (mdsReceivedProducts.Tables("tblInventoryContainer").Rows.Count > 0) Then
                        If mdsReceivedProducts.Tables("tblInventoryContainer").Select("ISNULL(QtyInStock,0) <> 0 AND ISNULL(ContainerID,0) =" & OldContainerID & " AND ISNULL(ContainerID,0) <> " & NewContainerID & "AND ProductID=" & ProductID).Length > 0 Then
                            Dim larrInventoryContainerForContainer() As DataRow = mdsReceivedProducts.Tables("tblInventoryContainer").Select("ISNULL(QtyInStock,0) <> 0 AND ISNULL(ContainerID,0) =" & OldContainerID & " AND ISNULL(ContainerID,0) <> " & NewContainerID & "AND ProductID=" & ProductID)
                            If larrInventoryContainerForContainer.Length > 0 Then
                                For i As Integer = 0 To larrInventoryContainerForContainer.Length - 1
                                    larrInventoryContainerForContainer(i)("ContainerID") = IIf(NewContainerID = 0, DBNull.Value, NewContainerID)
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when every row of mdtTrackableInfo has a non-blank TrackableFormatNumber.
    ''' An empty table gives True, and an exception gives False, the Boolean default, after the
    ''' message.
    ''' </summary>
    Private Function ReadyToValidate() As Boolean
        Try
            Dim lbReadyToValidate As Boolean = True
            For Each drRow As DataRow In mdtTrackableInfo.Rows
                ' Or evaluates both sides. A DBNull value gives an empty string from ToString, so
                ' the second test does not fail on null.
                If IsDBNull(drRow("TrackableFormatNumber")) Or drRow("TrackableFormatNumber").ToString().Trim() = "" Then
                    lbReadyToValidate = False
                End If
            Next
            Return lbReadyToValidate
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
#Region "Interface Functions"
    ''' <summary>
    ''' Each interface function forwards to the owner form that opened this screen. When the owner
    ''' is neither frmGRN nor frmReceiveAdvance, or the call throws, the function returns the
    ''' default False.
    ''' </summary>
    Public Function ReceiveNonTrackableItem(ByVal iReceivedQTY As Integer, ByVal dProductPrice As Decimal, ByVal iLocationID As Integer, ByVal iProductID As Integer) As Boolean
        Try
            If TypeOf CalritroOwner Is frmGRN Then
                Return CType(CalritroOwner, frmGRN).ReceiveNonTrackableItem(iReceivedQTY, dProductPrice, iLocationID, iProductID)
            ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                Return CType(CalritroOwner, frmReceiveAdvance).ReceiveNonTrackableItem(iReceivedQTY, dProductPrice, iLocationID, iProductID)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Forwards to the owner in the same way. An unknown owner or an error gives False.
    ''' </summary>
    Public Function CheckLocationStatusByProductID(ByVal iProductID As Integer) As Boolean
        Try
            If TypeOf CalritroOwner Is frmGRN Then
                Return CType(CalritroOwner, frmGRN).CheckLocationStatusByProductID(iProductID)
            ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                Return CType(CalritroOwner, frmReceiveAdvance).CheckLocationStatusByProductID(iProductID)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Forwards the rejection, together with the over-received flag, to the owner. The owner's
    ''' result is returned as is.
    ''' </summary>
    Public Function RejectNonTrackableItem(ByVal iRejectedQTY As Integer, ByVal iProductID As Integer, Optional ByVal bIsOverReceived As Boolean = False) As Boolean
        Try
            If TypeOf CalritroOwner Is frmGRN Then
                Return CType(CalritroOwner, frmGRN).RejectNonTrackableItem(iRejectedQTY, iProductID, bIsOverReceived)
            ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                Return CType(CalritroOwner, frmReceiveAdvance).RejectNonTrackableItem(iRejectedQTY, iProductID, bIsOverReceived)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Forwards the undo to the owner form. An unknown owner or an error gives False.
    ''' </summary>
    Public Function UndoReceiveNonTrackableItem(ByVal iUndoReceiveQTY As Integer, ByVal iProductID As Integer) As Boolean
        Try
            If TypeOf CalritroOwner Is frmGRN Then
                Return CType(CalritroOwner, frmGRN).UndoReceiveNonTrackableItem(iUndoReceiveQTY, iProductID)
            ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                Return CType(CalritroOwner, frmReceiveAdvance).UndoReceiveNonTrackableItem(iUndoReceiveQTY, iProductID)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' For frmGRN the flag is read straight from its iOverReceivesToReturnPool field, while
    ''' frmReceiveAdvance is asked through its method. An unknown owner gives 0.
    ''' </summary>
    Public Function GetOverReceivesToReturnPoolFlag() As Integer
        Try
            If TypeOf CalritroOwner Is frmGRN Then
                Return CType(CalritroOwner, frmGRN).iOverReceivesToReturnPool
            ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                Return CType(CalritroOwner, frmReceiveAdvance).GetOverReceivesToReturnPoolFlag()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Writes the flag through the same owner-specific path as the getter, so a value set here is
    ''' the one the getter reads back.
    ''' </summary>
    Public Sub SetOverReceivesToReturnPoolFlag(ByVal iValue As Integer)
        Try
            If TypeOf CalritroOwner Is frmGRN Then
                CType(CalritroOwner, frmGRN).iOverReceivesToReturnPool = iValue
            ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                CType(CalritroOwner, frmReceiveAdvance).SetOverReceivesToReturnPoolFlag(iValue)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Forwards to the owner. With any other owner, nothing happens.
    ''' </summary>
    Public Sub SetQtysEffectedNow()
        Try
            If TypeOf CalritroOwner Is frmGRN Then
                CType(CalritroOwner, frmGRN).SetQtysEffectedNow()
            ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                CType(CalritroOwner, frmReceiveAdvance).SetQtysEffectedNow()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
#Region "Populating Bin/Bulk Functions"
    ''' <summary>
    ''' Fills the bin and bulk combos with the containers at one location. ContainerTypeID 1 goes to
    ''' cmbBin and 2 to cmbBulk. mbLoadingBinBulk is True while the combos are rebound and the radio
    ''' buttons cleared.
    ''' </summary>
    Private Sub BindBinBulk(ByVal iLocationID As Integer)
        Try
            Dim drEmptyBinRow As DataRow
            Dim drEmptyBulkRow As DataRow
            Dim dsBins As New DataSet
            Dim dsBulks As New DataSet
            mbLoadingBinBulk = True
            ' Merging the cloned schema first gives the new DataSet a table with the same columns,
            ' so the filtered rows and the "None" row fit even when no container matches.
            dsBins.Merge(mdsLookUp.Tables("tblBinBulk").Clone)
            dsBins.Merge(mdsLookUp.Tables("tblBinBulk").Select("ContainerTypeID=1 AND LocationID =" & iLocationID))
            drEmptyBinRow = dsBins.Tables(0).NewRow()
            drEmptyBinRow("ContainerID") = 0
            drEmptyBinRow("Name") = "None"
            ' "None" is put first with ContainerID 0, so a location with no bins still offers one
            ' choice, and selecting it gives the 0 that the rejection path turns into a null
            ' container.
            dsBins.Tables(0).Rows.InsertAt(drEmptyBinRow, 0)
            With cmbBin
                .DataSource = dsBins.Tables(0)
                .DisplayMember = "Name"
                .ValueMember = "ContainerID"
            End With
            ' Both radio buttons are cleared after rebinding. Until one is checked, the rejection
            ' path uses container 0.
            rdoBin.Checked = False
            dsBulks.Merge(mdsLookUp.Tables("tblBinBulk").Clone)
            dsBulks.Merge(mdsLookUp.Tables("tblBinBulk").[Select]("ContainerTypeID=2  AND LocationID =" & iLocationID))
            drEmptyBulkRow = dsBulks.Tables(0).NewRow()
            drEmptyBulkRow("ContainerID") = 0
            drEmptyBulkRow("Name") = "None"
            dsBulks.Tables(0).Rows.InsertAt(drEmptyBulkRow, 0)
            With cmbBulk
                .DataSource = dsBulks.Tables(0)
                .DisplayMember = "Name"
                .ValueMember = "ContainerID"
            End With
            rdoBulk.Checked = False
            mbLoadingBinBulk = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the first LocationID in tblProductSiteContainer for miProductID when bin/bulk is
    ''' expanded. Otherwise, or when none is found, it returns the first location flagged
    ''' isDefaultGRNReceive. It returns 0 when neither exists.
    ''' </summary>
    Private Function GetDefaultLocation() As Integer
        Try
            GetDefaultLocation = 0
            If mbExpandBinBulk Then
                If mdsLookUp.Tables("tblProductSiteContainer") IsNot Nothing Then
                    If (mdsLookUp.Tables("tblProductSiteContainer").[Select]("ProductID =" & miProductID).Length > 0) Then
                        GetDefaultLocation = mdsLookUp.Tables("tblProductSiteContainer").[Select]("ProductID =" & miProductID)(0)("LocationID")
                    End If
                End If

            End If
            ' A product container location of 0 also falls through to the GRN default.
            If GetDefaultLocation = 0 Then
                If mdsLookUp.Tables("tblLocation").Rows.Count > 0 Then
                    If (mdsLookUp.Tables("tblLocation").[Select]("isDefaultGRNReceive = true").Length > 0) Then
                        GetDefaultLocation = CInt(mdsLookUp.Tables("tblLocation").[Select]("isDefaultGRNReceive = true")(0)("LocationID"))
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Returns True when any PurchaseOrderItemNumber row has this trackable number. Only
    ''' TrackableNumber is used in the filter. Single quotes are doubled so the value stays a single
    ''' literal inside the filter expression.
    ''' </summary>
    Private Function SearchPurchaseOrderItemNumber(ByVal PurchaseOrderDetailID As Integer, ByVal TrackableFormatID As Integer, ByVal TrackableNumber As String) As Boolean
        Try
            If mdsPurchaseOrder.Tables("PurchaseOrderItemNumber").Select("TrackableNumber='" & Replace(TrackableNumber, "'", "''") & "'").Length > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
