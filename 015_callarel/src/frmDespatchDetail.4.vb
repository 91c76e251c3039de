' Backs the despatch form's product grid, its trackable-item grid, the four action panels, and the
' in-memory inventory and audit changes made while despatching, undoing or disregarding goods.
' BindProductsData fills mdvDespathebaleProducts, which the grid handlers index by grid row.
' SelectProduct sets mintProductID, and the update routines use it, so a product must be selected
' before any of them run. The inventory routines edit only the mdsInventory, mdsNewInventory and
' mdsDespatch tables in memory, pairing each location entry with a counter entry and folding
' repeated actions into one net audit row. Option Compare Text makes every string comparison here
' case-insensitive, including the Select Case on button names.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDespatchDetail
#Region "Declarations"
    Inherits frmBase

    ' variables passed to the class

#End Region

    ''' <summary>
    ''' Fires whenever the grid's current cell moves, but it reloads the product only when the move
    ''' lands on a row whose ProductID differs from mintProductID. Moving between cells of the same
    ''' row does nothing, and any error is shown in a message box instead of propagating.
    ''' </summary>
    Private Sub dgProduct_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgProduct.CurrentCellChanged
        Try
            Dim currencyManagerBoundTo As CurrencyManager
            currencyManagerBoundTo = CType(BindingContext.Item(dgProduct.DataSource, dgProduct.DataMember), CurrencyManager)
            Dim drvDisplayedRow As DataRowView
            ' CurrentRowIndex is used directly as a position in mdvDespathebaleProducts, so the
            ' grid must show that view unsorted and unfiltered for the row to match.
            drvDisplayedRow = mdvDespathebaleProducts(dgProduct.CurrentRowIndex)

            ' SelectProduct is expected to update mintProductID, so after one reload, further cell
            ' moves within the same product skip this call.
            If drvDisplayedRow("ProductID") <> mintProductID Then
                SelectProduct()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves all four radio buttons and tells them apart by control name, so renaming
    ''' a button without updating these case labels leaves its panel unchanged. When checking one
    ''' button clears another, both raise CheckedChanged, so the old panel hides and the new one
    ''' shows.
    ''' </summary>
    Private Sub btnDespatch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDespatch.CheckedChanged, btnUndoDespatch.CheckedChanged, btnDesregard.CheckedChanged, btnUndoDesregard.CheckedChanged
        Dim sName As String = DirectCast(sender, RadioButton).Name
        Select Case sName
            Case "btnDespatch"

                If btnDespatch.Checked = True Then
                    pnlDespatch.Visible = True
                Else
                    pnlDespatch.Visible = False
                End If
            Case "btnUndoDespatch"
                If btnUndoDespatch.Checked = True Then
                    pnlUndoDespatch.Visible = True
                Else
                    pnlUndoDespatch.Visible = False
                End If
            Case "btnDesregard"
                If btnDesregard.Checked = True Then
                    pnlDesregard.Visible = True
                Else
                    pnlDesregard.Visible = False
                End If
            Case "btnUndoDesregard"
                If btnUndoDesregard.Checked = True Then
                    pnlUndoDesregard.Visible = True
                Else
                    pnlUndoDesregard.Visible = False
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Makes the despatchable-products view read-only and gives dgProduct nine fixed read-only
    ''' columns. Each MappingName must equal a column name in the first table of
    ''' mdsDespathcableProducts, or that column has no data to show.
    ''' </summary>
    Private Function BindProductsData()
        Dim cstDespatchable As New DataGridTableStyle
        Dim colProductCode As DataGridColoredTextBoxColumn
        Dim colSupplierProductCode As DataGridColoredTextBoxColumn
        Dim colManufacturer As DataGridColoredTextBoxColumn
        Dim colPName As DataGridColoredTextBoxColumn
        Dim colPCategory As DataGridColoredTextBoxColumn
        Dim colQuantityOrdered As DataGridColoredTextBoxColumn
        Dim colQuantityDespatched As DataGridColoredTextBoxColumn
        Dim colQuantityDesregarded As DataGridColoredTextBoxColumn
        Dim colQuantityOutstanding As DataGridColoredTextBoxColumn

        ' The view is assigned before the Try block, so a missing table raises an error to the
        ' caller instead of showing the message box below.
        mdvDespathebaleProducts = mdsDespathcableProducts.Tables(0).DefaultView
        With mdvDespathebaleProducts
            .AllowNew = False
            .AllowDelete = False
            .AllowEdit = False
        End With
        Try
            GridStyling(dgProduct, "Products", cstDespatchable, "Products")

            colProductCode = New DataGridColoredTextBoxColumn
            With colProductCode
                .HeaderText = "Code"
                .MappingName = "ProductCode"
                .Width = 60
                .ReadOnly = True
            End With


            colSupplierProductCode = New DataGridColoredTextBoxColumn
            With colSupplierProductCode
                .HeaderText = "Supplier Product Code"
                .MappingName = "SupplierProductCode"
                .Width = 60
                .ReadOnly = True
            End With


            colManufacturer = New DataGridColoredTextBoxColumn
            With colManufacturer
                .HeaderText = "Manufacturer"
                .MappingName = "Manufacturer"
                .Width = 80
                .ReadOnly = True
            End With

            colPName = New DataGridColoredTextBoxColumn
            With colPName
                .HeaderText = "Name"
                .MappingName = "ProductName"
                .Width = 150
                .ReadOnly = True
            End With


            colPCategory = New DataGridColoredTextBoxColumn
            With colPCategory
                .HeaderText = "Category"
                .MappingName = "ProductCategory"
                .Width = 80
                .ReadOnly = True
            End With


            colQuantityOrdered = New DataGridColoredTextBoxColumn
            With colQuantityOrdered
                .HeaderText = "Ordered"
                .MappingName = "QuantityOrdered"
                .Width = 60
                .ReadOnly = True
            End With


            colQuantityDespatched = New DataGridColoredTextBoxColumn
            With colQuantityDespatched
                .HeaderText = "Despatched"
                .MappingName = "QuantityDespatched"
                .Width = 70
                .ReadOnly = True
            End With


            colQuantityDesregarded = New DataGridColoredTextBoxColumn
            With colQuantityDesregarded
                .HeaderText = "Disregarded"
                .MappingName = "QuantityDesregarded"
                .Width = 70
                .ReadOnly = True
            End With


            colQuantityOutstanding = New DataGridColoredTextBoxColumn
            With colQuantityOutstanding
                .HeaderText = "Outstanding"
                .MappingName = "QuantityOutstanding"
                .Width = 70
                .ReadOnly = True
            End With

            ' Clearing both collections first means a second call replaces the layout rather than
            ' adding duplicate column styles. The AddRange order sets the left-to-right order of
            ' the columns.
            cstDespatchable.GridColumnStyles.Clear()
            cstDespatchable.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {colProductCode, colSupplierProductCode, colManufacturer, colPName, colPCategory, colQuantityOrdered, colQuantityDespatched, colQuantityDesregarded, colQuantityOutstanding})
            dgProduct.TableStyles.Clear()
            dgProduct.TableStyles.Add(cstDespatchable)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Prepares tblStockTransferItem for ticking and builds one grid column per trackable format
    ''' that applies to the current product class. mintProductClassID must be set before this runs.
    ''' </summary>
    Private Function BindScannedItems()
        Dim cstTrackable As New DataGridTableStyle
        Dim colTracking As System.Windows.Forms.DataGridTextBoxColumn
        Dim colTrackings() As System.Windows.Forms.DataGridTextBoxColumn = New System.Windows.Forms.DataGridTextBoxColumn() {}
        ' The Boolean Selected column is added only if it is absent, so rebinding does not fail on
        ' a duplicate column name. The undo button filters on it later.
        If mdsDespatch.Tables("tblStockTransferItem").Columns("Selected") Is Nothing Then
            Dim cTrackableColumn As DataColumn
            cTrackableColumn = New DataColumn("Selected", System.Type.GetType("System.Boolean"))
            ' The integer default is converted to the Boolean column type, so new rows start
            ' unticked (False).
            cTrackableColumn.DefaultValue = 0
            mdsDespatch.Tables("tblStockTransferItem").Columns.Add(cTrackableColumn)
        End If
        mdvScannedItems = mdsDespatch.Tables("tblStockTransferItem").DefaultView
        mdvScannedItems.AllowNew = False

        Try
            GridStyling(dgSelectedTrackableItems, "", cstTrackable, "tblStockTransferItem")

            Dim intNumRows As Integer = mdsTrackableItems.Tables("tblTrackableFormat").Rows.Count
            Dim intCurrentColumn As Integer = 0
            Dim allTrackableItems As DataSet = cSession.ProductClassTrackingList
            Dim drSuitableRows() As DataRow
            ' Each format in tblTrackableFormat gets a column only if the session's tracking list
            ' pairs that format with mintProductClassID.
            For Each drItem As DataRow In mdsTrackableItems.Tables("tblTrackableFormat").Rows
                ' For example, with formats 3 and 5 and only "TrackableFormatID=5 and
                ' ProductClassID= 12" returning rows, the grid gets a single column.
                drSuitableRows = allTrackableItems.Tables(0).Select("TrackableFormatID=" & drItem("TrackableFormatID") & " and ProductClassID= " & mintProductClassID.ToString)
                If drSuitableRows.Length > 0 Then
                    ' The array starts empty and grows by one for each matching format.
                    ' intCurrentColumn therefore always equals the number of columns built so far.
                    ReDim Preserve colTrackings(intCurrentColumn)

                    colTrackings(intCurrentColumn) = New DataGridTextBoxColumn
                    With colTrackings(intCurrentColumn)
                        .HeaderText = drItem("Name")
                        ' The column is bound to a field named "Format" plus the format ID, such
                        ' as Format5. tblStockTransferItem must carry a field with that name for
                        ' values to show.
                        .MappingName = "Format" & drItem("TrackableFormatID")
                        .Width = 120
                        .ReadOnly = True
                    End With
                    intCurrentColumn += 1
                End If
            Next


            cstTrackable.GridColumnStyles.Clear()
            ' When no format matches, the array is still empty, so the table style ends with no
            ' columns.
            For Each colTracking In colTrackings
                cstTrackable.GridColumnStyles.Add(colTracking)
            Next colTracking
            dgSelectedTrackableItems.TableStyles.Clear()
            dgSelectedTrackableItems.TableStyles.Add(cstTrackable)

            ' The grid is bound only after its table style is in place, so the style is already
            ' present when the rows first appear.
            mdvScannedItems = mdsDespatch.Tables("tblStockTransferItem").DefaultView
            dgSelectedTrackableItems.DataSource = mdvScannedItems
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Moves the product grid off a fully despatched row. It does nothing if the current row still
    ''' has stock outstanding, or if no row in the view has any outstanding.
    ''' </summary>
    Private Sub SelectNextOutstandingProduct()
        Dim intIndex As Integer
        Dim intNextIndex As Integer
        Dim intRowIndex As Integer
        Dim odrNext As DataRowView
        Dim drCurrent As DataRowView
        intRowIndex = dgProduct.CurrentRowIndex
        ' Positions are counted over the view's rows, so they match grid indexes.
        For Each drCurrent In mdvDespathebaleProducts
            ' intIndex counts view rows in order, so this branch matches exactly the row under the
            ' grid cursor.
            If intRowIndex = intIndex Then
                If drCurrent("QuantityOutstanding") = 0 Then
                    ' the item is fully despatched, find the next unhappy customer!
                    For Each odrNext In mdvDespathebaleProducts
                        If odrNext("QuantityOutstanding") > 0 Then
                            dgProduct.Select(intNextIndex)
                            ' The row is both highlighted and made current before SelectProduct
                            ' reloads it, and Exit Sub stops at the first match.
                            dgProduct.CurrentRowIndex = intNextIndex

                            Call SelectProduct()

                            Exit Sub
                        End If
                        intNextIndex += 1
                    Next
                End If
            End If
            intIndex += 1
        Next
    End Sub
