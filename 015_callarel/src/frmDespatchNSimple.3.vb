' Drives one product line of a despatch: it resolves which despatch detail row is being worked on,
' shows either a trackable-item grid or a quantity entry panel, and loads the location lists used
' to filter stock. PopulateItemHeader must run before PopulateItemDetails, because it sets
' iDespatchDetailID and bIsTrackable, and PopulateItemDetails reads both to choose a panel.
' PopulateLookups binds cmbLocation1 and cmbLocation2, whose selected values PopulateItemDetails
' passes on as location filters. The shared Find helpers build DataTable.Select filter strings
' from their arguments. If a helper throws, the error appears in a message box and the helper
' returns Nothing, so callers get either Nothing or a possibly empty row array.
Option Compare Text

Imports Calritro.View.Common

Imports System.Runtime.InteropServices.Marshal
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Calritro.View.UserControls

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports BarTender
Imports Spire.Pdf
Imports System.Web

Partial Public Class frmDespatchNSimple
    Inherits frmBase

#Region " Variables "

#End Region
#Region "Method"

    ''' <summary>
    ''' Clears the trackable flag and labels, then works out the despatch detail row. If none is
    ''' chosen yet, it takes the most-needed row by picked quantity, or by ordered quantity when
    ''' that row is intangible, and stores its ID in iDespatchDetailID. It then reads bTrackable
    ''' through the product and its product class. The form closes when the product, its class or
    ''' the flag cannot be found.
    ''' </summary>
    Private Sub PopulateItemHeader()
        Try
            Dim dr As DataRow
            bIsTrackable = False
            lblProductName.Text = ""
            lblPicked.Text = ""

            If iDespatchDetailID = 0 Then
                'Means No Product Trackable Record
                Dim drD() As DataRow = FindDespatchDetailMostNeeded(iProductID, True, dtDespatchDetail)
                ' Indexing drD(0) assumes at least one detail row exists for the product; with
                ' none, the exception is caught below and only shown in the message box.
                If CBool(drD(0)("bIntangible")) Then
                    drD = FindDespatchDetailMostNeeded(iProductID, False, dtDespatchDetail)
                End If
                dr = drD(0)
                iDespatchDetailID = CInt(dr("DespatchDetailID"))
            Else
                ' Rows.Find looks up by the table's primary key and returns Nothing when no row
                ' matches, which the check below handles.
                dr = dtDespatchDetail.Rows.Find(iDespatchDetailID)
            End If

            If Not IsNothing(dr) Then
                lblProductName.Text = CStr(dr("ProductName"))
                lblPicked.Text = CStr(dr("QtyPicked"))
                ' PopulateItemDetails clears and refills this label from the same row, so the
                ' value shown here lasts only until the details are populated.
                lblDespatched.Text = CStr(dr("QtyDespatched"))
            End If

            Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & iProductID.ToString)
            If drProduct.Length > 0 Then
                ' The product's ProductClassID is the link to the class row that holds the
                ' trackable flag.
                Dim drProductClass() As DataRow = dtProductClass.Select("ProductClassID=" & drProduct(0)("ProductClassID").ToString)
                If drProductClass.Length > 0 Then
                    ' A missing or DBNull flag is treated the same as a missing product or class:
                    ' the form is closed rather than assuming a non-trackable item.
                    If Not IsNothing(drProductClass(0)("bTrackable")) AndAlso Not IsDBNull(drProductClass(0)("bTrackable")) Then
                        bIsTrackable = CBool(drProductClass(0)("bTrackable"))
                    Else
                        Me.Close()
                    End If
                Else
                    Me.Close()
                End If
            Else
                Me.Close()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when bPopulateNotrequired is set. Otherwise it hides all three panels and the
    ''' OK button, then shows exactly one panel. Trackable items with iTrackableOption 1 get the
    ''' already-despatched grid, other trackable items get the selectable-items grid, and
    ''' non-trackable items get the quantity panel with the available stock.
    ''' </summary>
    Private Sub PopulateItemDetails()
        Try
            If bPopulateNotrequired Then Exit Sub

            lblDespatched.Text = ""
            pnlDespatchedItems.Visible = False
            pnlSelectQuantity.Visible = False
            pnlSelectItems.Visible = False
            btnOK.Visible = False

            ' This row is also read below for SaleOrderDetailID when the line is manually
            ' allocated.
            Dim dr As DataRow = dtDespatchDetail.Rows.Find(iDespatchDetailID)
            If Not IsNothing(dr) Then
                lblDespatched.Text = CStr(dr("QtyDespatched"))
                lblOutstanding.Text = CStr(dr("QtyOutstandingLine"))
            End If

            If bIsTrackable Then
                If (iTrackableOption = 1) Then
                    'show existing despatched trackable items
                    pnlDespatchedItems.Visible = True
                    Me.GridInitialize(dgvDespatchedItems)
                    ' The final argument 0 and the False flag are passed through unchanged to the
                    ' grid loader. This call lists items already despatched against this detail
                    ' line.
                    GetDespatchedTrackableItems(dgvDespatchedItems, dtSaleOrderItem, dtDespatchDetail, dtTrackableItemDespatch, iProductID, False, iDespatchDetailID, 0)

                    'If mbbin then load despatched items of the dtDespatchDetail
                    If mbExpandBinBulk = True Then
                        Me.GridInitialize(dgvSelectItemsBatch)
                        ' In bin bulk mode a second grid lists the despatched items for the
                        ' current sBatchNumber.
                        GetDespatchedTrackableItemsBatch(dgvSelectItemsBatch, dtSaleOrderItem, dtDespatchDetail, dtTrackableItemDespatch, iProductID, False, iDespatchDetailID, sBatchNumber)
                    End If

                Else
                    'show list of trackable items to select for despatching
                    pnlSelectItems.Visible = True
                    Me.GridInitialize(dgvSelectItems)
                    ' Location 0, which matches the "<< All >>" entry that PopulateLookups
                    ' inserts, is passed when cmbLocation1 has no numeric selection.
                    GetToBeDespatchedTrackableItems(dgvSelectItems, dtDespatchDetail, dtTrackableItemDespatch, iProductID, IIf(IsNumeric(cmbLocation1.SelectedValue), CInt(cmbLocation1.SelectedValue), 0), True, 0)

                    If mbExpandBinBulk = True Then
                        ' In bin bulk mode the batch grid is only reset here and not filled, so
                        ' rows from an earlier line do not linger in it.
                        Me.GridInitialize(dgvSelectItemsBatch)
                    End If

                End If
            Else
                'show select quantity for despatching
                pnlSelectQuantity.Visible = True
                pnlSelectQuantity.BringToFront()
                btnOK.Visible = True

                Dim iQty As Integer
                ' Manually allocated lines ask the web service for stock available to that sale
                ' order detail. All other lines compute availability locally from dtInventory at
                ' the location chosen in cmbLocation2.
                If FindbManuallyAllocated(iDespatchDetailID, dtDespatchDetail, dtSaleOrderDetail) Then
                    iQty = oWS.SaleDespatchGetAvailableQty(CInt(dr("SaleOrderDetailID")), cSession.DealerCode)
                Else
                    iQty = GetAvailableQty(iProductID, IIf(IsNumeric(cmbLocation2.SelectedValue), CInt(cmbLocation2.SelectedValue), 0), dtInventory, 0)
                End If
                lblAvailable.Text = iQty.ToString
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds mdsLookups from the web service's location list for iStockSiteID and drops
    ''' locations not available for sale. It adds an "&lt;&lt; All &gt;&gt;" row with LocationID 0
    ''' at the top and binds both combos. In bin bulk mode each name also shows its available
    ''' quantity, and both combos start on the default location.
    ''' </summary>
    Private Sub PopulateLookups()
        Try
            mdsLookups = New DataSet
            Dim DefaultItem As Integer = 0
            mdsLookups.Merge(oWS.SiteLocationList(iStockSiteID, cSession.DealerCode))

            Dim dt As DataTable = New DataTable
            dt = mdsLookups.Tables("tblLocation")

            'remove unavailable locations as it should not be available to be selectable for selling items
            For Each row As DataRow In dt.Rows
                If CBool(row("isAvailableForSale")) = False Then
                    ' Delete only marks the row; the AcceptChanges call after the loop drops the
                    ' marked rows, so the loop never removes rows from the collection it is
                    ' walking.
                    row.Delete()
                Else
                    'If BinBulkmode Then rowname and value will be changed to display Qty Avaiable at the Location
                    If mbExpandBinBulk = True Then
                        Dim iQty As Integer = GetAvailableQty(iProductID, CInt(row("LocationID")), dtInventory, 0)
                        ' For example, a location named Main holding 5 units of the product is
                        ' shown as "Main- (Qty 5)".
                        row("name") = row("name") & "- (Qty " & iQty & ")"
                    End If
                End If
            Next
            dt.AcceptChanges()

            ' The row is added after AcceptChanges, so it stays in the table as a new row and is
            ' carried into both copies below.
            Dim dr As DataRow = dt.NewRow
            dr("LocationID") = 0
            dr("Name") = TranslateText("<< All >>", "")
            dt.Rows.InsertAt(dr, 0)

            With cmbLocation1
                ' Each combo gets its own copy of the table. Binding both to the same view would
                ' make them share one currency manager, so selecting in one would move the other.
                .DataSource = dt.Copy.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With

            With cmbLocation2
                .DataSource = dt.Copy.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With

            If mbExpandBinBulk = True Then
                'If Bin Bulk Location is enabled then Set the default combo value
                If IIf(dt IsNot Nothing AndAlso dt.Rows.Count > 0, 1, 0) Then
                    ' Only the first default location is used. With no default, DefaultItem stays
                    ' 0 and both combos select "<< All >>".
                    Dim mdrDefaultDetail As DataRow() = dt.Select("isDefault = 1")

                    If mdrDefaultDetail.Length > 0 Then
                        DefaultItem = CInt(mdrDefaultDetail(0)("LocationID"))
                    End If
                End If
                Me.cmbLocation1.SelectedValue = DefaultItem
                Me.cmbLocation2.SelectedValue = DefaultItem
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region "Public Find Method"
    ''' <summary>
    ''' LocationID -1 (the default) selects the product's inventory rows with no location, 0 selects
    ''' rows at any positive location, and any other value selects that exact location. Sorting by
    ''' IsDefault DESC puts default rows first, so callers can take element 0.
    ''' </summary>
    Public Shared Function FindInventoryNew(ByVal ProductID As Integer, ByRef dtInventoryNew As DataTable, Optional ByVal LocationID As Integer = -1) As DataRow()
        Try
            If LocationID = -1 Then
                Return dtInventoryNew.Select("ProductID=" & ProductID.ToString & " AND LocationID IS NULL", "IsDefault DESC")
            ElseIf LocationID = 0 Then
                Return dtInventoryNew.Select("ProductID=" & ProductID.ToString & " AND LocationID > 0", "IsDefault DESC")
            Else
                Return dtInventoryNew.Select("ProductID=" & ProductID.ToString & " AND LocationID = " & LocationID.ToString, "IsDefault DESC")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Same filters and ordering as FindInventoryNew; only the parameter name differs.
    ''' </summary>
    Public Shared Function FindInventory(ByVal ProductID As Integer, ByRef dtInventory As DataTable, Optional ByVal LocationID As Integer = -1) As DataRow()
        Try
            If LocationID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID IS NULL", "IsDefault DESC")
            ElseIf LocationID = 0 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID > 0", "IsDefault DESC")
            Else
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID = " & LocationID.ToString, "IsDefault DESC")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Each branch pairs a location case with a container case. For example, (5, dt, 3, -1) builds
    ''' "ProductID=5 AND LocationID = 3 and isnull(ContainerID,1) &gt; 0", so rows with a null
    ''' container pass because null is read as 1. With LocationID 0 and a positive container, a null
    ''' container becomes 0 and never matches. Any other pair, including the defaults (-1, 0), falls
    ''' to the exact-match branch.
    ''' </summary>
    Public Shared Function FindInventoryWithContainer(ByVal ProductID As Integer, ByRef dtInventory As DataTable, Optional ByVal LocationID As Integer = -1, Optional ByVal ContainerID As Integer = 0) As DataRow()
        Try
            If LocationID = -1 And ContainerID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID IS NULL" & " and ContainerID is NULL ")
            ElseIf LocationID = 0 And ContainerID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID > 0" & " and ContainerID is NULL ")
            ElseIf LocationID > 0 And ContainerID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID = " & LocationID.ToString & " and isnull(ContainerID,1) > 0 ")
            ElseIf LocationID = 0 And ContainerID > 0 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " and isnull(ContainerID,0) = " & ContainerID)
            ElseIf LocationID > 0 And ContainerID = 0 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID = " & LocationID.ToString & " and ContainerID is null")
            Else
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID = " & LocationID.ToString & " and ContainerID = " & ContainerID)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Non-positive arguments are left out of the filter. When both are left out, Select("")
    ''' returns every row in the table.
    ''' </summary>
    Public Shared Function FindSaleDetail(ByVal ProductID As Integer, ByVal SaleOrderDetailID As Integer, ByRef dtSaleOrderDetail As DataTable) As DataRow()
        Try
            Dim strFilter As String

            If ProductID > 0 And SaleOrderDetailID > 0 Then
                strFilter = "ProductID=" & ProductID.ToString & " AND SaleOrderDetailID=" & SaleOrderDetailID.ToString
            ElseIf ProductID > 0 Then
                strFilter = "ProductID=" & ProductID.ToString
            ElseIf SaleOrderDetailID > 0 Then
                strFilter = "SaleOrderDetailID=" & SaleOrderDetailID.ToString
            Else
                strFilter = ""
            End If

            Return dtSaleOrderDetail.Select(strFilter)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as FindSaleDetail, but results are sorted by ConnectionID so callers see
    ''' connections in ID order.
    ''' </summary>
    Public Shared Function FindConnection(ByRef dtConnection As DataTable, Optional ByVal ConnectionID As Integer = 0, Optional ByVal ConnectionStatusID As Integer = 0) As DataRow()
        Try
            Dim strFilter As String = ""

            If ConnectionID > 0 And ConnectionStatusID > 0 Then
                strFilter = "ConnectionID=" & ConnectionID.ToString & " AND ConnectionStatusID=" & ConnectionStatusID.ToString
            ElseIf ConnectionID > 0 Then
                strFilter = "ConnectionID=" & ConnectionID.ToString
            ElseIf ConnectionStatusID > 0 Then
                strFilter = "ConnectionStatusID=" & ConnectionStatusID.ToString
            Else
                strFilter = ""
            End If

            Return dtConnection.Select(strFilter, "ConnectionID")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindConnectionComponent(ByVal ConnectionID As Integer, ByRef dtConnectionComponent As DataTable, Optional ByVal ProductID As Integer = -1) As DataRow()
        Try
            ' A ProductID of 0 or less appends only a space, so every component of the connection
            ' is returned, ordered by ConnectionComponentID.
            Return dtConnectionComponent.Select("ConnectionID=" & ConnectionID.ToString & IIf(ProductID > 0, " AND ProductID=" & ProductID.ToString, " "), "ConnectionComponentID")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindConnectionComponentT(ByVal TrackableItemID As Integer, ByRef dtConnectionComponent As DataTable) As DataRow()
        Try
            Return dtConnectionComponent.Select("TrackableItemID=" & TrackableItemID.ToString, "ConnectionID")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindSaleItemD(ByVal DespatchDetailID As Integer, ByRef dtSaleOrderItem As DataTable) As DataRow()
        Try
            ' DataViewRowState.CurrentRows leaves out rows deleted locally but not yet accepted.
            Return dtSaleOrderItem.Select("DespatchDetailID=" & DespatchDetailID.ToString, "", DataViewRowState.CurrentRows)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Public Shared Function FindSaleItem(ByVal TrackableItemID As Integer, ByRef dtSaleOrderItem As DataTable) As DataRow()
        Try
            Return dtSaleOrderItem.Select("TrackableItemID=" & TrackableItemID.ToString)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Matches only rows whose ItemStatusID is 3. When the table is Nothing or empty, sdr is never
    ''' assigned and Nothing is returned instead of an empty array.
    ''' </summary>
    Public Shared Function FindSaleItemForPartiallyDespatch(ByVal TrackableItemID As Integer, ByRef dtSaleOrderItem As DataTable) As DataRow()
        Dim dr As DataRow()
        Dim sdr As DataRow()
        Try
            If Not IsNothing(dtSaleOrderItem) AndAlso dtSaleOrderItem.Rows.Count > 0 Then
                sdr = dtSaleOrderItem.Select(" ItemStatusID = 3 and TrackableItemID=" & TrackableItemID.ToString)
            End If
            dr = sdr
            Return dr
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' ProductID and DespatchDetailID are filtered on any non-zero value, but SaleOrderDetailID
    ''' only when positive. For example, (7, 0, dt, 12) builds "ProductID=7 AND
    ''' SaleOrderDetailID=12", and all zeros return every row.
    ''' </summary>
    Public Shared Function FindDespatchDetail(ByVal ProductID As Integer, ByVal DespatchDetailID As Integer, ByRef dtDespatchDetail As DataTable, Optional ByVal SaleOrderDetailID As Integer = 0) As DataRow()
        Try
            Dim strFilter As String

            If ProductID <> 0 And DespatchDetailID <> 0 Then
                strFilter = "ProductID=" & ProductID.ToString & " AND DespatchDetailID=" & DespatchDetailID.ToString
            ElseIf ProductID <> 0 Then
                strFilter = "ProductID=" & ProductID.ToString
            ElseIf DespatchDetailID <> 0 Then
                strFilter = "DespatchDetailID=" & DespatchDetailID.ToString
            Else
                strFilter = ""
            End If

            If SaleOrderDetailID > 0 Then
                If strFilter.Length > 0 Then
                    strFilter = strFilter & " AND SaleOrderDetailID=" & SaleOrderDetailID.ToString
                Else
                    strFilter = "SaleOrderDetailID=" & SaleOrderDetailID.ToString
                End If
            End If
            Return dtDespatchDetail.Select(strFilter)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' With zero or one row for the product, those rows are returned as they are. With more, the
    ''' row with the largest outstanding quantity wins, and ties keep the earlier row. Tangible
    ''' lines measure outstanding as QtyPicked minus QtyDespatched minus QtyDesregarded, intangible
    ''' lines use QtyOrdered in place of QtyPicked. The result is every row of the product under the
    ''' winner's SaleOrderDetailID.
    ''' </summary>
    Public Shared Function FindDespatchDetailMostNeeded(ByVal ProductID As Integer, ByVal IsTangible As Boolean, ByRef dtDespatchDetail As DataTable) As DataRow()
        Dim dr0, dr As DataRow, drD() As DataRow
        Try
            If IsTangible Then
                'Tangible items
                dr = Nothing
                drD = dtDespatchDetail.Select("ProductID=" & ProductID.ToString)
                If drD.Length > 1 Then
                    For Each dr0 In drD
                        If IsNothing(dr) Then
                            dr = dr0
                        ElseIf (dr0("QtyPicked") - dr0("QtyDespatched") - dr0("QtyDesregarded")) > (dr("QtyPicked") - dr("QtyDespatched") - dr("QtyDesregarded")) Then
                            dr = dr0
                        End If
                    Next
                    drD = dtDespatchDetail.Select("ProductID=" & ProductID.ToString & " AND SaleOrderDetailID=" & dr("SaleOrderDetailID").ToString)
                End If
            Else
                'Intangible items
                dr = Nothing
                drD = dtDespatchDetail.Select("ProductID=" & ProductID.ToString)
                If drD.Length > 1 Then
                    For Each dr0 In drD
                        If IsNothing(dr) Then
                            dr = dr0
                        ElseIf (dr0("QtyOrdered") - dr0("QtyDespatched") - dr0("QtyDesregarded")) > (dr("QtyOrdered") - dr("QtyDespatched") - dr("QtyDesregarded")) Then
                            dr = dr0
                        End If
                    Next
                    drD = dtDespatchDetail.Select("ProductID=" & ProductID.ToString & " AND SaleOrderDetailID=" & dr("SaleOrderDetailID").ToString)
                End If
            End If

            Return drD
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Matches the number against every column whose name starts with "Format", with the terms
    ''' joined by OR. Single quotes are doubled so the value cannot end the string literal. When
    ''' sold items are excluded, each term carries its own status test. AND binds tighter than OR,
    ''' so columns Format1 and Format2 with value AB give "Format1='AB' and ItemStatusID in (1,2) OR
    ''' Format2='AB' and ItemStatusID in (1,2)". With no Format columns the filter is empty and
    ''' every row returns.
    ''' </summary>
    Public Shared Function FindTrackableItemDespatch(ByVal strTrackableNo As String, ByRef dtTrackableItemDespatch As DataTable, Optional ByVal bIncludeSoldItems As Boolean = False) As DataRow()
        Try
            Dim strColumnName, strFilter As String
            strFilter = ""
            strTrackableNo = Replace(strTrackableNo, "'", "''")
            For Each column As DataColumn In dtTrackableItemDespatch.Columns
                strColumnName = column.ColumnName
                If strColumnName.StartsWith("Format") Then
                    If strFilter.Length = 0 Then
                        If bIncludeSoldItems Then
                            strFilter = strColumnName & "='" & strTrackableNo & "'"
                        Else
                            strFilter = strColumnName & "='" & strTrackableNo & "' and ItemStatusID in (1,2)"
                        End If
                    Else
                        If bIncludeSoldItems Then
                            strFilter = strFilter & " OR " & strColumnName & "='" & strTrackableNo & "'"
                        Else
                            strFilter = strFilter & " OR " & strColumnName & "='" & strTrackableNo & "' and ItemStatusID in (1,2)"
                        End If
                    End If
                End If
            Next
            Return dtTrackableItemDespatch.Select(strFilter)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Overload by ID: unless sold items are included, only rows with ItemStatusID 1 or 2 are
    ''' returned, matching the status rule of the text overload.
    ''' </summary>
    Public Shared Function FindTrackableItemDespatch(ByVal iTrackableItemID As Integer, ByRef dtTrackableItemDespatch As DataTable, Optional ByVal bIncludeSoldItems As Boolean = False) As DataRow()
        Try
            If bIncludeSoldItems = True Then
                Return dtTrackableItemDespatch.Select("TrackableItemID=" & iTrackableItemID.ToString)
            Else
                Return dtTrackableItemDespatch.Select("ItemStatusID in (1,2) and " & "TrackableItemID=" & iTrackableItemID.ToString)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Each barcode match adds a ProductID term, and the ProductCode test is always ORed on. A
    ''' value that is one product's barcode and another's code therefore returns both products. For
    ''' example, barcodes pointing to products 4 and 9 give "ProductID=4 OR ProductID=9 OR
    ''' ProductCode='X'".
    ''' </summary>
    Public Shared Function FindProduct(ByVal strProductCodeORBarcode As String, ByRef dtProductBarcode As DataTable, ByRef dtProduct As DataTable) As DataRow()
        Try
            Dim sResultA() As DataRow
            Dim strFilter As String
            Dim drP As DataRow

            strFilter = ""
            strProductCodeORBarcode = Replace(strProductCodeORBarcode, "'", "''")

            sResultA = dtProductBarcode.Select("Barcode='" & strProductCodeORBarcode & "'")
            If sResultA.Length > 0 Then
                For Each drP In sResultA
                    If strFilter.Length = 0 Then
                        strFilter = "ProductID=" & drP("ProductID").ToString
                    Else
                        strFilter = strFilter & " OR ProductID=" & drP("ProductID").ToString
                    End If
                Next
            End If

            If strFilter.Length = 0 Then
                strFilter = "ProductCode='" & strProductCodeORBarcode & "'"
            Else
                strFilter = strFilter & " OR ProductCode='" & strProductCodeORBarcode & "'"
            End If
            Return dtProduct.Select(strFilter)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region

#End Region

End Class
