' Loads this site's bin and bulk containers from the web service and splits them by container type
' into two tables, each headed by an "N/A" row. It then filters both tables by the chosen location
' to fill the bin and bulk combos, and lets only one of those combos stay active.
' LoadBinBulkLocations must run before BindBinBulkLocations, because it sets the dtBin and dtBulk
' fields that the binding reads. A set of shared lookup helpers run DataTable.Select filters built
' from integer IDs; on error each one shows a message box and returns Nothing. The remaining
' helpers copy the form's return choices into return-order-detail and sale-order-item rows, and
' pick a default stock location.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmConsumerReturnOptions
    Inherits frmBase

#Region "Declaration"

#End Region

#Region "Functions/Methods"

    ''' <summary>
    ''' Fetches the full bin/bulk list for the session's site and dealer, then fills dsBin, dsBulk,
    ''' dtBin and dtBulk. The DataSets are recreated on each call, so a failed or empty fetch leaves
    ''' them empty and leaves dtBin and dtBulk as they were.
    ''' </summary>
    Private Sub LoadBinBulkLocations(ByVal iSiteID As Integer)
        Try
            dsBinBulkLocations = Common.oWS.BinBulkList(0, 0, 0, cSession.LogedInSiteID, cSession.DealerCode)

            dsBin = New DataSet
            dsBulk = New DataSet

            If Not dsBinBulkLocations Is Nothing AndAlso dsBinBulkLocations.Tables.Count > 0 Then
                If dsBinBulkLocations.Tables("tblBinBulk").Rows.Count > 0 Then
                    ' Merge of the selected rows copies them into dsBin as a table with the same
                    ' schema. The Tables.Count checks below keep dtBin and dtBulk from being set
                    ' when the merge added no table.
                    dsBin.Merge(dsBinBulkLocations.Tables("tblBinBulk").Select("ContainerTypeID=1"))
                    dsBulk.Merge(dsBinBulkLocations.Tables("tblBinBulk").Select("ContainerTypeID=2"))

                    If Not dsBin Is Nothing AndAlso dsBin.Tables.Count > 0 Then
                        dtBin = dsBin.Tables(0)
                        Dim drNewRow_ As DataRow
                        ' The placeholder row has ContainerID 0 and no LocationID.
                        ' BindBinBulkLocations keeps it through the "or ContainerID=0" clause, and
                        ' BindBinBulkStatus selects it by setting value 0.
                        drNewRow_ = dtBin.NewRow
                        drNewRow_.Item("ContainerID") = 0
                        drNewRow_.Item("ContainerTypeID") = 1
                        drNewRow_.Item("Name") = "N/A"
                        dtBin.Rows.InsertAt(drNewRow_, 0)
                    End If

                    If Not dsBulk Is Nothing AndAlso dsBulk.Tables.Count > 0 Then
                        dtBulk = dsBulk.Tables(0)
                        Dim drNewRow2_ As DataRow
                        drNewRow2_ = dtBulk.NewRow
                        drNewRow2_.Item("ContainerID") = 0
                        drNewRow2_.Item("ContainerTypeID") = 2
                        drNewRow2_.Item("Name") = "N/A"
                        dtBulk.Rows.InsertAt(drNewRow2_, 0)
                    End If

                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the bin and bulk combos to the containers of one location, plus the N/A row. It does
    ''' nothing until cmbLocation has a data source. For example, LocationID 5 gives the filter
    ''' "LocationID=5 or ContainerID=0".
    ''' </summary>
    Private Sub BindBinBulkLocations(ByVal LocationID As Integer)
        Try
            If Not IsNothing(cmbLocation.DataSource) Then

                Dim dsBinTemp, dsBulkTemp As DataSet

                dsBinTemp = New DataSet
                dsBulkTemp = New DataSet

                ' The merge goes into a new DataSet each time, so the combos get fresh tables
                ' while dtBin and dtBulk stay whole for later filtering.
                If dtBin.Rows.Count > 0 Then dsBinTemp.Merge(dtBin.Select("LocationID=" & LocationID & " or ContainerID=0"))
                If dtBulk.Rows.Count > 0 Then dsBulkTemp.Merge(dtBulk.Select("LocationID=" & LocationID & " or ContainerID=0"))

                If Not dsBinTemp Is Nothing AndAlso dsBinTemp.Tables.Count > 0 Then
                    With cmbBinLocation
                        .DisplayMember = "Name"
                        .ValueMember = "ContainerID"
                        .DataSource = dsBinTemp.Tables(0)
                        ' Resets each combo to its first row after rebinding, so a container from
                        ' the previous location never stays selected.
                        .SelectedIndex = 0
                    End With
                End If

                If Not dsBulkTemp Is Nothing AndAlso dsBulkTemp.Tables.Count > 0 Then
                    With cmbBulkArea
                        .DisplayMember = "Name"
                        .ValueMember = "ContainerID"
                        .DataSource = dsBulkTemp.Tables(0)
                        .SelectedIndex = 0
                    End With
                End If

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Type 1 (bin, matching the ContainerTypeID=1 split above) clears the bulk combo to the N/A
    ''' value 0 and disables it. Type 2 does the reverse. Any other value leaves both combos
    ''' unchanged.
    ''' </summary>
    Private Sub BindBinBulkStatus(ByVal ContainetTypeID As Integer)
        Try
            Select Case ContainetTypeID
                Case 1
                    cmbBulkArea.SelectedValue = 0
                    cmbBulkArea.Enabled = False
                    cmbBinLocation.Enabled = True
                Case 2
                    cmbBinLocation.SelectedValue = 0
                    cmbBinLocation.Enabled = False
                    cmbBulkArea.Enabled = True
            End Select
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Both IIf branches are plain strings, so evaluating both is harmless. For example, (12, 7)
    ''' gives "SaleOrderDetailID=12 AND TrackableItemID=7", while (12, 0) gives
    ''' "SaleOrderDetailID=12 " and matches every item of that detail. Like the other Find helpers,
    ''' it returns Nothing after the message box if Select throws, so callers must check for Nothing
    ''' as well as for an empty array.
    ''' </summary>
    Public Shared Function FindOriginalInvoiceItem(ByVal iSaleOrderDetailID As Integer, ByVal iTrackableItemID As Integer, ByRef dtOriginalInvoice As DataTable) As DataRow()
        Try
            Return dtOriginalInvoice.Select("SaleOrderDetailID=" & iSaleOrderDetailID.ToString & IIf(iTrackableItemID > 0, " AND TrackableItemID=" & iTrackableItemID.ToString, " "))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindOriginalInvoiceItemCC(ByVal iConnectionComponentID As Integer, ByRef dtOriginalInvoice As DataTable) As DataRow()
        Try
            Return dtOriginalInvoice.Select("ConnectionComponentID=" & iConnectionComponentID.ToString)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindOriginalInvoiceItemL(ByVal iLineID As Integer, ByRef dtOriginalInvoice As DataTable) As DataRow()
        Try
            Return dtOriginalInvoice.Select("LineID=" & iLineID.ToString)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindSupplier(ByVal iSupplierID As Integer, ByRef dtSupplier As DataTable) As DataRow()
        Try
            Return dtSupplier.Select("SupplierID=" & iSupplierID.ToString)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindTrackableItem(ByVal iTrackableItemID As Integer, ByRef dtTrackableItem As DataTable) As DataRow()
        Try
            ' A DBNull bWithLargeStock flag on the first company row counts as False. When the
            ' flag is on and the item is not yet in the table, the item is fetched by
            ' ListWithNumber and merged into the caller's table. Later lookups of that ID are then
            ' served locally.
            If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")) = True, False, cSession.CompanyData.Tables("tblCompany").Rows(0).Item("bWithLargeStock")) = True Then
                If dtTrackableItem.Select("TrackableItemID = " & iTrackableItemID).Length = 0 Then
                    Dim dsTI As DataSet = Common.oWS.ListWithNumber(iTrackableItemID, 0, 0, 0, cSession.DealerCode)
                    dtTrackableItem.Merge(dsTI.Tables(0))
                End If
            End If
            Return dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID.ToString)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindProduct(ByVal iProductID As Integer) As DataRow()
        Try
            ' Reads from the session-wide cached product table rather than a table passed in by
            ' the caller.
            Dim dtTemp As DataTable = cSession.dsCache.Tables("tblProduct")
            Return dtTemp.Select("ProductID=" & iProductID.ToString)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindSaleOrderDetail(ByVal iSaleOrderDetailID As Integer, ByRef dtSaleOrderDetail As DataTable) As DataRow()
        Try
            ' The sort by SaleOrderDetailID has no effect on a single-ID match, but it gives a
            ' stable order if duplicates exist.
            Return dtSaleOrderDetail.Select("SaleOrderDetailID=" & iSaleOrderDetailID.ToString, "SaleOrderDetailID")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' The sign of iQtyFilter picks the rows: positive keeps Quantity&gt;0, negative keeps
    ''' Quantity&lt;0, and zero keeps any quantity. Boolean.ToString yields True or False, which the
    ''' Select expression reads as a boolean literal. For example, (40, True, table, -1) gives
    ''' "ProductID=40 AND bIsConnectable=True AND Quantity&lt;0".
    ''' </summary>
    Public Shared Function FindSaleOrderDetailP(ByVal iProductID As Integer, ByVal bIsConnectable As Boolean, ByRef dtSaleOrderDetail As DataTable, Optional ByVal iQtyFilter As Integer = 0) As DataRow()
        Try
            If iQtyFilter > 0 Then
                Return dtSaleOrderDetail.Select("ProductID=" & iProductID.ToString & " AND bIsConnectable=" & bIsConnectable.ToString & " AND Quantity>0", "SaleOrderDetailID")
            ElseIf iQtyFilter < 0 Then
                Return dtSaleOrderDetail.Select("ProductID=" & iProductID.ToString & " AND bIsConnectable=" & bIsConnectable.ToString & " AND Quantity<0", "SaleOrderDetailID")
            Else
                Return dtSaleOrderDetail.Select("ProductID=" & iProductID.ToString & " AND bIsConnectable=" & bIsConnectable.ToString, "SaleOrderDetailID")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Uses the same sign rule for iQtyFilter as FindSaleOrderDetailP, but matches on
    ''' ExistingSaleOrderDetailID.
    ''' </summary>
    Public Shared Function FindSaleOrderDetailED(ByVal iExistingSaleOrderDetailID As Integer, ByRef dtSaleOrderDetail As DataTable, Optional ByVal iQtyFilter As Integer = 0) As DataRow()
        Try
            If iQtyFilter > 0 Then
                Return dtSaleOrderDetail.Select("ExistingSaleOrderDetailID=" & iExistingSaleOrderDetailID.ToString & " AND Quantity>0", "SaleOrderDetailID")
            ElseIf iQtyFilter < 0 Then
                Return dtSaleOrderDetail.Select("ExistingSaleOrderDetailID=" & iExistingSaleOrderDetailID.ToString & " AND Quantity<0", "SaleOrderDetailID")
            Else
                Return dtSaleOrderDetail.Select("ExistingSaleOrderDetailID=" & iExistingSaleOrderDetailID.ToString, "SaleOrderDetailID")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' The item lookups by trackable item, return detail and sale detail all sort by
    ''' SaleOrderItemID, so callers get rows in ascending item order.
    ''' </summary>
    Public Shared Function FindSaleOrderItemTI(ByVal iTrackableItemID As Integer, ByRef dtSaleOrderItem As DataTable) As DataRow()
        Try
            Return dtSaleOrderItem.Select("TrackableItemID=" & iTrackableItemID.ToString, "SaleOrderItemID")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindSaleOrderItemRD(ByVal iReturnOrderDetailID As Integer, ByRef dtSaleOrderItem As DataTable) As DataRow()
        Try
            Return dtSaleOrderItem.Select("ReturnOrderDetailID=" & iReturnOrderDetailID.ToString, "SaleOrderItemID")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindSaleOrderItemSD(ByVal iSaleOrderDetailID As Integer, ByRef dtSaleOrderItem As DataTable) As DataRow()
        Try
            Return dtSaleOrderItem.Select("SaleOrderDetailID=" & iSaleOrderDetailID.ToString, "SaleOrderItemID")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' The connection-component lookups all sort by ConnectionComponentID, whichever key they
    ''' filter on.
    ''' </summary>
    Public Shared Function FindConnectionComponentSD(ByVal iSaleOrderDetailID As Integer, ByRef dtConnectionComponent As DataTable) As DataRow()
        Try
            Return dtConnectionComponent.Select("SaleOrderDetailID=" & iSaleOrderDetailID.ToString, "ConnectionComponentID")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindConnectionComponent(ByVal iConnectionComponentID As Integer, ByRef dtConnectionComponent As DataTable) As DataRow()
        Try
            Return dtConnectionComponent.Select("ConnectionComponentID=" & iConnectionComponentID.ToString, "ConnectionComponentID")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindConnectionComponentRD(ByVal iReturnOrderDetailID As Integer, ByRef dtConnectionComponent As DataTable) As DataRow()
        Try
            Return dtConnectionComponent.Select("ReturnOrderDetailID=" & iReturnOrderDetailID.ToString, "ConnectionComponentID")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindConnectionComponentC(ByVal iConnectionID As Integer, ByRef dtConnectionComponent As DataTable) As DataRow()
        Try
            Return dtConnectionComponent.Select("ConnectionID=" & iConnectionID.ToString, "ConnectionComponentID")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindConnection(ByVal iConnectionID As Integer, ByRef dtConnection As DataTable) As DataRow()
        Try
            Return dtConnection.Select("ConnectionID=" & iConnectionID.ToString)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' The default LocationID -1 matches rows with a null LocationID rather than every location.
    ''' The IsDefault DESC sort puts the default inventory row first, so element 0 is the preferred
    ''' match.
    ''' </summary>
    Public Shared Function FindInventoryNew(ByVal ProductID As Integer, ByRef dtInventoryNew As DataTable, Optional ByVal LocationID As Integer = -1) As DataRow()
        Try
            If LocationID = -1 Then
                Return dtInventoryNew.Select("ProductID=" & ProductID.ToString & " AND LocationID IS NULL", "IsDefault DESC")
            Else
                Return dtInventoryNew.Select("ProductID=" & ProductID.ToString & " AND LocationID = " & LocationID.ToString, "IsDefault DESC")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Private Function GetDisplayOption(ByVal bOption As Boolean) As String
        Try
            If bOption = True Then
                Return "Yes"
            Else
                Return "No"
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Copies the shared return settings into a return-order-detail row. RestockingFee takes
    ''' txtRestockingFee.Tag when the Tag is numeric, otherwise the control's Amount. Rows flagged
    ''' bIntangible keep their existing LocationID. The pick-list, dispatched and canceled
    ''' quantities start at 0. ContainerID is written only when bin/bulk selection is shown.
    ''' </summary>
    Private Sub AssignRODCommon(ByRef drROD As DataRow)
        Try
            drROD("ReturnComment") = txtComment.Text
            drROD("RestockingFee") = IIf(IsNumeric(txtRestockingFee.Tag), txtRestockingFee.Tag, txtRestockingFee.Amount)
            drROD("SupplierReturnReasonID") = cmbSupReturnType.SelectedValue
            drROD("ReturnReasonID") = cmbReturnReason.SelectedValue
            If Not IsDBNull(drROD("bIntangible")) AndAlso CBool(drROD("bIntangible")) Then
            Else
                drROD("LocationID") = cmbLocation.SelectedValue
            End If
            drROD("PickListQty") = 0
            drROD("DispatchedQty") = 0
            drROD("CanceledQty") = 0
            If bShowBinBulk = True Then drROD("ContainerID") = iSelectedContainerID
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub AssignSOICommon(ByRef drSOI As DataRow)
        Try
            'SOIStatus in return destination
            Select Case cmbReturnDestination.SelectedIndex
                Case 0
                    drSOI("ItemStatusID") = 6
                Case 1
                    drSOI("ItemStatusID") = 1
            End Select

            drSOI("RANumber") = txtRANumber.Text
            drSOI("bAllComponentsIncluded") = chkAllComponentsIncluded.Checked

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' For returns to stock, it picks the location flagged isDefaultSaleReturn with the lowest
    ''' SequenceNumber, falling back to the isDefault location. For returns to customer, it uses
    ''' only the isDefault location, and only when a numeric location is already selected. Nothing
    ''' changes when no location matches.
    ''' </summary>
    Private Sub SetDefaultReturnLocation()
        Try
            Dim drReturn() As DataRow
            Dim drDefault() As DataRow

            If cmbReturnDestination.SelectedIndex = 0 Then 'To Stock
                If Not IsNothing(cmbLocation.DataSource) Then
                    ' The combo's data source is cast to DataView, and its underlying table is
                    ' queried, so the search sees every location regardless of the view's filter.
                    drReturn = CType(cmbLocation.DataSource, DataView).Table.Select("isDefaultSaleReturn=" & "1", "SequenceNumber")
                    If drReturn.Length > 0 Then
                        cmbLocation.SelectedValue = drReturn(0)("LocationID")
                    Else
                        drDefault = CType(cmbLocation.DataSource, DataView).Table.Select("isDefault=" & "1", "SequenceNumber")
                        If drDefault.Length > 0 Then
                            cmbLocation.SelectedValue = drDefault(0)("LocationID")
                        End If
                    End If
                End If
            ElseIf cmbReturnDestination.SelectedIndex = 1 Then 'To Customer
                If Not IsNothing(cmbLocation.DataSource) AndAlso IsNumeric(cmbLocation.SelectedValue) Then
                    drDefault = CType(cmbLocation.DataSource, DataView).Table.Select("isDefault=" & "1", "SequenceNumber")
                    If drDefault.Length > 0 Then
                        cmbLocation.SelectedValue = drDefault(0)("LocationID")
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


#End Region

End Class