#Region " Update inventory - cut and pasted from receipt form to ensure we do not break anything ;o) "
    ''' <summary>
    ''' Records a reservation of intQuantity for mintProductID at LocationID in memory only. It
    ''' changes the displayed mdsInventory and the delta table mdsNewInventory, then posts the
    ''' opposite amount to the site's no-location row so the two entries balance.
    ''' </summary>
    Private Sub UpdateLocationInventory(ByVal LocationID As Integer, ByVal intQuantity As Integer)

        Dim drInventory() As DataRow
        ' Only the first matching row is changed. With no match, the displayed inventory is left
        ' alone and only the deltas below change.
        drInventory = mdsInventory.Tables(0).Select("ProductID=" & mintProductID & " and LocationID=" & LocationID)

        Dim drNewInventory() As DataRow
        Dim drNewRow As DataRow


        ' Update existing records in mdsInventory so that we can display to user before updating db.
        If drInventory.Length > 0 Then
            drInventory(0)("QtyReserved") = drInventory(0)("QtyReserved") + intQuantity
        End If
        ' Update deltas in mdsNewInventory so that correct values of audit are displayed to user & tx values can be passed
        ' to components
        ' find relevant records in mdsnewinventory
        drNewInventory = mdsNewInventory.Tables(0).Select("ProductID=" & mintProductID & " and LocationID=" & LocationID)
        ' An existing delta row accumulates, so repeated calls for the same product and location
        ' sum into one row.
        If drNewInventory.Length > 0 Then
            drNewInventory(0)("QtyReserved") = drNewInventory(0)("QtyReserved") + intQuantity
        Else
            ' A new delta row is created only for a real location. For LocationID 0 with no
            ' existing row, only the no-location counter entry below is written.
            If LocationID <> 0 Then
                ' We need to create a new row in mdsNewInventory
                drNewRow = mdsNewInventory.Tables(0).NewRow
                drNewRow("SiteID") = cSession.LogedInSiteID
                drNewRow("LocationID") = LocationID
                drNewRow("ProductID") = mintProductID
                drNewRow("QtyInStock") = 0
                drNewRow("QtyOnOrder") = 0
                drNewRow("QtyInTransit") = 0
                drNewRow("QtyReturnPool") = 0
                drNewRow("QtyAtRepairCenter") = 0
                drNewRow("QtyOnLoan") = 0
                drNewRow("QtyReserved") = intQuantity
                drNewRow("InStockValue") = 0
                drNewRow("OnOrderValue") = 0
                drNewRow("InTransitValue") = 0
                drNewRow("ReturnPoolValue") = 0
                drNewRow("AtRepairCenterValue") = 0
                drNewRow("OnLoanValue") = 0
                drNewRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                mdsNewInventory.Tables(0).Rows.Add(drNewRow)
            End If

        End If
        ' As we are moving goods to the reserve - we must now decrement the QtyReserved at no location, as the software
        ' creates a double entry whereby the goods are taken from no location and placed into the designated 
        ' location (or 0 - no location for a desked account)

        ' We should not attempt to reserve any goods for accounts that are "desked" i.e. have no locations
        drNewInventory = mdsNewInventory.Tables(0).Select("ProductID=" & mintProductID & " and SiteID=" & cSession.LogedInSiteID.ToString & " and LocationID is null")
        ' The counter entry usually takes the negated quantity. For example, reserving 4 at
        ' location 7 gives +4 on the location-7 row and -4 on the null-location row, so the site
        ' total is unchanged. When bUndoDisgree is set, the counter entry adds instead.
        If drNewInventory.Length > 0 Then
            If bUndoDisgree Then
                drNewInventory(0)("QtyReserved") = drNewInventory(0)("QtyReserved") + intQuantity
            Else
                drNewInventory(0)("QtyReserved") = drNewInventory(0)("QtyReserved") + (-1 * intQuantity)
            End If
        Else
            ' We need to create a new row in mdsNewInventory
            drNewRow = mdsNewInventory.Tables(0).NewRow
            drNewRow("SiteID") = cSession.LogedInSiteID
            drNewRow("LocationID") = System.DBNull.Value
            drNewRow("ProductID") = mintProductID
            drNewRow("QtyInStock") = 0
            drNewRow("QtyOnOrder") = 0
            drNewRow("QtyInTransit") = 0
            drNewRow("QtyReturnPool") = 0
            drNewRow("QtyAtRepairCenter") = 0
            drNewRow("QtyOnLoan") = 0
            If bUndoDisgree Then
                drNewRow("QtyReserved") = intQuantity
            Else
                drNewRow("QtyReserved") = -1 * intQuantity
            End If
            drNewRow("InStockValue") = 0
            drNewRow("OnOrderValue") = 0
            drNewRow("InTransitValue") = 0
            drNewRow("ReturnPoolValue") = 0
            drNewRow("AtRepairCenterValue") = 0
            drNewRow("OnLoanValue") = 0
            drNewRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
            mdsNewInventory.Tables(0).Rows.Add(drNewRow)

        End If
    End Sub
    ''' <summary>
    ''' Keeps one unsaved tblInventoryAudit row per product and location that holds the net movement
    ''' of despatches and undos. The quantity is stored as a positive number, and the direction is
    ''' shown by which location field holds LocationID.
    ''' </summary>
    Private Sub UpdateInventoryAudit(ByVal LocationID As Integer, ByVal intQuantity As Integer, Optional ByVal bIsUndo As Boolean = False)
        Dim drAudit As DataRow
        Dim drAudits() As DataRow
        Dim bNewRecord As Boolean = False
        Dim bDespatchFound As Boolean = False
        drAudits = mdsDespatch.Tables("tblInventoryAudit").Select("ProductID=" & mintProductID.ToString & _
        " and (OriginalLocationID=" & LocationID.ToString & _
        " or DestinationLocationID=" & LocationID.ToString & _
        ")")
        ' Only rows in the Added state are reused. Rows that came from the database are never
        ' altered, and a new row is created alongside them instead.
        For Each drAudit In drAudits
            ' Look for a row that has yet to match an itemreceitlineitem
            If drAudit.RowState = DataRowState.Added Then
                bDespatchFound = True
                Exit For
            End If
        Next

        If bDespatchFound = False Then
            bNewRecord = True
            ' Each new row takes the current counter value as its temporary ID, then the counter
            ' steps down by one, so rows created in this session get distinct IDs.
            drAudit = mdsDespatch.Tables("tblInventoryAudit").NewRow
            drAudit("TempInventoryAuditID") = Me.mintTempInventoryAuditIDCounter
            mintTempInventoryAuditIDCounter -= 1
        End If
        ' These fields are rewritten on every call, so a reused row carries the time and employee
        ' of its latest change.
        drAudit("ObjectTypeID") = 9 ' is for Item Batch (used in tblObjectTypeID for despatch)
        drAudit("ObjectID") = Me.mintDespatchID
        drAudit("EventDate") = Now
        drAudit("EmployeeID") = cSession.LogedInEmployeeID
        drAudit("Note") = ""
        drAudit("ProductID") = Me.mintProductID
        drAudit("OriginalSiteID") = cSession.LogedInSiteID
        drAudit("CreatedEmployeeID") = cSession.LogedInEmployeeID

        ' A new row's Quantity starts as DBNull, and zeroing it lets the additions below work.
        If drAudit("Quantity") Is System.DBNull.Value Then
            drAudit("Quantity") = 0
        End If

        ' A despatch records goods leaving LocationID through OriginalLocationID. An undo records
        ' goods returning through DestinationLocationID.
        If bNewRecord Then
            drAudit("Quantity") = drAudit("Quantity") + intQuantity
            drAudit("Value") = 0
            If Not bIsUndo Then
                drAudit("OriginalLocationID") = LocationID
                drAudit("DestinationLocationID") = System.DBNull.Value
            Else
                drAudit("OriginalLocationID") = System.DBNull.Value
                drAudit("DestinationLocationID") = LocationID
            End If
        Else
            If Not bIsUndo And drAudit("DestinationLocationID") Is System.DBNull.Value Then
                drAudit("Quantity") = drAudit("Quantity") + (intQuantity)
            ElseIf Not bIsUndo And Not drAudit("DestinationLocationID") Is System.DBNull.Value Then
                ' A despatch against a return row nets off the two. With a row returning 2 to
                ' location 7, despatching 5 gives -3, which flips to 3 leaving location 7.
                drAudit("Quantity") = drAudit("Quantity") - intQuantity
                If drAudit("Quantity") < 0 Then
                    drAudit("Quantity") = drAudit("Quantity") * -1 ' make positive
                    drAudit("OriginalLocationID") = LocationID
                    drAudit("DestinationLocationID") = System.DBNull.Value
                End If

            ElseIf bIsUndo And drAudit("DestinationLocationID") Is System.DBNull.Value Then
                ' An undo against an outgoing row reduces it. With 5 leaving, undoing 8 gives -3,
                ' which flips to 3 returning to location 7.
                drAudit("Quantity") = drAudit("Quantity") - intQuantity
                If drAudit("Quantity") < 0 Then
                    drAudit("Quantity") = drAudit("Quantity") * -1 ' make positive
                    drAudit("OriginalLocationID") = System.DBNull.Value
                    drAudit("DestinationLocationID") = LocationID
                End If
            Else ' IsUndo=true and NewLocationID
                If bIsUndo And Not drAudit("DestinationLocationID") Is System.DBNull.Value Then
                    drAudit("Quantity") = drAudit("Quantity") + intQuantity
                End If
            End If
        End If

        ' Reused rows already belong to the table, so only a newly built row is added.
        If bNewRecord Then
            mdsDespatch.Tables("tblInventoryAudit").Rows.Add(drAudit)
        End If


    End Sub

    ''' <summary>
    ''' Keeps one unsaved audit row per product with no location on either side, used for
    ''' disregarded quantities. The direction is held in the status fields rather than the location
    ''' fields: either OldStatusID is null and NewStatusID is 2, or the reverse.
    ''' </summary>
    Private Sub UpdateInventoryAuditForDesregard(ByVal intQuantity As Integer, Optional ByVal IsUndo As Boolean = False)
        Dim drAudit As DataRow
        Dim drAudits() As DataRow
        Dim bNewRecord As Boolean = False
        Dim bDespatchFound As Boolean = False
        Dim intQty As Integer
        Dim bIsUndo As Boolean
        drAudits = mdsDespatch.Tables("tblInventoryAudit").Select("ProductID=" & mintProductID.ToString & _
        " and (OriginalLocationID is null" & _
        " and DestinationLocationID is null" & _
        ")")
        For Each drAudit In drAudits
            ' Look for a row that has yet to match an itemreceitlineitem
            If drAudit.RowState = DataRowState.Added Then
                bDespatchFound = True
                Exit For
            End If
        Next
        If bDespatchFound = False Then
            bNewRecord = True
            drAudit = mdsDespatch.Tables("tblInventoryAudit").NewRow
            drAudit("TempInventoryAuditID") = Me.mintTempInventoryAuditIDCounter
            mintTempInventoryAuditIDCounter -= 1
        End If
        drAudit("ObjectTypeID") = 9 ' is for Item Batch (used in tblObjectTypeID for despatch)
        drAudit("ObjectID") = Me.mintDespatchID
        drAudit("EventDate") = Now
        drAudit("EmployeeID") = cSession.LogedInEmployeeID
        drAudit("Note") = ""
        drAudit("ProductID") = Me.mintProductID
        drAudit("OriginalSiteID") = cSession.LogedInSiteID
        drAudit("CreatedEmployeeID") = cSession.LogedInEmployeeID

        If drAudit("Quantity") Is System.DBNull.Value Then
            drAudit("Quantity") = 0
        End If
        ' A new row takes the null-to-2 direction for a disregard and the 2-to-null direction for
        ' an undo. The local bIsUndo names the direction, not the kind of call.
        If bNewRecord Then
            intQty = 0 + intQuantity
            If Not IsUndo Then
                bIsUndo = True
            Else
                bIsUndo = False
            End If

        Else
            intQty = drAudit("Quantity")
            ' An existing row's direction is read back from its status fields. A NewStatusID of
            ' null counts as 0 here, so it selects the 2-to-null branch.
            If (drAudit("OldStatusID") Is System.DBNull.Value And IIf(IsDBNull(drAudit("NewStatusID")), 0, drAudit("NewStatusID")) = 2) Then
                'despatch 
                bIsUndo = True
            Else
                bIsUndo = False
            End If

            ' Calls that match the row's direction add to it, and opposite calls subtract. For
            ' example, a null-to-2 row of 4 with an undo of 6 gives -2, which is stored as 2 in
            ' the 2-to-null direction.
            If bIsUndo Then
                If Not IsUndo Then
                    intQty = intQty + intQuantity
                    bIsUndo = True
                Else
                    Dim intQtyTemp As Integer
                    intQtyTemp = intQty - intQuantity
                    If intQtyTemp < 0 Then
                        intQty = intQtyTemp * -1
                        bIsUndo = False
                    Else
                        intQty = intQtyTemp
                        bIsUndo = True
                    End If
                End If
            Else
                If Not IsUndo Then
                    Dim intQtyTemp As Integer
                    intQtyTemp = intQty - intQuantity
                    If intQtyTemp < 0 Then
                        intQty = intQtyTemp * -1
                        bIsUndo = True
                    Else
                        intQty = intQtyTemp
                        bIsUndo = False
                    End If
                Else
                    intQty = intQty + intQuantity
                    bIsUndo = False
                End If
            End If
        End If
        drAudit("Value") = 0
        drAudit("Quantity") = intQty
        ' Quantity and both status fields are written back on every call, for new and reused rows
        ' alike.
        If bIsUndo Then
            drAudit("OldStatusID") = System.DBNull.Value
            drAudit("NewStatusID") = 2
        Else
            drAudit("OldStatusID") = 2
            drAudit("NewStatusID") = System.DBNull.Value
        End If
        If bNewRecord Then
            mdsDespatch.Tables("tblInventoryAudit").Rows.Add(drAudit)
        End If
    End Sub
    ''' <summary>
    ''' Does the same net-movement bookkeeping as the overload above. It also attaches the given
    ''' tblInventoryAuditDetail rows to the chosen audit row, and it passes errors to the caller
    ''' instead of showing them.
    ''' </summary>
    Private Sub UpdateInventoryAudit(ByVal drInventoryAuditDetails() As DataRow, ByVal LocationID As Integer, ByVal intQuantity As Integer, Optional ByVal bIsUndo As Boolean = False)
        Dim drAudit As DataRow
        Dim drAudits() As DataRow
        Dim intID As Integer
        Dim bNewRecord As Boolean = False
        Dim bDespatchFound As Boolean = False

        Try
            drAudits = mdsDespatch.Tables("tblInventoryAudit").Select("ProductID=" & mintProductID.ToString & _
                    " and (OriginalLocationID=" & LocationID.ToString & _
                " or DestinationLocationID=" & LocationID.ToString & _
                        ")")
            For Each drAudit In drAudits
                ' Look for a row that has yet to match an itemreceitlineitem
                If drAudit.RowState = DataRowState.Added Then
                    bDespatchFound = True
                    Exit For
                End If
            Next
            If bDespatchFound = False Then
                bNewRecord = True
                drAudit = mdsDespatch.Tables("tblInventoryAudit").NewRow
                drAudit("TempInventoryAuditID") = Me.mintTempInventoryAuditIDCounter
                intID = mintTempInventoryAuditIDCounter
                mintTempInventoryAuditIDCounter -= 1
            Else
                ' A reused row can only be one in the Added state, so the detail rows get its
                ' temporary ID. This links them to the audit row before either is saved.
                If drAudit.RowState = DataRowState.Added Then
                    intID = drAudit("TempInventoryAuditID")
                Else
                    intID = drAudit("InventoryAuditID")
                End If

            End If
            ' insert inventoryAuditDetail records
            If drInventoryAuditDetails.Length > 0 Then
                Dim triad As DataRow
                For Each triad In drInventoryAuditDetails
                    triad("InventoryAuditID") = intID
                    mdsDespatch.Tables("tblInventoryAuditDetail").Rows.Add(triad)
                Next
            End If

            drAudit("ObjectTypeID") = 9 ' is for Item Batch (used in tblObjectTypeID for despatch)
            drAudit("ObjectID") = Me.mintDespatchID
            drAudit("EventDate") = Now
            drAudit("EmployeeID") = cSession.LogedInEmployeeID
            drAudit("Note") = ""
            drAudit("ProductID") = Me.mintProductID
            drAudit("OriginalSiteID") = cSession.LogedInSiteID
            drAudit("CreatedEmployeeID") = cSession.LogedInEmployeeID

            If drAudit("Quantity") Is System.DBNull.Value Then
                drAudit("Quantity") = 0
            End If

            If bNewRecord Then
                drAudit("Quantity") = drAudit("Quantity") + intQuantity

                drAudit("Value") = 0
                If Not bIsUndo Then
                    drAudit("OriginalLocationID") = LocationID
                    drAudit("DestinationLocationID") = System.DBNull.Value
                Else
                    drAudit("OriginalLocationID") = System.DBNull.Value
                    drAudit("DestinationLocationID") = LocationID
                End If
            Else
                If Not bIsUndo And drAudit("DestinationLocationID") Is System.DBNull.Value Then
                    drAudit("Quantity") = drAudit("Quantity") + (intQuantity)
                ElseIf Not bIsUndo And Not drAudit("DestinationLocationID") Is System.DBNull.Value Then
                    drAudit("Quantity") = drAudit("Quantity") - intQuantity
                    If drAudit("Quantity") < 0 Then
                        drAudit("Quantity") = drAudit("Quantity") * -1 ' make positive
                        drAudit("OriginalLocationID") = LocationID
                        drAudit("DestinationLocationID") = System.DBNull.Value
                    End If

                ElseIf bIsUndo And drAudit("DestinationLocationID") Is System.DBNull.Value Then
                    drAudit("Quantity") = drAudit("Quantity") - intQuantity
                    If drAudit("Quantity") < 0 Then
                        drAudit("Quantity") = drAudit("Quantity") * -1 ' make positive
                        drAudit("OriginalLocationID") = System.DBNull.Value
                        drAudit("DestinationLocationID") = LocationID
                    End If
                Else ' IsUndo=true and NewLocationID
                    If bIsUndo And Not drAudit("DestinationLocationID") Is System.DBNull.Value Then
                        drAudit("Quantity") = drAudit("Quantity") + intQuantity
                    End If
                End If
            End If
            If bNewRecord Then
                mdsDespatch.Tables("tblInventoryAudit").Rows.Add(drAudit)
            End If
        Catch ex As Exception
            ' The error goes back to the caller, which decides how to report it.
            Throw ex
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Collects every ticked row in tblStockTransferItem and passes them to UndoDespatchTrackable.
    ''' </summary>
    Private Sub btnUndoDespatchTrackable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndoDespatchTrackable.Click
        Dim rowsSelected() As DataRow
        Dim intRowsReceived As Integer
        ' The filter becomes "Selected=True", so it matches only rows whose Selected column, added
        ' in BindScannedItems, is ticked.
        rowsSelected = mdsDespatch.Tables("tblStockTransferItem").Select("Selected=" & True)
        intRowsReceived = rowsSelected.Length
        If rowsSelected.Length = 0 Then
            MsgBox("Please select items to despatch.", MsgBoxStyle.Information, "salestar connect")
        End If
        Call UndoDespatchTrackable(rowsSelected)
    End Sub

End Class
