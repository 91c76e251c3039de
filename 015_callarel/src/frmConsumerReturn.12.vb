' Supports the consumer return form. It decides whether the swap checkbox is enabled, runs invoice
' and barcode searches that fall back to a sale search dialog, and moves a grid's current row
' through its CurrencyManager. It also works out how much of an original invoice line can still be
' returned, checks whether a product is mandatory in its connection, and starts a new return
' header row. The methods share the form's DataTables (return order, return details, original
' invoice, trackable items) and call the web service through Common.oWS. Each method catches its
' own exceptions and shows them in a message box, so a failure leaves the method with its default
' result. Option Compare Text makes the = string comparisons below case-insensitive.
Option Compare Text

Imports Calritro.View.Common


Partial Public Class frmConsumerReturn
    Inherits frmBase

#Region " Common Declarations "

#End Region

#Region " functions "

    ''' <summary>
    ''' Counts the non-empty columns whose names begin with "Format" on the item's trackable row,
    ''' and enables chkSwap only when the count is above two. For example, Format1 to Format3 filled
    ''' gives 3 and enables it, while two filled leaves it as it was. The checkbox is never disabled
    ''' here, and an ID of zero or less keeps the count at 0.
    ''' </summary>
    Private Sub MakeSwapCheckBoxEnable(ByVal TrackableItemID As Integer)
        Try
            Dim intcount As Integer
            If dtReturnOrderDetail Is Nothing Then Exit Sub
            If dtReturnOrderDetail.Rows.Count = 0 Then Exit Sub

            If TrackableItemID > 0 Then
                ' A DBNull company flag counts as False. When the flag is set, the trackable row
                ' may not be loaded yet, so it is fetched from the service and merged in.
                Dim bWithLargeStock As Boolean = IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True
                If bWithLargeStock Then
                    If dtTrackableItem.Select("TrackableItemID = " & TrackableItemID).Length = 0 Then
                        Dim ds As DataSet = Common.oWS.ListWithNumber(TrackableItemID, 0, 0, 0, cSession.DealerCode)
                        dtTrackableItem.Merge(ds.Tables(0))
                    End If
                End If
                ' Expects the row to exist after the optional fetch; otherwise dr(0) throws and
                ' the handler shows the message.
                Dim dr() As DataRow = dtTrackableItem.Select("TrackableItemID=" & TrackableItemID)
                Dim dc As DataColumn
                For Each dc In dr(0).Table.Columns
                    If dc.ColumnName.StartsWith("Format") Then
                        ' DBNull is read as an empty string, so only columns that hold text add to
                        ' the count.
                        If Not IIf(IsDBNull(dr(0)(dc.ColumnName)) = True, "", dr(0)(dc.ColumnName)) = "" Then
                            intcount = intcount + 1
                        End If
                    End If
                Next
            End If

            If intcount > 2 Then
                chkSwap.Enabled = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' A non-blank invoice reference searches by that reference and repopulates the return order; a
    ''' blank one opens the sale search dialog instead.
    ''' </summary>
    Private Sub Search1Invoice()

        Try
            If Len(Trim(txtSearchInvoiceRef.Text)) > 0 Then
                Me.SearchByInvoiceRefOrID(Trim(txtSearchInvoiceRef.Text), 0)
                Me.PopulateReturnOrder()
            Else
                SaleOrderSearch()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' After a barcode search, moves the grid to the first row whose TrackableItemDetails contains
    ''' the typed barcode. String.Contains is ordinal, so this match is case-sensitive even under
    ''' Option Compare Text.
    ''' </summary>
    Private Sub Search2Invoice()
        Try
            If Len(Trim(txtSearchBarcode.Text)) > 0 Then
                Me.SearchByBarcode(Trim(txtSearchBarcode.Text))
                Me.PopulateReturnOrder()

                ' Positioning is only attempted when the grid is bound to a DataView, because each
                ' list item is cast to DataRowView.
                If Not IsNothing(dgvPrimary.DataSource) AndAlso TypeOf (dgvPrimary.DataSource) Is DataView Then
                    Dim cm As CurrencyManager = CType(Me.BindingContext(Me.dgvPrimary.DataSource), CurrencyManager)
                    If cm.Count > 0 Then
                        Dim i As Integer
                        For i = 0 To cm.Count - 1
                            If CType(cm.List(i), System.Data.DataRowView).Row("TrackableItemDetails").ToString.Contains(Me.txtSearchBarcode.Text.Trim()) Then
                                cm.Position = i
                                Exit For
                            End If
                        Next
                    End If
                End If
            Else
                SaleOrderSearch()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Function SaleOrderSearch() As String
        Try
            ' Shows the search over all channels, passing the form's retail-return flag and this
            ' form as CalritroOwner.
            Dim frmSearch As New frmSaleSearchForChannels(SaleOrderChannel.All, False, True, bRetailReturn)
            frmSearch.CalritroOwner = Me
            frmSearch.StartPosition = FormStartPosition.CenterParent
            frmSearch.ShowDialog()

            ' Forms shown with ShowDialog are not disposed when they close, so the dialog is
            ' disposed explicitly.
            frmSearch.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Uses the caller's BindingContext to get the grid's CurrencyManager and returns the DataRow
    ''' behind the current item. It returns Nothing when the current item is missing, and the source
    ''' must yield DataRowView items.
    ''' </summary>
    Public Shared Function GetSelectedProduct(ByRef bc As BindingContext, _
      ByRef dgvDGV As DataGridView) As DataRow
        Try

            Dim cm As CurrencyManager
            cm = CType(bc(dgvDGV.DataSource), CurrencyManager)
            If cm.Count > 0 Then
                If Not IsNothing(cm.Current) Then
                    Return CType(cm.Current, System.Data.DataRowView).Row
                Else
                    Return Nothing
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Moves the position to the first row with the given SaleOrderDetailID, and also requires
    ''' TrackableItemID to match when iTrackableItemID is positive. For example, rows (7, 11) and
    ''' (7, 12) with ID 7 and 12 select the second, while ID 7 and 0 selects the first. If nothing
    ''' matches, the position stays unchanged.
    ''' </summary>
    Public Shared Function SetSelectedProduct(ByVal iSaleOrderDetailID As Integer, ByVal iTrackableItemID As Integer, ByRef bc As BindingContext, _
    ByRef dgvDGV As DataGridView) As DataRow
        Try
            Dim cm As CurrencyManager = CType(bc(dgvDGV.DataSource), CurrencyManager)
            If cm.Count > 0 Then
                Dim i As Integer
                For i = 0 To cm.Count - 1
                    If CType(cm.List(i), System.Data.DataRowView).Row("SaleOrderDetailID") = iSaleOrderDetailID Then
                        If iTrackableItemID > 0 Then
                            If CType(cm.List(i), System.Data.DataRowView).Row("TrackableItemID") = iTrackableItemID Then
                                cm.Position = i
                                Exit For
                            End If
                        Else
                            cm.Position = i
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Moves the position to the first row whose LineID matches; without a match the position is
    ''' left as it was.
    ''' </summary>
    Public Shared Function SetSelectedProduct(ByVal iLineID As Integer, ByRef bc As BindingContext, _
    ByRef dgvDGV As DataGridView) As DataRow
        Try
            Dim cm As CurrencyManager = CType(bc(dgvDGV.DataSource), CurrencyManager)
            If cm.Count > 0 Then
                Dim i As Integer
                For i = 0 To cm.Count - 1
                    If CType(cm.List(i), System.Data.DataRowView).Row("LineID") = iLineID Then
                        cm.Position = i
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns True, sets iReturnableQuantity to 0 and shows a message when the invoice line has
    ''' already been returned. Otherwise it returns False with the quantity that may still be
    ''' returned. Under VB precedence each Not (X) = False test below reads as X itself.
    ''' </summary>
    Private Function CheckForReturnedItem(ByVal iLineID As Integer, ByRef iReturnableQuantity As Integer, ByVal strProductName As String) As Boolean
        Try
            Dim strMessage As String = String.Format("Product '{0}' already returned.", strProductName)
            Dim dr() As DataRow = frmConsumerReturnOptions.FindOriginalInvoiceItemL(iLineID, dtOriginalInvoice)
            Dim iSaleOrderDetailID As Integer = dr(0)("SaleOrderDetailID")
            Dim iTrackableItemID As Integer
            If Not IsDBNull(dr(0)("TrackableItemID")) Then iTrackableItemID = dr(0)("TrackableItemID")
            ' A connectable line that already carries a ReturnOrderDetailID is treated as
            ' returned.
            If (Not (dr(0)("bIsConnectable") AndAlso Not IsDBNull(dr(0)("ReturnOrderDetailID"))) = False) Then
                iReturnableQuantity = 0
                MsgBox(strMessage, MsgBoxStyle.Information, "calritro connect")
                Return True
            ElseIf (Not (dr(0)("bIsConnectable") AndAlso IsDBNull(dr(0)("ReturnOrderDetailID"))) = False) Then
                Dim dr1() As DataRow = frmConsumerReturnOptions.FindConnectionComponent(dr(0)("ConnectionComponentID"), dtOriginalConnectionComponent)
                If Not IsDBNull(dr1(0)("ReturnOrderDetailID")) Then
                    iReturnableQuantity = 0
                    MsgBox(strMessage, MsgBoxStyle.Information, "calritro connect")
                    Return True
                ElseIf (Not (IIf(IsDBNull(dr1(0)("bManuallyRemoved")), False, dr1(0)("bManuallyRemoved")) AndAlso IIf(IsDBNull(dr1(0)("bReturned")), False, dr1(0)("bReturned")) = True) = False) Then
                    iReturnableQuantity = 0
                    MsgBox(strMessage, MsgBoxStyle.Information, "calritro connect")
                    Return True
                Else
                    iReturnableQuantity = 1
                    Return False
                End If
            ElseIf dr(0)("bIntangible") Then
                iReturnableQuantity = 1
                Return False
            ElseIf (Not (Not dr(0)("bIntangible") AndAlso iTrackableItemID > 0) = False) Then
                If Not IsDBNull(dr(0)("ReturnOrderDetailID")) Then
                    iReturnableQuantity = 0
                    MsgBox(strMessage, MsgBoxStyle.Information, "calritro connect")
                    Return True
                Else
                    'check whether the trackable item had previously been returned
                    Dim dr1() As DataRow = frmConsumerReturnOptions.FindSaleOrderItemTI(dr(0)("TrackableItemID"), dtOriginalSaleOrderItem)
                    If Not IsDBNull(dr1(0)("ReturnOrderDetailID")) Then
                        iReturnableQuantity = 0
                        MsgBox(strMessage, MsgBoxStyle.Information, "calritro connect")
                        Return True
                    Else
                        iReturnableQuantity = 1
                        Return False
                    End If
                End If
            ElseIf (Not (Not dr(0)("bIntangible") AndAlso iTrackableItemID = 0) = False) Then
                Dim iQuantity As Integer = 0
                Dim iSaleQty As Integer = 0
                Dim dsReturnedItems As DataSet = Common.oWS.SaleReturnQuantityReturnedCheck(dr(0)("SaleOrderDetailID"), Me.iReturnOrderID, cSession.DealerCode)
                If dsReturnedItems.Tables("tblReturnedItems").Rows.Count > 0 Then
                    iQuantity = dsReturnedItems.Tables("tblReturnedItems").Rows(0)("ReturnedQTY")
                    iSaleQty = dsReturnedItems.Tables("tblReturnedItems").Rows(0)("SaleQty")
                End If
                Dim dr2() As DataRow = frmConsumerReturnOptions.FindSaleOrderDetailED(iSaleOrderDetailID, dtReturnOrderDetail, -1)
                If dr2.Length > 0 Then
                    For Each dr3 As DataRow In dr2
                        iQuantity = iQuantity + Math.Abs(CInt(dr3("Quantity")))
                    Next
                End If
                ' Example: sold 5, returned 2 on the server and 1 on this return leaves 2. Zero
                ' remaining means already returned.
                If iSaleQty - iQuantity = 0 Then
                    iReturnableQuantity = 0
                    MsgBox(strMessage, MsgBoxStyle.Information, "calritro connect")
                    Return True
                Else
                    ' Caps the result at the line's quantity. A line of 3 with 2 remaining gives
                    ' 2; a line of 1 gives 1.
                    If (dr(0)("Quantity") - (iSaleQty - iQuantity)) >= 0 Then
                        iReturnableQuantity = iSaleQty - iQuantity
                    Else
                        iReturnableQuantity = dr(0)("Quantity")
                    End If
                    Return False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the product's multiplicity in its connection definition is 4 or 5, which
    ''' the message calls mandatory. bNoInteraction hides only that message, not error messages.
    ''' </summary>
    Private Function ConnectionDefinitionnCheckFailed(ByVal iConnectionID As Integer, ByVal iProductID As Integer, ByVal bNoInteraction As Boolean) As Boolean
        Try
            Dim dr As DataRow
            Dim iUnCompressedBytes As Integer
            Dim bytCompressDataSet() As Byte
            ' Rows.Find needs a primary key on tblProduct. A product missing from the session
            ' cache is fetched compressed, then decompressed into a new cache or merged into the
            ' existing one.
            If cSession.dsCache IsNot Nothing Then dr = cSession.dsCache.Tables("tblProduct").Rows.Find(iProductID)
            If dr Is Nothing Then
                bytCompressDataSet = Common.oWS.SaleProductDataByteList(iProductID, cSession.LogedInCountryID, cSession.LogedInSiteID, cSession.DealerCode)
                If cSession.dsCache Is Nothing Then
                    cSession.dsCache = mCommon.DecompressDataSet(bytCompressDataSet, iUnCompressedBytes)
                Else
                    cSession.dsCache.Merge(mCommon.DecompressDataSet(bytCompressDataSet, iUnCompressedBytes))
                End If
            End If

            Dim iConnectionDefinitionID, iProductClassID, iProductTypeID, iMultiplicityID As Integer
            ' The lookup chain runs connection to definition, product to class, class to type,
            ' then definition plus type to multiplicity. Each step takes the first match, and a
            ' missing row throws into the handler.
            iConnectionDefinitionID = dtOriginalConnection.Select("ConnectionID=" & iConnectionID.ToString)(0)("ConnectionDefinitionID")
            iProductClassID = dtProduct.Rows.Find(iProductID)("ProductClassID")
            iProductTypeID = dtProductClass.Rows.Find(iProductClassID)("ProductTypeID")
            iMultiplicityID = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & _
            iConnectionDefinitionID.ToString & " AND ProductTypeID=" & iProductTypeID.ToString)(0)("MultiplicityID")
            If iMultiplicityID = 4 Or iMultiplicityID = 5 Then
                Dim strMessage As Object = "Item '" & dtProduct.Rows.Find(iProductID)("Name").ToString & "' is mandatory for it's connection."
                If Not bNoInteraction Then
                    MsgBox(strMessage, MsgBoxStyle.Exclamation, "calritro connect")
                End If
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#Region " Return Header "
    ''' <summary>
    ''' Builds an incomplete return order row with the next customer-return reference for this site
    ''' and workstation, and the current employee and shift. The row is added to dtReturnOrder
    ''' before UpdateReturnData and LoadReturnOrder are called, in that order.
    ''' </summary>
    Private Sub CreateNewReturnHeader()
        Try
            Dim dr As DataRow = dtReturnOrder.NewRow
            dr("SaleOrderRef") = GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, cMRUReference.CustomerReturn).ToString
            dr("SaleDate") = Date.Now
            dr("SaleOrderStatusID") = lstReturnStatusType.Item("Incomplete Order")
            dr("IsRequirmentCompleted") = False
            dr("SaleOrderTypeID") = CInt(cEnums.SaleOrderTypes.Return)
            dr("SiteID") = cSession.LogedInSiteID
            dr("CurrencyID") = 1
            dr("EmployeeID") = cSession.LogedInEmployeeID
            dr("ShiftID") = cSession.ShiftID()
            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
            dtReturnOrder.Rows.Add(dr)
            UpdateReturnData()
            LoadReturnOrder()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

#End Region

#End Region


End Class
