' Keeps the sale data cache in cSession.dsCache filled from the main service, whose answers come
' as compressed data sets that DecompressDataSet opens. SaleInitialDataList loads the whole cache
' and the session values taken from it. SaleProductDataList adds one product's data, and the
' UpdateProductCache overloads ask for it only when the product is not cached yet.
' GetLatestInventoryAndTrackableItelList brings an existing cache up to date with what changed
' since its newest inventory row, and falls back to a full load when there is no inventory to
' start from.
Option Compare Text

''' <summary>
''' The sale data cache (cSession.dsCache) as callarel's mCommon keeps it, for the parts that
''' cannot reach callarel (the presenters and models).
''' </summary>
Partial Public Module mCommon

    Public Sub GetLatestInventoryAndTrackableItelList()
        Dim StartAt As Date = Nothing
        Dim OldDateTime As Date = Nothing
        Dim NewestDateTime As Date = Nothing
        Dim UpdateInventoryTrackableItemDs As New DataSet
        Dim TrackableItems As New DataSet
        Dim tblTrakableItem As DataRow()
        Dim counter As Integer
        Dim tempTrackable As DataSet
        Dim updateInventoryTrackableItemTickDs As DataSet
        Dim trackableItemRow As DataRow
        Dim ProductIDTracked As String = ""
        Try
            tempTrackable = If(cSession.dsCache IsNot Nothing, cSession.dsCache.Copy(), Nothing)
            ' The checks run on a copy of the cache. A missing cache, a missing tblInventory or an
            ' empty one leaves no time to ask from, so the whole cache is loaded instead.
            If ((tempTrackable Is Nothing) OrElse (tempTrackable.Tables("tblInventory") Is Nothing) OrElse (tempTrackable.Tables("tblInventory").Rows.Count <= 0)) Then
                SaleInitialDataList()
            Else
                UpdateInventoryTrackableItemDs.Tables.Add(tempTrackable.Tables("tblInventory").Copy)
                ' The start point is the later of the newest creation time and the newest update
                ' time in the cached inventory. For example, newest created 9:00 and newest
                ' updated 10:30 gives StartAt 10:30; with no update times at all, StartAt is the
                ' newest creation time.
                OldDateTime = Convert.ToDateTime(UpdateInventoryTrackableItemDs.Tables("tblInventory").Compute("MAX(CreatedDate)", "").ToString())
                If (UpdateInventoryTrackableItemDs.Tables("tblInventory").Select("UpdatedDate IS NOT NULL").Length() > 0) Then
                    NewestDateTime = Convert.ToDateTime(UpdateInventoryTrackableItemDs.Tables("tblInventory").Compute("MAX(UpdatedDate)", "").ToString())
                Else

                    NewestDateTime = OldDateTime
                End If
                If (NewestDateTime > OldDateTime) Then
                    StartAt = NewestDateTime
                Else
                    StartAt = OldDateTime
                End If
                ' The server is asked for the site's inventory, products and trackable items
                ' changed since StartAt. An answer that cannot be opened gives Nothing, and every
                ' step below then does nothing.
                updateInventoryTrackableItemTickDs = DecompressDataSet(Common.oWS.GetLatestInventoryAndTrackableItems(cSession.LogedInSiteID, StartAt, cSession.DealerCode), counter)
                If ((updateInventoryTrackableItemTickDs IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblInventory") IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblInventory").Rows.Count > 0)) Then
                    cSession.dsCache.Merge(updateInventoryTrackableItemTickDs.Tables("tblInventory").Copy)
                End If

                If ((updateInventoryTrackableItemTickDs IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblProduct") IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblProduct").Rows.Count > 0)) Then
                    ' The IDs of the changed products become a comma list for an IN filter; for
                    ' example, products 12 and 40 give "12,40".
                    For Each trackableItemRow In updateInventoryTrackableItemTickDs.Tables("tblProduct").Rows
                        If trackableItemRow("ProductID") IsNot Nothing Then
                            If ProductIDTracked = "" Then
                                ProductIDTracked = trackableItemRow("ProductID").ToString.Trim
                            Else
                                ProductIDTracked += "," & trackableItemRow("ProductID").ToString.Trim
                            End If
                        End If
                    Next
                End If
                If Not ProductIDTracked = "" Then
                    ' Every cached trackable item of a changed product is dropped by rebuilding
                    ' tblTrackableItem from only the rows whose product is not in the list. This
                    ' must come before the merge below, or the server's fresh rows for those
                    ' products would be dropped along with the stale ones.
                    TrackableItems.Tables.Add(cSession.dsCache.Tables("tblTrackableItem").Clone)
                    tblTrakableItem = cSession.dsCache.Tables("tblTrackableItem").Select(String.Format("ProductID Not in ({0})", ProductIDTracked))
                    If tblTrakableItem IsNot Nothing Then
                        For Each trackableItemRow In tblTrakableItem
                            TrackableItems.Tables(0).ImportRow(trackableItemRow)
                        Next
                        ' The rebuilt table replaces the old one in a new copy of the cache, and
                        ' that copy becomes cSession.dsCache.
                        tempTrackable = cSession.dsCache.Copy()
                        tempTrackable.Tables("tblTrackableItem").Constraints.Clear()
                        tempTrackable.Tables.Remove("tblTrackableItem")
                        tempTrackable.Tables.Add(TrackableItems.Tables(0).Copy())
                        cSession.dsCache = tempTrackable.Copy()
                    End If
                End If
                ' The server's trackable items are merged last, so the changed products' items
                ' come wholly from the answer.
                If ((updateInventoryTrackableItemTickDs IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblTrackableItem") IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblTrackableItem").Rows.Count > 0)) Then
                    cSession.dsCache.Merge(updateInventoryTrackableItemTickDs.Tables("tblTrackableItem").Copy)
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Fetches, one at a time, each listed product that has no current row in the cached
    ''' tblProduct; for example, IDs 5 and 7 with only 5 cached fetch just 7. The first failed fetch
    ''' returns False at once and leaves later IDs unfetched. Nothing or an empty array returns
    ''' True, and an error such as a missing cache returns False.
    ''' </summary>
    Public Function UpdateProductCache(ByVal ProductID() As Integer) As Boolean
        Try
            If Not ProductID Is Nothing AndAlso ProductID.Length > 0 Then
                Dim arr As DataRow()
                Dim Prdid As Integer
                For Each Prdid In ProductID
                    arr = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & Prdid, Nothing, DataViewRowState.CurrentRows)
                    If arr Is Nothing OrElse arr.Length <= 0 Then
                        If Not mCommon.SaleProductDataList(Prdid) Then
                            Return False
                        End If
                    End If
                Next

            End If
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The single-product form of the overload above, with the same result rules.
    ''' </summary>
    Public Function UpdateProductCache(ByVal ProductID As Integer) As Boolean
        Try
            Dim arr As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & ProductID, Nothing, DataViewRowState.CurrentRows)
            If arr Is Nothing OrElse arr.Length <= 0 Then
                If Not mCommon.SaleProductDataList(ProductID) Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The product's data for the signed-in country and site becomes the cache when there is none
    ''' yet; otherwise it is merged into the cache. Any error returns False.
    ''' </summary>
    Public Function SaleProductDataList(ByVal ProductID As Integer) As Boolean
        Try
            Dim bytDS = Common.oWS.SaleProductDataByteList(ProductID, cSession.LogedInCountryID, cSession.LogedInSiteID, cSession.DealerCode)
            Dim len As Integer
            If cSession.dsCache Is Nothing Then
                cSession.dsCache = mCommon.DecompressDataSet(bytDS, len)
            Else
                cSession.dsCache.Merge(mCommon.DecompressDataSet(bytDS, len))
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the whole cache rather than merging into it, then derives the session values that
    ''' depend on it. An error returns False, and any values set before the error keep their new
    ''' contents.
    ''' </summary>
    Public Function SaleInitialDataList() As Boolean
        Dim dRes As DataRow()
        Try

            Dim bytDS = Common.oWS.SaleInitialDataByteList(cSession.LogedInCountryID, cSession.LogedInSiteID, 0, True, cSession.DealerCode)
            Dim len As Integer
            cSession.dsCache = mCommon.DecompressDataSet(bytDS, len)

            cSession.dsSaleEmptyCache = Common.oWS.SaleOrderDataList(-1, cSession.DealerCode)
            ' Promotion items are refreshed from the cache only when the session already holds a
            ' table of them.
            If Not cSession.dtPromotionItems Is Nothing Then
                If cSession.dsCache.Tables.Contains("tblPromotionItems") Then
                    cSession.dtPromotionItems = cSession.dsCache.Tables("tblPromotionItems").Copy()
                End If
            End If
            Dim dsRCloseCall As New DataSet()
            ' tblProductClassTracking is copied into a data set of its own for
            ' ProductClassTrackingList. A cache without that table raises an error here, and the
            ' call returns False.
            dsRCloseCall.Tables.Add(cSession.dsCache.Tables("tblProductClassTracking").Copy)
            cSession.ProductClassTrackingList = dsRCloseCall
            cSession.ReferenceData = Nothing

            ' bAllManualSale is True only when no cached product has ebusinessprocessid 13, 11, 14
            ' or 15.
            dRes = cSession.dsCache.Tables("tblProduct").Select("ebusinessprocessid = 13")
            Dim dResDrop() = cSession.dsCache.Tables("tblProduct").Select("ebusinessprocessid = 11")
            Dim dResExchange() = cSession.dsCache.Tables("tblProduct").Select("ebusinessprocessid = 14")
            Dim dResExchangeDrop() = cSession.dsCache.Tables("tblProduct").Select("ebusinessprocessid = 15")

            If dRes.Length = 0 AndAlso dResDrop.Length = 0 AndAlso dResExchange.Length = 0 AndAlso dResExchangeDrop.Length = 0 Then
                cSession.bAllManualSale = True
            Else
                cSession.bAllManualSale = False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

End Module
