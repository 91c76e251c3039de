' Supports despatching a range of sale items by working on DataTables the caller passes in: it
' merges inventory audit entries, filters inventory rows by product, location and container,
' totals the value of despatched lines, checks scanned text and finds the grid row that matches a
' scanned trackable number. The logged-in site and employee come from cSession, so audit rows
' carry the current user. SearchTrackableNumber looks first in the format column chosen in
' cboTrackableFormat, then in the other visible formats in ascending order.
Imports Calritro.View.SaleView
Imports Calritro.View.Presenter
Imports Calritro.View.Common


Partial Public Class frmDespatchRangeSelect
    Inherits Calritro.View.Common.frmBase
    Implements IDespatchRangeSelectView

    ''' <summary>
    ''' Merges into one audit row per combination of site, location, product, object type, object,
    ''' old status, new status and container, summing quantities; for example, calls with quantities
    ''' 3 and 2 and the same keys leave one row with Quantity 5.
    ''' </summary>
    Public Function InventoryAuditAdd(ByVal ProductID As Integer, ByVal LocationID As Integer, ByVal LocationQty As Integer, ByVal ObjectTypeID As Integer, ByVal ObjectID As Integer, ByVal OldStatusID As Integer, ByVal NewStatusID As Integer, ByRef dtInventoryAudit As DataTable, ByRef dtInventoryAuditDetail As DataTable, Optional ByVal TrackableItemID As Integer = 0, Optional ByVal ContainerID As Integer = -1) As Boolean Implements IDespatchRangeSelectView.InventoryAuditAdd
        Try
            Dim dr As DataRow
            ' Location, old status and container values of zero (or a container of zero or less)
            ' are stored as DBNull below, so the filter wraps those columns in isnull(...,0) and
            ' compares with 0 to find rows saved that way.
            Dim drInventoryAudit() As DataRow = dtInventoryAudit.Select("OriginalSiteID = " & cSession.LogedInSiteID & " and isnull(OriginalLocationID,0) = " & IIf(LocationID = 0, 0, LocationID) & " and ProductID = " & ProductID & " and ObjectTypeID = " & ObjectTypeID & " and ObjectID = " & ObjectID & " and isnull(OldStatusID,0) = " & IIf(OldStatusID = 0, 0, OldStatusID) & " and isnull(OriginalContainerID,0) = " & IIf(ContainerID <= 0, 0, ContainerID) & " and NewStatusID = " & NewStatusID)
            If Not drInventoryAudit Is Nothing AndAlso drInventoryAudit.Length > 0 Then dr = drInventoryAudit(0) Else dr = dtInventoryAudit.NewRow()

            dr("OriginalSiteID") = cSession.LogedInSiteID
            dr("OriginalLocationID") = IIf(LocationID = 0, DBNull.Value, LocationID)
            dr("ProductID") = ProductID
            dr("ObjectTypeID") = ObjectTypeID
            dr("ObjectID") = ObjectID
            dr("OldStatusID") = IIf(OldStatusID = 0, DBNull.Value, OldStatusID)
            dr("NewStatusID") = NewStatusID
            ' On a merged row the event date and employee are overwritten with those of the latest
            ' call.
            dr("EventDate") = Date.Now
            dr("EmployeeID") = cSession.LogedInEmployeeID
            dr("OriginalContainerID") = IIf(ContainerID > 0, ContainerID, DBNull.Value)
            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID

            If Not drInventoryAudit Is Nothing AndAlso drInventoryAudit.Length > 0 Then
                dr("Quantity") += LocationQty
            Else
                dr("Quantity") = LocationQty
            End If

            ' Only a new row is added; a matched row is already in the table and was edited in
            ' place.
            If drInventoryAudit Is Nothing OrElse drInventoryAudit.Length <= 0 Then
                dtInventoryAudit.Rows.Add(dr)
            End If

            ' One detail row is added per call with a nonzero TrackableItemID. It copies whatever
            ' InventoryAuditID the audit row holds after being added above, so the add must come
            ' before this step.
            If TrackableItemID <> 0 Then
                Dim drAuditDetail As DataRow
                drAuditDetail = dtInventoryAuditDetail.NewRow()
                drAuditDetail("InventoryAuditID") = dr("InventoryAuditID")
                drAuditDetail("TrackableItemID") = TrackableItemID
                dtInventoryAuditDetail.Rows.Add(drAuditDetail)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' LocationID -1 returns rows with no location, 0 returns rows with any location above zero,
    ''' and other values an exact location match. Sorting on IsDefault descending puts a default row
    ''' first in the result.
    ''' </summary>
    Public Function FindInventory(ByVal ProductID As Integer, ByRef dtInventory As DataTable, Optional ByVal LocationID As Integer = -1) As DataRow() Implements IDespatchRangeSelectView.FindInventory
        Try
            If LocationID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID IS NULL", "IsDefault DESC")
            ElseIf LocationID = 0 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID > 0", "IsDefault DESC")
            Else
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID = " & LocationID.ToString, "IsDefault DESC")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' ContainerID -1 means the container is not part of the match: for location -1 or 0 it
    ''' requires no container, and for a positive location it accepts a null or positive container.
    ''' Location 0 with a positive container matches that container at any location. Any other
    ''' combination, including the defaults, falls to an exact match on both location and container.
    ''' </summary>
    Public Function FindInventoryWithContainer(ByVal ProductID As Integer, ByRef dtInventory As DataTable, Optional ByVal LocationID As Integer = -1, Optional ByVal ContainerID As Integer = 0) As DataRow() Implements IDespatchRangeSelectView.FindInventoryWithContainer
        Try
            Dim str As String
            If LocationID = -1 And ContainerID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID IS NULL" & " and ContainerID is NULL ")
            ElseIf LocationID = 0 And ContainerID = -1 Then
                Return dtInventory.Select("ProductID=" & ProductID.ToString & " AND LocationID > 0" & " and ContainerID is NULL ")
            ElseIf LocationID > 0 And ContainerID = -1 Then
                str = "ProductID=" + (ProductID.ToString) & " AND LocationID = " & (LocationID.ToString) & " and isnull(ContainerID,1) > 0 "
                Return dtInventory.Select(str)
            ElseIf LocationID = 0 And ContainerID > 0 Then
                Return dtInventory.Select("ProductID=" + (ProductID.ToString) & " and isnull(ContainerID,0) = " & ContainerID)
            ElseIf LocationID > 0 And ContainerID = 0 Then
                Return dtInventory.Select("ProductID=" + (ProductID.ToString) & " AND LocationID = " & (LocationID.ToString) & " and ContainerID is null")
            Else
                Return dtInventory.Select("ProductID=" + (ProductID.ToString) & " AND LocationID = " & (LocationID.ToString) & " and ContainerID = " & ContainerID)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Sums the value of every despatch line with QtyDespatched above zero, priced from the first
    ''' sale detail row with the same SaleOrderDetailID and a positive Quantity. Lines with no such
    ''' row add nothing, and the result starts at zero.
    ''' </summary>
    Public Function CalculateDespatchTotal(ByRef dtDD As DataTable, ByRef dtSD As DataTable) As Decimal Implements IDespatchRangeSelectView.CalculateDespatchTotal
        Dim DDRows() As DataRow
        Dim SDRows() As DataRow
        Dim CurPrice As Decimal
        Dim CurFullPrice As Decimal
        Dim CurDiscount As Decimal
        Dim CurTax As Decimal
        Dim CurRestockingFee As Decimal
        Dim strFilter As String
        CurPrice = 0
        CurFullPrice = 0
        Try

            strFilter = "QtyDespatched > 0"
            DDRows = dtDD.Select(strFilter)
            For Each drDD As DataRow In DDRows
                SDRows = dtSD.Select("SaleOrderDetailID=" & drDD("SaleOrderDetailID").ToString & " AND Quantity>0")
                If SDRows.Length > 0 Then
                    ' Only the selling price is rounded, to two places away from zero; discount,
                    ' tax and restocking fee are used as stored, and DBNull counts as zero.
                    CurPrice = If(IsDBNull(SDRows(0)("SellingPrice")), 0D, System.Math.Round(CDec(SDRows(0)("SellingPrice")), 2, MidpointRounding.AwayFromZero))
                    CurDiscount = IIf(IsDBNull(SDRows(0)("DiscountAmount")), 0, SDRows(0)("DiscountAmount"))
                    CurTax = IIf(IsDBNull(SDRows(0)("TotalTax")), 0, SDRows(0)("TotalTax"))
                    CurRestockingFee = IIf(IsDBNull(SDRows(0)("RestockingFee")), 0, SDRows(0)("RestockingFee"))
                    ' Example: price 10.005 rounds to 10.01; with discount 1, tax 0.90, no fee and
                    ' 3 despatched, (10.01 - 1 + 0.90 - 0) × 3 = 29.73.
                    CurFullPrice = (((CurPrice - CurDiscount) + CurTax) - CurRestockingFee) * CDec(drDD("QtyDespatched"))
                    CalculateDespatchTotal += CurFullPrice
                End If
            Next


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Accepts only upper- and lowercase letters, decimal digits, dash punctuation and connector
    ''' punctuation such as underscore. An empty string passes.
    ''' </summary>
    Public Function IsValidScanText(ByVal strScanText As String) As Boolean Implements IDespatchRangeSelectView.IsValidScanText
        Dim unicharCat As Globalization.UnicodeCategory
        Dim chrCurrent As Char

        Try
            For Each chrCurrent In strScanText
                unicharCat = Char.GetUnicodeCategory(chrCurrent)
                ' A space, dot, slash or any other category fails here, which shows the message
                ' and stops at the first bad character.
                If unicharCat = Globalization.UnicodeCategory.ConnectorPunctuation Or unicharCat = Globalization.UnicodeCategory.DashPunctuation Or unicharCat = Globalization.UnicodeCategory.DecimalDigitNumber Or unicharCat = Globalization.UnicodeCategory.LowercaseLetter Or unicharCat = Globalization.UnicodeCategory.UppercaseLetter Then
                Else
                    MsgBox("Incorrect value entered in 'Scan Item'", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Empty text returns at once without setting a message. A match selects the row and scrolls it
    ''' to the top of the grid.
    ''' </summary>
    Private Function SearchTrackableNumber(ByVal txt As String)
        Try
            If txt.Equals(String.Empty) Then Exit Function

            Dim rowView As DataGridViewRow

            ' The selected format value is used as the column suffix, so 2 searches column
            ' "Format2"; a value of zero or less skips the first search.
            Dim colVisibleIndex As Integer = cboTrackableFormat.SelectedValue
            Dim colSearchName As String = String.Empty

            If colVisibleIndex > 0 Then
                For Each rowView In dgvDetails.Rows
                    colSearchName = "Format" & colVisibleIndex
                    If Convert.ToString(rowView.Cells(colSearchName).Value) <> "" AndAlso (Convert.ToString(rowView.Cells(colSearchName).Value) = txt) Then
                        dgvDetails.Rows(rowView.Index).Selected = True
                        dgvDetails.FirstDisplayedScrollingRowIndex = rowView.Index
                        Exit Function
                    End If
                Next
            End If

            If Not mVisibleFormatList Is Nothing AndAlso mVisibleFormatList.Count > 0 Then
                ' The other visible formats are tried in ascending order.
                Dim list = mVisibleFormatList.FindAll(Function(f) f <> colVisibleIndex)
                If Not list Is Nothing AndAlso list.Count > 0 Then
                    Dim isFind As Boolean = False

                    list.OrderBy(Function(f) f).ToList.ForEach(Sub(f)
                                                                   ' Exit Sub only leaves the current ForEach step, so
                                                                   ' the isFind flag is what stops the later formats
                                                                   ' from being searched after a match.
                                                                   If isFind Then Exit Sub
                                                                   Dim row As DataGridViewRow
                                                                   For Each row In dgvDetails.Rows
                                                                       colSearchName = "Format" & f
                                                                       If Convert.ToString(row.Cells(colSearchName).Value) <> "" AndAlso (Convert.ToString(row.Cells(colSearchName).Value) = txt) Then
                                                                           dgvDetails.Rows(row.Index).Selected = True
                                                                           dgvDetails.FirstDisplayedScrollingRowIndex = row.Index
                                                                           isFind = True
                                                                           Exit Sub
                                                                       End If
                                                                   Next
                                                               End Sub)

                    If isFind Then Exit Function
                End If
            End If

            ' Reached only when no searched column held the text; the translated message is left
            ' in ValidationMessage for display.
            ValidationMessage = TranslateText("Item not found.", "")
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
