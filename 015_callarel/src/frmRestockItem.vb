' Lets the user move stock of one product between locations at the logged-in site, change its item
' status, or both. Trackable items are picked row by row or scanned by number, and non-trackable
' items are moved by quantity. Load fills lookup tables from the web service and the session
' cache. The product, filter-location and filter-status combos then drive LoadProductDetail, which
' rebuilds either the trackable grid or the quantity panel. Apply runs Validated, builds changed
' item rows, inventory delta rows and audit rows, sends them through RestockItemUpdate and
' reloads. When SalestarOwner is a frmConsumerReturn (called consumer-return mode below), the
' caller's values drive the form and most controls are locked.
Option Compare Text
Imports Calritro.View.Common.mCommon
Imports System.Data.SqlClient
Public Class frmRestockItem
    ''' <summary>
    ''' Lookup tables tblItemStatus, tblLocation and tblProduct, merged by LoadLookUp. Products are
    ''' found with Rows.Find by product ID, so tblProduct's primary key must hold that ID.
    ''' </summary>
    Dim mdsLookdUp As DataSet
    ''' <summary>
    ''' Data behind the grid: tblTrackableItem rows for the current filters or scan, with a Select
    ''' column added and columns pruned for display.
    ''' </summary>
    Dim mdsTrackableItemDetail As DataSet
    ''' <summary>
    ''' Full-schema copy of mdsTrackableItemDetail, taken before the Select column and the pruning.
    ''' RestockTrackableItems edits its rows and sends its GetChanges.
    ''' </summary>
    Dim mdsTrackableItemClone As DataSet
    ''' <summary>
    ''' Inventory rows for the logged-in site and the chosen product. Both restock methods append
    ''' signed delta rows here and send GetChanges.
    ''' </summary>
    Dim mdsInventory As DataSet
    ''' <summary>
    ''' Audit tables tblInventoryAudit and tblInventoryAuditDetail. Each trackable restock adds one
    ''' header row and one detail row per selected item.
    ''' </summary>
    Dim mdsInventoryAudit As DataSet

    ''' <summary>
    ''' Statuses offered in the filter combo, built once in LoadLookUp.
    ''' </summary>
    Dim mdvFilterStatus As DataView
    ''' <summary>
    ''' Default view of the grid table. ApplyChange and Validated read the selected rows through its
    ''' Table.
    ''' </summary>
    Dim mdvTrackableItemView As DataView
    ''' <summary>
    ''' Move-status options: the filter statuses minus the current one, rebuilt by BindMoveStatus.
    ''' </summary>
    Dim mdvMoveStatus As DataView
    ''' <summary>
    ''' Move-location options: every location except the filter location, rebuilt by
    ''' BindMoveLocation.
    ''' </summary>
    Dim mdvMoveLocation As DataView

    ''' <summary>
    ''' Items gathered by successive trackable-number scans. It is reset to an empty DataSet
    ''' whenever the user changes a filter, picks a product or applies, so the next scan starts a
    ''' new batch.
    ''' </summary>
    Dim mdsTrackableDetailLoaded As DataSet

    ''' <summary>
    ''' mProductID through mLocation are inputs for consumer-return mode, set through the write-only
    ''' properties before the form loads and read in frmRestockItem_Load. btnProSearch_Click also
    ''' reloads from mProductID.
    ''' </summary>
    Dim mProductID As Integer
    Dim misTrackable As Boolean
    Dim mTrackableDetail As String
    Dim mTrackableStatus As Integer
    Dim mLocation As Integer

    ''' <summary>
    ''' Form sizes that SetPannelAndLocation assigns to Me.Size for the trackable and non-trackable
    ''' layouts.
    ''' </summary>
    Dim FORM_TRACKABLE As Point
    Dim FORM_NONTRACKABLE As Point

    ''' <summary>
    ''' ID of the first location flagged isDefaultReturn, or -1 when there is none. While it is -1,
    ''' Validated refuses any change to status 6.
    ''' </summary>
    Dim iReturnLocation As Integer

    ''' <summary>
    ''' Raised by btnSearch_Click for one LoadProductDetail call and cleared by that method's
    ''' Finally. While it is set, the combo handlers exit early, so the filter changes made by
    ''' SetFiltersAccordingToScan don't start a second load that would replace the scanned rows.
    ''' </summary>
    Dim bIsFromTrackableNumberSearch As Boolean

#Region " Properties "
    ''' <summary>
    ''' Write-only. Setting this before the form loads selects the product in consumer-return mode.
    ''' </summary>
    Public WriteOnly Property ProductID() As Integer
        Set(ByVal Value As Integer)
            mProductID = Value
        End Set
    End Property
    ''' <summary>
    ''' In consumer-return mode this chooses between scanning mTrackableDetail and the non-trackable
    ''' path. It also decides whether closing the form reports OK.
    ''' </summary>
    Public WriteOnly Property IsTrackable() As Boolean
        Set(ByVal Value As Boolean)
            misTrackable = Value
        End Set
    End Property
    ''' <summary>
    ''' Trackable number that Load puts into txtTrackableDetail and searches.
    ''' </summary>
    Public WriteOnly Property TrackableDetail() As String
        Set(ByVal Value As String)
            mTrackableDetail = Value
        End Set
    End Property
    ''' <summary>
    ''' Filter status applied after the load-time scan in consumer-return mode.
    ''' </summary>
    Public WriteOnly Property TrackableStatus() As Integer
        Set(ByVal Value As Integer)
            mTrackableStatus = Value
        End Set
    End Property
    ''' <summary>
    ''' Filter location applied after the load-time scan in consumer-return mode.
    ''' </summary>
    Public WriteOnly Property Location() As Integer
        Set(ByVal Value As Integer)
            mLocation = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' In consumer-return mode, a non-trackable restock reports OK however the form closes. The
    ''' trackable path reports OK only from ApplyChange, after a successful restock.
    ''' </summary>
    Private Sub frmRestockItem_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If TypeOf SalestarOwner Is frmConsumerReturn Then
            If Not misTrackable Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If

    End Sub

    ''' <summary>
    ''' Order matters. The lookups must exist before CheckDefaultReturnLocation reads tblLocation,
    ''' and intangible products must be removed before BindLookUp copies and sorts the product list
    ''' into the combo.
    ''' </summary>
    Private Sub frmRestockItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Me.Text = TranslateText(mCommon.GetResourceString("frmRestockItem_Text"))
            LoadLookUp()
            CheckDefaultReturnLocation()
            RemoveIntangibleItems()
            BindLookUp()

            ' Consumer-return mode: the caller's values drive the filters, then the controls that
            ' could change them are locked.
            If TypeOf SalestarOwner Is frmConsumerReturn Then
                ' Setting the product fires cmbProduct_SelectedIndexChanged, which loads the
                ' product's details once all three filter combos have a selection.
                cmbProduct.SelectedValue = mProductID
                If misTrackable Then
                    txtTrackableDetail.Text = mTrackableDetail
                    ' Runs the scan path directly. LoadProductDetail reads the number from
                    ' txtTrackableDetail, so the text must be set first. SetFiltersAccordingToScan
                    ' then moves the filter combos to the scanned item's product, location and
                    ' status.
                    btnSearch_Click(Nothing, Nothing)
                    cmbFilterLocation.Enabled = False
                    ' If the caller's status or location differs from the scanned item's, the
                    ' SelectedIndexChanged handlers fire with the scan flag already cleared. They
                    ' reload the grid by filter and replace the pre-selected scanned rows.
                    cmbFilterStatus.SelectedValue = mTrackableStatus
                    cmbFilterLocation.SelectedValue = mLocation
                Else
                    ' Non-trackable returns start from filter status 6, which
                    ' SetNonTrackableQuantity maps to the QTYReturnPool column.
                    cmbFilterStatus.SelectedValue = 6
                End If

                cmbProduct.Enabled = False
                txtTrackableDetail.Enabled = False
                ' The move status is forced to 1 and locked. In this mode BindMoveStatus offers
                ' only status 1, and chkMoveStatus_CheckedChanged keeps the combo disabled.
                cmbMoveStatus.SelectedValue = 1
                cmbMoveStatus.Enabled = False
                chkMoveStatus.Checked = True
                chkMoveStatus.Enabled = False
                ' Searching is disabled, so only the number passed in by the caller is ever
                ' scanned.
                btnSearch.Enabled = False

            End If
        Catch ex As Exception
            ' Any load failure, including the exceptions the helpers rethrow, ends here as a
            ' message box; the form still opens.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkMoveLocation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMoveLocation.CheckedChanged
        Try
            cmbMoveLocation.Enabled = chkMoveLocation.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub chkMoveStatus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMoveStatus.CheckedChanged
        Try
            ' In consumer-return mode the combo stays disabled even while the box is ticked, so
            ' the status 1 set on load cannot be changed.
            If Not TypeOf SalestarOwner Is frmConsumerReturn Then
                cmbMoveStatus.Enabled = chkMoveStatus.Checked
            Else
                cmbMoveStatus.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmbProduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProduct.SelectedIndexChanged
        Try
            ' All three filter combos must have a selection. BindLookUp assigns the DataSources
            ' one at a time, so events raised during binding stop here. A scan in progress also
            ' stops here, so the scan's own load isn't repeated.
            If cmbProduct.SelectedIndex = -1 Then Exit Sub
            If cmbFilterLocation.SelectedIndex = -1 Then Exit Sub
            If cmbFilterStatus.SelectedIndex = -1 Then Exit Sub
            If bIsFromTrackableNumberSearch Then Exit Sub

            ' A product change starts a new scan batch.
            mdsTrackableDetailLoaded = New DataSet
            LoadProductDetail(CInt(cmbProduct.SelectedValue))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmbFilterLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFilterLocation.SelectedIndexChanged
        Try
            If cmbProduct.SelectedIndex = -1 Then Exit Sub
            If cmbFilterLocation.SelectedIndex = -1 Then Exit Sub
            If cmbFilterStatus.SelectedIndex = -1 Then Exit Sub
            ' This exits before rebinding during a scan, unlike the status handler.
            ' SetFiltersAccordingToScan calls BindMoveLocation itself to cover that case.
            If bIsFromTrackableNumberSearch Then Exit Sub

            ' Rebuilds the move-location list without the new filter location before the reload.
            BindMoveLocation()

            If bIsFromTrackableNumberSearch Then Exit Sub

            mdsTrackableDetailLoaded = New DataSet
            LoadProductDetail(CInt(cmbProduct.SelectedValue))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmbFilterStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFilterStatus.SelectedIndexChanged
        Try
            If cmbProduct.SelectedIndex = -1 Then Exit Sub
            If cmbFilterLocation.SelectedIndex = -1 Then Exit Sub
            If cmbFilterStatus.SelectedIndex = -1 Then Exit Sub

            ' Runs even during a scan, so the move-status list leaves out the scanned item's
            ' status; only the reload is skipped.
            BindMoveStatus()

            If bIsFromTrackableNumberSearch Then Exit Sub

            mdsTrackableDetailLoaded = New DataSet
            LoadProductDetail(CInt(cmbProduct.SelectedValue))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            ' Validated shows its own messages and a final Yes/No question. A False result leaves
            ' the data and the scan batch as they were.
            If Not Me.Validated Then Exit Sub

            ApplyChange()
            ' Clears the batch after ApplyChange's reload, so the next scan isn't compared against
            ' items already restocked.
            mdsTrackableDetailLoaded = New DataSet

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' The length is used as a condition, so any non-zero length counts as True.
            If txtTrackableDetail.Text.Trim.Length Then
                Me.Cursor = Cursors.WaitCursor
                ' Makes LoadProductDetail take the scan path and keeps the combo handlers from
                ' reloading while the scan moves the filters.
                bIsFromTrackableNumberSearch = True
                LoadProductDetail(CInt(cmbProduct.SelectedValue))
                ' Cleared only after the load, because LoadProductDetail reads the number from
                ' this box. Focus returns to the box for the next scan.
                txtTrackableDetail.Text = ""
                txtTrackableDetail.Focus()
                Me.Cursor = Cursors.Default
            Else
                MessageBox.Show("Please enter a trackable number to search.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtTrackableDetail.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally also restores the cursor when LoadProductDetail throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub dgItem_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgItem.MouseUp
        Try
            ' A click in the grid toggles the Select check of the current row when the current
            ' cell is in column 0.
            Me.FullRowSelect()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds mdsLookdUp from three sources: the item-status list (first argument 0), the site's
    ''' locations, and the cached product table. Later methods address these tables by name.
    ''' </summary>
    Private Function LoadLookUp()
        Try
            mdsLookdUp = New DataSet
            mdsLookdUp.Merge(Common.oWS.ItemStatusList(0, cSession.DealerCode))
            mdsLookdUp.Merge(Common.oWS.SiteLocationList(cSession.LogedInSiteID, cSession.DealerCode))
            mdsLookdUp.Merge(cSession.dsCache.Tables("tblproduct"))

            Dim sFilter As String
            ' The filter offers only statuses 6 and 9 in consumer-return mode, otherwise 1, 6 and
            ' 9. The restock methods and SetNonTrackableQuantity map these three to QTYInStock,
            ' QTYReturnPool and QTYlostPool.
            If TypeOf SalestarOwner Is frmConsumerReturn Then
                sFilter = "ItemStatusID IN ( 6, 9)"
            Else
                sFilter = "ItemStatusID IN (1, 6, 9)"
            End If

            ' The empty sort string keeps the table's order, and CurrentRows leaves out deleted
            ' rows.
            mdvFilterStatus = New DataView(mdsLookdUp.Tables("tblItemStatus"), sFilter, "", DataViewRowState.CurrentRows)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Binds the three filter combos, then the two move combos. BindMoveStatus and BindMoveLocation
    ''' read the filter combos' values, so they must run last.
    ''' </summary>
    Private Function BindLookUp()
        Dim dsSorted As New DataSet
        ' Merging the rows that Select returns in Name order gives a separate, sorted tblProduct
        ' for the combo. The table in mdsLookdUp is left as it is for Rows.Find.
        dsSorted.Merge(mdsLookdUp.Tables("tblProduct").Select("", "Name Asc"))

        Try
            With cmbFilterLocation
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
                ' Each DataSource assignment can fire SelectedIndexChanged. The handlers do
                ' nothing until all three combos have a selection.
                .DataSource = mdsLookdUp.Tables("tblLocation")
            End With

            With cmbFilterStatus
                .DisplayMember = "Description"
                .ValueMember = "ItemStatusID"
                .DataSource = mdvFilterStatus
            End With

            With cmbProduct
                .DisplayMember = "Name"
                .ValueMember = "ProductID"
                .DataSource = dsSorted.Tables("tblProduct")
            End With
            BindMoveStatus()
            BindMoveLocation()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reloads the inventory and audit sets. For a trackable product, or for any scan, it then
    ''' fills the grid; for a non-trackable product it shows the quantity panel. The grid is fed
    ''' either by a scan by number, which adds to mdsTrackableDetailLoaded, or by TrackableItemList
    ''' using the filter combos. Early Exit Function paths leave the grid as it was, and the outer
    ''' Finally clears the scan flag on every exit, including exceptions.
    ''' </summary>
    Private Function LoadProductDetail(ByVal iSelectedProductID As Integer)
        Dim drProduct As DataRow
        Dim dcTrackableItemID As DataColumn
        Dim dcSelect As DataColumn
        Try
            Try


                ' Nothing when the product is unknown or was removed as intangible. In that case
                ' only the inventory and audit reloads happen.
                drProduct = mdsLookdUp.Tables("tblProduct").Rows.Find(iSelectedProductID)
                mdsInventory = New DataSet
                ' Inventory is fetched for the combo's product, not iSelectedProductID. Every
                ' shown caller passes the combo's value or sets the combo to the ID first.
                mdsInventory.Merge(Common.oWS.InventoryList(cSession.LogedInSiteID, CInt(cmbProduct.SelectedValue), cSession.DealerCode))
                mdsInventoryAudit = New DataSet
                ' Fetched with -1 for the first three arguments. RestockTrackableItems adds its
                ' new audit rows to this set and sends the whole set.
                mdsInventoryAudit.Merge(Common.oWS.InventoryAuditWithAuditDetailList(-1, -1, -1, cSession.DealerCode))

                If Not drProduct Is Nothing Then
                    If Not drProduct.Item("bTrackable") Is Nothing Then
                        'Enable Disable Trackable Item Selection
                        If drProduct.Item("bTrackable") Or bIsFromTrackableNumberSearch Then
                            Me.dgItem.Enabled = True
                            Me.SetPannelAndLocation(True)

                            If bIsFromTrackableNumberSearch Then
                                'If mdsTrackableDetailLoaded has already rows then do not load the second items
                                If Not IsNothing(mdsTrackableDetailLoaded) AndAlso _
                                   Not IsNothing(mdsTrackableDetailLoaded.Tables("tblTrackableItem")) AndAlso _
                                   mdsTrackableDetailLoaded.Tables("tblTrackableItem").Rows.Count > 0 Then

                                    ' Builds an OR filter over every trackable format column. For
                                    ' example, formats 2 and 5 with input AB12 give Format2='AB12'
                                    ' OR Format5='AB12'. A match in the current batch means the
                                    ' number was already scanned.
                                    Dim sTemp As String = ""
                                    For Each drTrack As DataRow In mdsTrackableDetailLoaded.Tables("tblTrackableFormat").Rows
                                        If sTemp = "" Then
                                            sTemp = "Format" & drTrack("TrackableFormatID") & "='" & txtTrackableDetail.Text.Trim & "'"
                                        Else
                                            sTemp = sTemp + " OR " + "Format" & drTrack("TrackableFormatID") & "='" & txtTrackableDetail.Text.Trim & "'"
                                        End If
                                    Next
                                    'If the trackable number is already found, then

                                    If mdsTrackableDetailLoaded.Tables("tblTrackableItem").Select(sTemp).Length > 0 Then
                                        ' Exits with the batch and the grid unchanged; Finally
                                        ' still clears the scan flag.
                                        MsgBox("Item already scanned.", MsgBoxStyle.Information, "salestar connect")
                                        Exit Function
                                    End If
                                End If

                                mdsTrackableItemDetail = New DataSet
                                ' The search is by number only. Rows from other sites are dropped
                                ' next.
                                mdsTrackableItemDetail.Merge(common.oWS.TrackableItemListForRestock(txtTrackableDetail.Text.Trim, cSession.DealerCode))
                                'Remove other site data from dataset
                                Dim dr() As DataRow = mdsTrackableItemDetail.Tables(0).Select("SiteID = " & cSession.LogedInSiteID)
                                ' Keeps only rows of the logged-in site. The matching rows are
                                ' imported into an empty clone of the first table, that table is
                                ' removed, and the clone, which has the same name, is merged back
                                ' in.
                                Dim dtVisibleSite As DataTable = mdsTrackableItemDetail.Tables(0).Clone
                                For Each row As DataRow In dr
                                    dtVisibleSite.ImportRow(row)
                                Next
                                mdsTrackableItemDetail.Tables.RemoveAt(0)
                                mdsTrackableItemDetail.Merge(dtVisibleSite)

                                ' An empty result shows "not found" and exits, leaving the batch
                                ' untouched.
                                If CheckItemExistFromSearch(mdsTrackableItemDetail) Then
                                    'check for same product
                                    'retrieve pro Id from prev dataset
                                    Dim productPreId As Integer

                                    ' The new scan is compared with the batch through the first
                                    ' row of each set. A batch only grows when these rows agree on
                                    ' product, status and location.
                                    If Not IsNothing(mdsTrackableDetailLoaded) AndAlso _
                                       Not IsNothing(mdsTrackableDetailLoaded.Tables("tblTrackableItem")) AndAlso _
                                       mdsTrackableDetailLoaded.Tables("tblTrackableItem").Rows.Count > 0 Then

                                        productPreId = CInt(mdsTrackableDetailLoaded.Tables("tblTrackableItem").Rows(0)("ProductID"))
                                        Dim productPostId As Integer = CInt(mdsTrackableItemDetail.Tables("tblTrackableItem").Rows(0)("ProductID"))

                                        Dim itemPreStatusId, itemPostStatusId, locationPreId, locationPostId As Integer
                                        itemPreStatusId = CInt(mdsTrackableDetailLoaded.Tables("tblTrackableItem").Rows(0)("ItemStatusID"))
                                        itemPostStatusId = CInt(mdsTrackableItemDetail.Tables("tblTrackableItem").Rows(0)("ItemStatusID"))
                                        locationPreId = CInt(mdsTrackableDetailLoaded.Tables("tblTrackableItem").Rows(0)("LocationID"))
                                        locationPostId = CInt(mdsTrackableItemDetail.Tables("tblTrackableItem").Rows(0)("LocationID"))
                                        ' All three match: the previous rows are merged into the
                                        ' new set, keeping changes and ignoring extra columns. The
                                        ' batch becomes the combined set. For example, a batch of
                                        ' 2 plus a matching third scan shows 3 rows, all selected.
                                        If productPreId = productPostId AndAlso itemPreStatusId = itemPostStatusId AndAlso locationPreId = locationPostId Then
                                            'merge two dataset
                                            mdsTrackableItemDetail.Merge(mdsTrackableDetailLoaded.Tables("tblTrackableItem"), True, MissingSchemaAction.Ignore)
                                            mdsTrackableDetailLoaded.Clear()
                                            mdsTrackableDetailLoaded.Merge(mdsTrackableItemDetail)
                                            mdsTrackableItemDetail.AcceptChanges()
                                        Else
                                            ' Only the first difference is asked about, checked in
                                            ' the order product, status, location. bIsResult stops
                                            ' the later prompts.
                                            Dim issubmit As Boolean = False
                                            Dim bIsResult As Boolean = False
                                            'must be product,itemstatus,location of the new item is different from previously loaded items.....so therefore other items will be removed
                                            'If the items are different product, ask for clear purpose
                                            If (Not productPreId = productPostId) Then

                                                bIsResult = True
                                                Dim res As DialogResult = MessageBox.Show("You have scanned an item belongs to different product." & vbNewLine & "Do you want to clear previously scanned items?", "salestar connect", MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question)
                                                If res = Windows.Forms.DialogResult.Yes Then
                                                    issubmit = True
                                                End If

                                            End If

                                            'show message for deleting purpose if the items are different item status
                                            If Not bIsResult AndAlso Not itemPreStatusId = itemPostStatusId Then
                                                bIsResult = True
                                                Dim res As DialogResult = MessageBox.Show("You have scanned an item belongs to different item status." & vbNewLine & "Do you want to clear previously scanned items?", "salestar connect", MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question)

                                                If res = Windows.Forms.DialogResult.Yes Then
                                                    issubmit = True
                                                End If

                                            End If

                                            'show message for deleting purpose if the items are different location
                                            If Not bIsResult AndAlso Not locationPreId = locationPostId Then
                                                bIsResult = True
                                                Dim res As DialogResult = MessageBox.Show("You have scanned an item belongs to different location." & vbNewLine & "Do you want to clear previously scanned items?", "salestar connect", MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question)

                                                If res = Windows.Forms.DialogResult.Yes Then
                                                    issubmit = True
                                                End If
                                            End If


                                            ' Yes replaces the batch with only the new scan. No
                                            ' exits and keeps the previous batch and grid.
                                            If issubmit Then
                                                mdsTrackableDetailLoaded = New DataSet
                                                mdsTrackableDetailLoaded.Merge(mdsTrackableItemDetail, True)
                                            Else
                                                Exit Function
                                            End If

                                        End If
                                    Else
                                        ' First scan of a batch.
                                        mdsTrackableDetailLoaded = New DataSet
                                        mdsTrackableDetailLoaded.Merge(mdsTrackableItemDetail, True)
                                    End If
                                Else
                                    Exit Function
                                End If

                                ' Points the filter combos at the scanned item. The raised flag
                                ' stops their handlers from reloading over the scan.
                                SetFiltersAccordingToScan()
                            Else
                                mdsTrackableItemDetail = New DataSet
                                ' Filter path: lists the site's items for the chosen location,
                                ' product and status.
                                mdsTrackableItemDetail.Merge(common.oWS.TrackableItemList(cSession.LogedInSiteID, CInt(cmbFilterLocation.SelectedValue), _
                                    CInt(cmbProduct.SelectedValue), CInt(cmbFilterStatus.SelectedValue), cSession.DealerCode))
                            End If

                            ' AcceptChanges before Copy leaves every clone row Unchanged.
                            ' GetChanges in RestockTrackableItems then returns only the rows that
                            ' method edits.
                            mdsTrackableItemDetail.AcceptChanges()
                            ' Copied before the Select column is added and before pruning, so the
                            ' clone keeps LocationID, ItemStatusID and UpdatedEmployeeID for the
                            ' update.
                            mdsTrackableItemClone = mdsTrackableItemDetail.Copy
                            ' Check column the user toggles. It disallows null and defaults to 0,
                            ' so rows start unselected.
                            dcSelect = New DataColumn
                            With dcSelect
                                .AllowDBNull = False
                                .Caption = "Select"
                                .ColumnName = "Select"
                                .DefaultValue = 0
                                .DataType = System.Type.GetType("System.Boolean")
                            End With
                            mdsTrackableItemDetail.Tables("tblTrackableItem").Columns.Add(dcSelect)

                            ' Scanned rows are all pre-selected, so Apply acts on exactly the
                            ' scanned items.
                            If bIsFromTrackableNumberSearch Then
                                If mdsTrackableItemDetail.Tables("tblTrackableItem").Rows.Count <> 0 Then
                                    For Each dr As DataRow In mdsTrackableItemDetail.Tables("tblTrackableItem").Rows
                                        dr.Item("Select") = True
                                    Next
                                End If
                            End If

                            'Removing unused column
                            Dim k As Integer = 0
                            ' Keeps TrackableItemID, Select, ItemStatus and any column whose name
                            ' starts with "format" in any case, marking them read-only; all other
                            ' columns are removed. k advances only when a column stays, because a
                            ' removal shifts the next column into position k. The bound stops
                            ' before the last column, which is Select, appended last.
                            While k < mdsTrackableItemDetail.Tables("tblTrackableItem").Columns.Count - 1
                                dcTrackableItemID = mdsTrackableItemDetail.Tables("tblTrackableItem").Columns(k)
                                Select Case dcTrackableItemID.ColumnName
                                    Case "TrackableItemID", "Select", "ItemStatus"
                                        dcTrackableItemID.ReadOnly = True
                                        k += 1
                                    Case Else
                                        If dcTrackableItemID.ColumnName.StartsWith("format", True, Nothing) Then
                                            dcTrackableItemID.ReadOnly = True
                                            k += 1
                                        Else
                                            mdsTrackableItemDetail.Tables("tblTrackableItem").Columns.Remove(dcTrackableItemID)
                                        End If

                                End Select
                            End While

                            ' Delete unused column 
                            k = 0
                            ' Drops display columns that have no value in any row, such as a
                            ' format column that is null for every listed item. TrackableItemID
                            ' and Select are always kept. Under Option Compare Text the name
                            ' checks here ignore case.
                            While k < mdsTrackableItemDetail.Tables("tblTrackableItem").Columns.Count - 1
                                dcTrackableItemID = mdsTrackableItemDetail.Tables("tblTrackableItem").Columns(k)

                                'SKip Trackable Item and select column
                                If Not dcTrackableItemID.ColumnName = "TrackableItemID" And Not dcTrackableItemID.ColumnName = "Select" Then
                                    'Now check for other column for getting Trackable format column
                                    'Select the data of this column from tble and if not found remove from the table.

                                    Dim drTemp() As DataRow = mdsTrackableItemDetail.Tables("tbltrackableItem").Select(dcTrackableItemID.ColumnName & " IS NOT NULL")
                                    ' An empty result from the IS NOT NULL filter means every row
                                    ' is null in this column.
                                    If drTemp.Length = 0 Then
                                        mdsTrackableItemDetail.Tables("tbltrackableItem").Columns.Remove(dcTrackableItemID)
                                    Else
                                        k += 1
                                    End If
                                Else
                                    k += 1
                                End If
                            End While
                            ' Binds the pruned table to the grid.
                            BindTrackableItemGrid()
                        Else

                            ' The quantities are filled first. The layout switch then unbinds and
                            ' disables the grid.
                            SetNonTrackableQuantity()
                            Call SetPannelAndLocation(False)
                        End If

                    End If
                End If

                bIsFromTrackableNumberSearch = False

            Catch ex As Exception
                Throw ex
            End Try
        Finally
            bIsFromTrackableNumberSearch = False
        End Try


    End Function


    ''' <summary>
    ''' Builds a table style for tblTrackableItem: Select first as a check column 50 wide, then
    ''' every remaining column except Select and ItemStatus. TrackableItemID gets width 0, so it
    ''' stays bound but isn't seen; the others are 120 wide. Errors are shown here instead of being
    ''' rethrown.
    ''' </summary>
    Private Function BindTrackableItemGrid()
        Dim ts As DataGridTableStyle
        try
            dgItem.TableStyles.Clear()
            ts = AddGridTableStyle("tblTrackableItem")

            With ts.GridColumnStyles

                .Add(AddGridColumnStyle("Select", "Select", 50, HorizontalAlignment.Center, False, mCommon.GridColumnType.BoolColumn))
                For Each dcDispayCol As DataColumn In mdsTrackableItemDetail.Tables("tblTrackableItem").Columns
                    ' String.Compare is case-sensitive whatever Option Compare says.
                    If Not string.Compare(dcDispayCol.ColumnName, "Select") = 0 And Not string.Compare(dcDispayCol.ColumnName, "ItemStatus") = 0 Then
                        If string.Compare(dcDispayCol.ColumnName, "TrackableItemID") = 0 Then
                            .Add(AddGridColumnStyle(dcDispayCol.Caption, dcDispayCol.ColumnName, 0, HorizontalAlignment.Left, True))
                        Else
                            .Add(AddGridColumnStyle(dcDispayCol.Caption, dcDispayCol.ColumnName, 120, HorizontalAlignment.Left, True))
                        End If
                    End If
                Next

            End With


            dgItem.TableStyles.Clear()
            dgItem.TableStyles.Add(ts)
            mCommon.GridStyling(dgItem, "Trackable Details")
            ' The view allows no adds or deletes, so the grid can only change the Select cells of
            ' the listed items.
            mdvTrackableItemView = mdsTrackableItemDetail.Tables("tblTrackableItem").DefaultView
            With mdvTrackableItemView
                .AllowDelete = False
                .AllowNew = False
            End With

            dgItem.DataSource = mdvTrackableItemView
            ' Appends the status and row count to the caption. For example, 4 rows add " (" plus
            ' the status text plus " Quantity: 4)".
            dgItem.CaptionText = dgItem.CaptionText & " (" & cmbFilterStatus.Text & " Quantity: " & mdvTrackableItemView.Count & ")"
        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function



    ''' <summary>
    ''' Deletes products flagged bIntangible, so they can't be chosen for a restock.
    ''' </summary>
    Private Function RemoveIntangibleItems()
        Try

            For Each dr As DataRow In mdsLookdUp.Tables("tblProduct").Rows
                If dr("bIntangible") Then
                    dr.Delete()
                End If
            Next

            ' Makes the deletions final, so the rows no longer reach the sorted product copy or
            ' Rows.Find.
            mdsLookdUp.Tables("tblProduct").AcceptChanges()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Switches between two layouts. The trackable layout shows the grid panel and the move
    ''' controls at size FORM_TRACKABLE. The non-trackable layout shows the quantity panel, with the
    ''' grid disabled and unbound, at size FORM_NONTRACKABLE.
    ''' </summary>
    Private Function SetPannelAndLocation(ByVal bIsTrackable As Boolean)
        Try
            ' Both move boxes are cleared on every reload. In consumer-return mode the move-status
            ' box stays ticked, so the status forced on load survives the reload after Apply.
            chkMoveLocation.Checked = False
            If Not TypeOf SalestarOwner Is frmConsumerReturn Then chkMoveStatus.Checked = False

            If bIsTrackable Then
                pnlTrackableHold.Visible = True
                chkMoveStatus.Visible = True
                chkMoveStatus.Enabled = True
                chkMoveLocation.Visible = True
                chkMoveLocation.Enabled = True
                cmbMoveLocation.Visible = True
                cmbMoveStatus.Visible = True
                Me.Size = FORM_TRACKABLE
                pnlTrackableHold.Visible = True
                pnlNonTrackableHold.Visible = False
            Else
                pnlTrackableHold.Visible = False
                Me.dgItem.Enabled = False
                Me.dgItem.DataSource = Nothing
                Me.Size = FORM_NONTRACKABLE
                pnlTrackableHold.Visible = False
                pnlNonTrackableHold.Visible = True
            End If

            ' Reapplies the rule from BindMoveLocation: with no other location to move to, the
            ' move-location box is disabled. The check is skipped until BindLookUp has built the
            ' view.
            If Not mdvMoveLocation Is Nothing Then
                If mdvMoveLocation.Count = 0 Then
                    chkMoveLocation.Enabled = False
                Else
                    chkMoveLocation.Enabled = True
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Fills the available and transfer boxes from the product's inventory row at the filter
    ''' location. Status 1 reads QtyInStock, 6 reads QTYReturnPool and 9 reads QTYLostPool. For
    ''' example, status 6 with QTYReturnPool 4 shows 4 in both boxes, so the default transfer is
    ''' everything available.
    ''' </summary>
    Private Function SetNonTrackableQuantity()
        Try
            Dim drIlocation As DataRow = mdsLookdUp.Tables("tblLocation").Select("LocationID = " & cmbFilterLocation.SelectedValue)(0)
            ' Only the first matching inventory row is used.
            Dim drI() As DataRow = mdsInventory.Tables("tblInventory").Select("LocationID = " & cmbFilterLocation.SelectedValue)

            If drI.Length Then
                Select Case cmbFilterStatus.SelectedValue
                    Case 1
                        itxtNonTrackableAvailable.Text = drI(0)("QtyInStock")
                        itxtNonTrackableTransfer.Text = drI(0)("QtyInStock")
                    Case 6
                        itxtNonTrackableAvailable.Text = drI(0)("QTYReturnPool")
                        itxtNonTrackableTransfer.Text = drI(0)("QTYReturnPool")
                    Case 9
                        itxtNonTrackableAvailable.Text = drI(0)("QTYLostPool")
                        itxtNonTrackableTransfer.Text = drI(0)("QTYLostPool")
                End Select
                itxtNonTrackableTransfer.Enabled = True
            Else
                ' No inventory row at this location means nothing is available.
                itxtNonTrackableAvailable.Text = 0
                itxtNonTrackableTransfer.Text = 0
            End If
            ' With zero or fewer available, the transfer box is disabled and holds that count,
            ' which Validated then rejects.
            If CType(itxtNonTrackableAvailable.Text, Integer) <= 0 Then itxtNonTrackableTransfer.Enabled = False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The move-status options are the filter statuses minus the current one; for example, filter
    ''' status 6 leaves 1 and 9. Consumer-return mode offers only 1. Runs from BindLookUp and on
    ''' every filter-status change, including changes made by a scan.
    ''' </summary>
    Private Function BindMoveStatus()
        Try

            Dim sFilter As String = ""
            If TypeOf SalestarOwner Is frmConsumerReturn Then
                sFilter = "ItemStatusID IN ( 1) "
            Else
                sFilter = "ItemStatusID IN (1, 6, 9) AND NOT ItemStatusID =" & cmbFilterStatus.SelectedValue
            End If
            mdvMoveStatus = New DataView(mdsLookdUp.Tables("tblItemStatus"), sFilter, "", DataViewRowState.CurrentRows)
            With cmbMoveStatus
                .DisplayMember = "Description"
                .ValueMember = "ItemStatusID"
                .DataSource = mdvMoveStatus
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The move-location options are every location except the filter location. With locations 1, 2
    ''' and 3 and filter 2, the list is 1 and 3. With only one location the view is empty and the
    ''' move-location box is disabled.
    ''' </summary>
    Private Function BindMoveLocation()
        Try

            Dim sFilter As String = "LocationID NOT = " & cmbFilterLocation.SelectedValue
            mdvMoveLocation = New DataView(mdsLookdUp.Tables("tblLocation"), sFilter, "", DataViewRowState.CurrentRows)
            With cmbMoveLocation
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
                .DataSource = mdvMoveLocation
            End With

            If mdvMoveLocation.Count = 0 Then
                chkMoveLocation.Enabled = False
            Else
                chkMoveLocation.Enabled = True
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Dispatches on the product's bTrackable flag. Trackable products restock the rows whose
    ''' Select is True; non-trackable products restock the typed transfer quantity. A True result
    ''' reloads the details to show the new state. A False result, from CheckRemovableQty refusing,
    ''' leaves everything unchanged.
    ''' </summary>
    Private Function ApplyChange()
        Try
            Dim drProduct As DataRow = mdsLookdUp.Tables("tblProduct").Rows.Find(cmbProduct.SelectedValue)

            If drProduct.Item("bTrackable") Then
                ' Reads from the underlying table, so the selected rows are found whatever the
                ' view's order.
                Dim dr As DataRow() = mdvTrackableItemView.Table.Select("Select = True")
                'Process
                If RestockTrackableItems(dr) Then
                    LoadProductDetail(CInt(cmbProduct.SelectedValue))
                    txtTrackableDetail.Text = ""
                    ' Setting DialogResult on a form shown with ShowDialog closes it and reports
                    ' success to the caller.
                    If TypeOf SalestarOwner Is frmConsumerReturn Then Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            Else
                If RestockNonTrackableItems(CInt(itxtNonTrackableTransfer.Text)) Then
                    LoadProductDetail(CInt(cmbProduct.SelectedValue))
                End If
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Records a move, a status change, or both, for the selected trackable items. It edits the
    ''' matching clone rows, adds inventory delta rows, adds one audit header plus one detail row
    ''' per item, and works out iMoveQty; all of it goes to RestockItemUpdate in a single call.
    ''' Returns False only when CheckRemovableQty refuses; exceptions reach btnApply_Click.
    ''' </summary>
    Private Function RestockTrackableItems(ByVal drSelected() As DataRow) As Boolean
        Try
            Dim dsChanges As DataSet
            Dim dsInventoryChange As DataSet
            Dim iDestiationLocation, iMoveLocation, iMoveStatus, iFilterStatus As Integer
            ' -1 marks "no change" for each of these four values.
            iFilterStatus = -1
            iMoveStatus = -1
            iMoveLocation = -1
            iDestiationLocation = -1
            ' A location move counts only when the box is ticked, a location is chosen and it
            ' differs from the filter location. Otherwise the destination stays -1 and the
            ' branches below treat the action as status-only.
            If chkMoveLocation.Checked And Not cmbMoveLocation.SelectedValue = cmbFilterLocation.SelectedValue And Not cmbMoveLocation.SelectedIndex = -1 Then
                iMoveLocation = CInt(cmbFilterLocation.SelectedValue)
                iDestiationLocation = CInt(cmbMoveLocation.SelectedValue)

            End If
            If chkMoveStatus.Checked Then
                iFilterStatus = CInt(cmbFilterStatus.SelectedValue)
                iMoveStatus = CInt(cmbMoveStatus.SelectedValue)
            End If
            Dim drNewRest, drNewAdd, dr, drAudit, drAdjust As DataRow

            For Each dr In drSelected
                ' Rows.Find on the clone relies on the primary key that Copy carried over. Only
                ' the changed fields are written, so GetChanges returns these rows as Modified.
                drNewRest = mdsTrackableItemClone.Tables("tblTrackableItem").Rows.Find(dr("TrackableItemID"))
                With drNewRest
                    If Not iDestiationLocation = -1 Then .Item("LocationID") = iDestiationLocation
                    If Not iMoveStatus = -1 Then .Item("ItemStatusID") = iMoveStatus
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                End With
            Next

            'Inventory tracking
            If Not iDestiationLocation = -1 Then
                ' A location move writes two delta rows. The source gets a negative count in the
                ' filter status's column; the destination gets a positive count in the new
                ' status's column, or the filter status's column when the status is unchanged. For
                ' example, moving 3 items from location 2 to 4 while changing status 1 to 6 gives
                ' QTYInStock -3 at 2 and QTYReturnPool +3 at 4.
                drNewRest = mdsInventory.Tables("tblInventory").NewRow
                With drNewRest
                    .Item("SiteID") = cSession.LogedInSiteID
                    .Item("LocationID") = iMoveLocation
                    .Item("ProductID") = cmbProduct.SelectedValue
                    Select Case cmbFilterStatus.SelectedValue
                        Case 1
                            .Item("QTYInStock") = drSelected.Length * -1
                        Case 6
                            .Item("QTYReturnPool") = drSelected.Length * -1
                        Case 9
                            .Item("QTYlostPool") = drSelected.Length * -1
                    End Select
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                End With
                mdsInventory.Tables("tblInventory").Rows.Add(drNewRest)

                drNewAdd = mdsInventory.Tables("tblInventory").NewRow
                With drNewAdd
                    .Item("SiteID") = cSession.LogedInSiteID
                    .Item("LocationID") = iDestiationLocation
                    .Item("ProductID") = cmbProduct.SelectedValue
                    ' Checked here means iMoveStatus was set above.
                    If chkMoveStatus.Checked Then
                        Select Case iMoveStatus
                            Case 1
                                .Item("QTYInStock") = drSelected.Length
                            Case 6
                                .Item("QTYReturnPool") = drSelected.Length
                            Case 9
                                .Item("QTYlostPool") = drSelected.Length
                            Case Else
                        End Select
                    Else
                        Select Case cmbFilterStatus.SelectedValue
                            Case 1
                                .Item("QTYInStock") = drSelected.Length
                            Case 6
                                .Item("QTYReturnPool") = drSelected.Length
                            Case 9
                                .Item("QTYlostPool") = drSelected.Length
                        End Select
                    End If
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                End With
                mdsInventory.Tables("tblInventory").Rows.Add(drNewAdd)

            Else
                If Not iMoveStatus = -1 Then
                    ' A status change in place writes one row at the filter location, subtracting
                    ' from the old status column and adding to the new one. For example, 2 items
                    ' from 6 to 9 give QTYReturnPool -2 and QTYlostPool +2.
                    drAdjust = mdsInventory.Tables("tblInventory").NewRow
                    With drAdjust
                        .Item("SiteID") = cSession.LogedInSiteID
                        .Item("LocationID") = cmbFilterLocation.SelectedValue
                        .Item("ProductID") = cmbProduct.SelectedValue
                        Select Case iFilterStatus
                            Case 1
                                .Item("QTYInStock") = drSelected.Length * -1
                            Case 6
                                .Item("QTYReturnPool") = drSelected.Length * -1
                            Case 9
                                .Item("QTYlostPool") = drSelected.Length * -1
                        End Select
                        Select Case iMoveStatus
                            Case 1
                                .Item("QTYInStock") = drSelected.Length
                            Case 6
                                .Item("QTYReturnPool") = drSelected.Length
                            Case 9
                                .Item("QTYlostPool") = drSelected.Length
                            Case Else
                        End Select
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    End With
                    mdsInventory.Tables("tblInventory").Rows.Add(drAdjust)
                End If
            End If
            'inventory audit
            drAudit = mdsInventoryAudit.Tables("tblInventoryAudit").NewRow
            ' One audit header per apply. Quantity is the item count. An unchanged location or
            ' status is recorded with the same old and new value. ObjectTypeID and ObjectID are
            ' fixed values.
            With drAudit
                .Item("ObjectTypeID") = 21
                .Item("ObjectID") = 0
                .Item("EventDate") = Now
                .Item("OriginalSiteID") = cSession.LogedInSiteID
                .Item("DestinationSiteID") = cSession.LogedInSiteID
                .Item("EmployeeID") = cSession.LogedInEmployeeID
                .Item("Note") = ""
                .Item("ProductID") = cmbProduct.SelectedValue
                .Item("Quantity") = drSelected.Length
                .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                If Not iDestiationLocation = -1 Then
                    .Item("OriginalLocationID") = iMoveLocation
                    .Item("DestinationLocationID") = iDestiationLocation
                Else
                    .Item("OriginalLocationID") = cmbFilterLocation.SelectedValue
                    .Item("DestinationLocationID") = cmbFilterLocation.SelectedValue
                End If
                If Not iMoveStatus = -1 Then
                    .Item("OldStatusID") = iFilterStatus
                    .Item("NewStatusID") = iMoveStatus
                Else
                    .Item("OldStatusID") = cmbFilterStatus.SelectedValue
                    .Item("NewStatusID") = cmbFilterStatus.SelectedValue
                End If
            End With
            mdsInventoryAudit.Tables("tblInventoryAudit").Rows.Add(drAudit)

            'inventory audit detail
            Dim drsDetail As DataRow
            ' One detail row per selected item, holding its TrackableItemID.
            For Each drsDetail In drSelected
                Dim drrDetail As DataRow = mdsInventoryAudit.Tables("tblInventoryAuditDetail").NewRow
                With drrDetail
                    .Item("TrackableItemID") = drsDetail("TrackableItemID")
                End With
                mdsInventoryAudit.Tables("tblInventoryAuditDetail").Rows.Add(drrDetail)
            Next

            ' GetChanges returns only rows changed since the last AcceptChanges: the edited clone
            ' rows and the new inventory rows. It returns Nothing for a set with no changes.
            dsChanges = mdsTrackableItemClone.GetChanges
            dsInventoryChange = mdsInventory.GetChanges

            Dim isAvailableForSale As Boolean = False

            ' isAvailableForSale comes from the destination location's row. With no move, the
            ' lookup uses -1.
            If mdsLookdUp.Tables("tblLocation").Select("LocationID=" & iDestiationLocation).Length > 0 Then
                isAvailableForSale = CBool(mdsLookdUp.Tables("tblLocation").Select("LocationID=" & iDestiationLocation)(0).Item("isAvailableForSale"))
            End If

            ' iMoveQty is the count passed to RestockItemUpdate. It is 0 for a switch between
            ' statuses 6 and 9 in either direction, and otherwise the item count. A change into 6
            ' or 9 must first pass CheckRemovableQty. For example, 3 items from 1 to 6 give 3
            ' after the check; 3 items from 6 to 9 give 0.
            Dim iMoveQty As Integer
            If Not iDestiationLocation = -1 Then
                If isAvailableForSale Then

                    If Not iMoveStatus = -1 Then
                        ' And binds tighter than Or, so this reads as (6 to 9) or (9 to 6).
                        If iFilterStatus = 6 And iMoveStatus = 9 Or iFilterStatus = 9 And iMoveStatus = 6 Then
                            iMoveQty = 0
                        Else
                            iMoveQty = drSelected.Length

                            If iMoveStatus = 6 Or iMoveStatus = 9 Then
                                If Not CheckRemovableQty(CInt(cmbProduct.SelectedValue), iMoveQty, True) Then
                                    Return False
                                End If
                            End If

                        End If
                    Else
                        ' Location move only, to a for-sale location: items in 6 or 9 count 0, and
                        ' the rest count in full without a check.
                        If cmbFilterStatus.SelectedValue = 6 Or cmbFilterStatus.SelectedValue = 9 Then
                            iMoveQty = 0
                        Else
                            iMoveQty = drSelected.Length
                        End If
                    End If
                Else
                    If Not iMoveStatus = -1 Then
                        If iFilterStatus = 6 And iMoveStatus = 9 Or iFilterStatus = 9 And iMoveStatus = 6 Then
                            iMoveQty = 0
                        Else
                            iMoveQty = drSelected.Length
                            If iMoveStatus = 6 Or iMoveStatus = 9 Then
                                If Not CheckRemovableQty(CInt(cmbProduct.SelectedValue), iMoveQty, True) Then
                                    Return False
                                End If
                            End If
                        End If
                    Else
                        ' Location move only, to a location not for sale: items in 6 or 9 count 0,
                        ' and the rest count in full after passing CheckRemovableQty.
                        If cmbFilterStatus.SelectedValue = 6 Or cmbFilterStatus.SelectedValue = 9 Then
                            iMoveQty = 0
                        Else
                            iMoveQty = drSelected.Length
                            If Not CheckRemovableQty(CInt(cmbProduct.SelectedValue), iMoveQty, True) Then
                                Return False
                            End If
                        End If
                    End If
                End If
            Else
                ' No location move: only a status change gives a count.
                If Not iMoveStatus = -1 Then
                    If iFilterStatus = 6 And iMoveStatus = 9 Or iFilterStatus = 9 And iMoveStatus = 6 Then
                        iMoveQty = 0
                    Else
                        iMoveQty = drSelected.Length
                        If iMoveStatus = 6 Or iMoveStatus = 9 Then
                            If Not CheckRemovableQty(CInt(cmbProduct.SelectedValue), iMoveQty, True) Then
                                Return False
                            End If
                        End If
                    End If
                Else
                    ' No location move and no status change gives 0.
                    iMoveQty = 0
                End If
            End If
            'Update subsite

            Common.oWS.RestockItemUpdate(dsChanges, dsInventoryChange, mdsInventoryAudit, cSession.DealerCode, CInt(cmbProduct.SelectedValue), iMoveQty, CInt(IIf(iMoveStatus = -1, cmbFilterStatus.SelectedValue, iMoveStatus)), cSession.LogedInSiteID, iDestiationLocation, isAvailableForSale)

            ' Reached only after RestockItemUpdate returns. The status sent with it is the new
            ' status, or the filter status when unchanged.
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the same inventory delta rows and iMoveQty rules as RestockTrackableItems, driven by
    ''' the typed quantity instead of a row count. No item or audit rows are built, so
    ''' RestockItemUpdate gets Nothing for those sets.
    ''' </summary>
    Private Function RestockNonTrackableItems(ByVal iSelectedQTY As Integer) As Boolean
        Try
            Dim dsInventoryChange As DataSet
            Dim iDestiationLocation, iMoveLocation, iMoveStatus, iFilterStatus As Integer
            iFilterStatus = -1
            iMoveStatus = -1
            iMoveLocation = -1
            iDestiationLocation = -1
            If chkMoveLocation.Checked And Not cmbMoveLocation.SelectedValue = cmbFilterLocation.SelectedValue And Not cmbMoveLocation.SelectedIndex = -1 Then
                iMoveLocation = CInt(cmbFilterLocation.SelectedValue)
                iDestiationLocation = CInt(cmbMoveLocation.SelectedValue)

            End If
            If chkMoveStatus.Checked Then
                iFilterStatus = CInt(cmbFilterStatus.SelectedValue)
                iMoveStatus = CInt(cmbMoveStatus.SelectedValue)
            End If
            Dim drAdd, drRest, drAdjust As DataRow

            If Not iDestiationLocation = -1 Then
                ' For example, moving 5 in status 9 from location 1 to 3 without a status change
                ' gives QTYlostPool -5 at 1 and +5 at 3.
                drRest = mdsInventory.Tables("tblInventory").NewRow
                With drRest
                    .Item("SiteID") = cSession.LogedInSiteID
                    .Item("LocationID") = iMoveLocation
                    .Item("ProductID") = cmbProduct.SelectedValue
                    Select Case cmbFilterStatus.SelectedValue
                        Case 1
                            .Item("QTYInStock") = iSelectedQTY * -1
                        Case 6
                            .Item("QTYReturnPool") = iSelectedQTY * -1
                        Case 9
                            .Item("QTYlostPool") = iSelectedQTY * -1
                    End Select
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                End With
                mdsInventory.Tables("tblInventory").Rows.Add(drRest)


                drAdd = mdsInventory.Tables("tblInventory").NewRow
                With drAdd
                    .Item("SiteID") = cSession.LogedInSiteID
                    .Item("LocationID") = iDestiationLocation
                    .Item("ProductID") = cmbProduct.SelectedValue
                    If chkMoveStatus.Checked Then
                        Select Case iMoveStatus
                            Case 1
                                .Item("QTYInStock") = iSelectedQTY
                            Case 6
                                .Item("QTYReturnPool") = iSelectedQTY
                            Case 9
                                .Item("QTYlostPool") = iSelectedQTY
                            Case Else
                        End Select
                    Else
                        Select Case cmbFilterStatus.SelectedValue
                            Case 1
                                .Item("QTYInStock") = iSelectedQTY
                            Case 6
                                .Item("QTYReturnPool") = iSelectedQTY
                            Case 9
                                .Item("QTYlostPool") = iSelectedQTY
                        End Select
                    End If
                    .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                End With
                mdsInventory.Tables("tblInventory").Rows.Add(drAdd)
            Else
                If Not iMoveStatus = -1 Then
                    ' Status change in place: one row moves the quantity from the old status
                    ' column to the new one at the filter location.
                    drAdjust = mdsInventory.Tables("tblInventory").NewRow
                    With drAdjust
                        .Item("SiteID") = cSession.LogedInSiteID
                        .Item("LocationID") = cmbFilterLocation.SelectedValue
                        .Item("ProductID") = cmbProduct.SelectedValue
                        Select Case iFilterStatus
                            Case 1
                                .Item("QTYInStock") = iSelectedQTY * -1
                            Case 6
                                .Item("QTYReturnPool") = iSelectedQTY * -1
                            Case 9
                                .Item("QTYlostPool") = iSelectedQTY * -1
                        End Select
                        Select Case iMoveStatus
                            Case 1
                                .Item("QTYInStock") = iSelectedQTY
                            Case 6
                                .Item("QTYReturnPool") = iSelectedQTY
                            Case 9
                                .Item("QTYlostPool") = iSelectedQTY
                            Case Else
                        End Select
                        .Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    End With
                    mdsInventory.Tables("tblInventory").Rows.Add(drAdjust)
                End If
            End If


            dsInventoryChange = mdsInventory.GetChanges
            Dim isAvailableForSale As Boolean = False

            ' Same for-sale lookup as the trackable path. The result stays False when no
            ' destination row matches.
            If mdsLookdUp.Tables("tblLocation").Select("LocationID=" & iDestiationLocation).Length > 0 Then
                isAvailableForSale = CBool(mdsLookdUp.Tables("tblLocation").Select("LocationID=" & iDestiationLocation)(0).Item("isAvailableForSale"))
            End If

            Dim iMoveQty As Integer

            ' The branches match RestockTrackableItems, with iSelectedQTY as the count.
            If Not iDestiationLocation = -1 Then
                If isAvailableForSale Then
                    If Not iMoveStatus = -1 Then

                        If iFilterStatus = 6 And iMoveStatus = 9 Or iFilterStatus = 9 And iMoveStatus = 6 Then
                            iMoveQty = 0
                        Else
                            iMoveQty = iSelectedQTY
                            If iMoveStatus = 6 Or iMoveStatus = 9 Then
                                If Not CheckRemovableQty(CInt(cmbProduct.SelectedValue), iMoveQty, True) Then
                                    Return False
                                End If
                            End If
                        End If
                    Else
                        If cmbFilterStatus.SelectedValue = 6 Or cmbFilterStatus.SelectedValue = 9 Then
                            iMoveQty = 0
                        Else
                            iMoveQty = iSelectedQTY
                        End If
                    End If
                Else
                    If Not iMoveStatus = -1 Then
                        If iFilterStatus = 6 And iMoveStatus = 9 Or iFilterStatus = 9 And iMoveStatus = 6 Then
                            iMoveQty = 0
                        Else
                            iMoveQty = iSelectedQTY
                            If iMoveStatus = 6 Or iMoveStatus = 9 Then
                                If Not CheckRemovableQty(CInt(cmbProduct.SelectedValue), iMoveQty, True) Then
                                    Return False
                                End If
                            End If
                        End If

                    Else
                        If cmbFilterStatus.SelectedValue = 6 Or cmbFilterStatus.SelectedValue = 9 Then
                            iMoveQty = 0
                        Else
                            iMoveQty = iSelectedQTY
                            If Not CheckRemovableQty(CInt(cmbProduct.SelectedValue), iMoveQty, True) Then
                                Return False
                            End If
                        End If
                    End If
                End If

            Else
                If Not iMoveStatus = -1 Then

                    If iFilterStatus = 6 And iMoveStatus = 9 Or iFilterStatus = 9 And iMoveStatus = 6 Then
                        iMoveQty = 0
                    Else
                        iMoveQty = iSelectedQTY
                        If iMoveStatus = 6 Or iMoveStatus = 9 Then
                            If Not CheckRemovableQty(CInt(cmbProduct.SelectedValue), iMoveQty, True) Then
                                Return False
                            End If
                        End If
                    End If

                Else
                    iMoveQty = 0
                End If
            End If
            'Update subsite
            Common.oWS.RestockItemUpdate(Nothing, dsInventoryChange, Nothing, cSession.DealerCode, CInt(cmbProduct.SelectedValue), iSelectedQTY, CInt(IIf(iMoveStatus = -1, cmbFilterStatus.SelectedValue, iMoveStatus)), cSession.LogedInSiteID, iDestiationLocation, isAvailableForSale)
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Shows "not found" and returns False when the scan returned no rows for this site. Expects
    ''' the set to contain tblTrackableItem.
    ''' </summary>
    Private Function CheckItemExistFromSearch(ByVal dsTrackableItem As DataSet) As Boolean
        Try
            If dsTrackableItem.Tables("tblTrackableItem").Rows.Count = 0 Then
                MessageBox.Show("Selected trackable item not found.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Points the product, location and status combos at the first scanned row. The scan flag is
    ''' still raised, so the product and location handlers exit and the status handler only rebinds
    ''' move statuses. BindMoveLocation is called here because the location handler exits before
    ''' rebinding.
    ''' </summary>
    Private Sub SetFiltersAccordingToScan()
        Try
            Dim dr As DataRow = mdsTrackableItemDetail.Tables("tblTrackableItem").Rows(0)
            cmbProduct.SelectedValue = dr.Item("ProductID")
            cmbFilterLocation.SelectedValue = dr.Item("LocationID")
            cmbFilterStatus.SelectedValue = dr.Item("ItemStatusID")
            BindMoveLocation()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Toggles Select on the current row when the current cell is in column 0 and a row exists. The
    ''' row is read through the grid's DataView, so the index matches the displayed order. Errors
    ''' show a message here instead of reaching dgItem_MouseUp.
    ''' </summary>
    Private Function FullRowSelect()
        Try
            Try
                With Me.dgItem.CurrentCell
                    If Not .ColumnNumber = 0 OrElse dgItem.CurrentRowIndex < 0 Then Return Nothing
                    Dim dv As DataView = CType(dgItem.DataSource, DataView)
                    Dim bIsSelected As Boolean = CType(dv(Me.dgItem.CurrentRowIndex).Item("Select"), Boolean)
                    dv(Me.dgItem.CurrentRowIndex).Item("Select") = Not bIsSelected
                    ' Commits the toggle so the grid table's rows stay Unchanged.
                    dv.Table.AcceptChanges()
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Asks the service whether iQty of the product can be removed for deallocation at this site.
    ''' On refusal it shows a message and returns False, which the restock methods return before
    ''' calling RestockItemUpdate. Every shown caller passes bTrackable True, so the pick-list
    ''' message is the one shown.
    ''' </summary>
    Private Function CheckRemovableQty(ByVal iProductID As Integer, ByVal iQty As Integer, ByVal bTrackable As Boolean) As Boolean
        Try
            Dim sMessage As String
            If bTrackable Then
                sMessage = "Pick list is printed. Cannot proceed."
            Else
                sMessage = "Either items have dispatched or the pick list is printed. Cannot proceed."
            End If

            If Not Common.oWS.CheckIsRemovableForDeallocation(iProductID, iQty, cSession.LogedInSiteID, cSession.DealerCode) Then
                MessageBox.Show(sMessage, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs every check before Apply and ends with a Yes/No question. Any failed check shows its
    ''' own message and returns False. The order is: a selection for trackable products, at least
    ''' one change ticked, the non-trackable quantity, the return-pool location rules, then the
    ''' confirmation.
    ''' </summary>
    Private Function Validated() As Boolean
        Try
            Dim bTrackable As Boolean
            Dim drProduct As DataRow = mdsLookdUp.Tables("tblProduct").Rows.Find(cmbProduct.SelectedValue)
            If Not drProduct Is Nothing Then
                If CBool(drProduct.Item("bTrackable")) Then bTrackable = True
            End If

            If bTrackable Then

                ' With no view yet, because nothing was loaded, the selection check is skipped.
                If Not mdvTrackableItemView Is Nothing Then
                    'Get only selected ones
                    Dim dr() As DataRow = mdvTrackableItemView.Table.Select("Select = True")
                    If dr.Length = 0 Then
                        MessageBox.Show("Please select at least one item to continue.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If

            End If

            'Common Checks
            If Not chkMoveLocation.Checked And Not chkMoveStatus.Checked Then
                MessageBox.Show("Please select a destination location or a new item status to continue.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Quantity rules apply only to non-trackable products, whose count is typed.
            If Not bTrackable Then
                If itxtNonTrackableTransfer.Text.Trim.Length = 0 Then
                    MessageBox.Show("Please enter the item quantity to transfer.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                Else
                    ' Rejects decimals and negatives by character before CInt, which would
                    ' otherwise convert text such as 2.5 or -3.
                    If itxtNonTrackableTransfer.Text.Contains(".") Or itxtNonTrackableTransfer.Text.Contains("-") Then
                        MessageBox.Show("Please enter a valid quantity to transfer.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    If CInt(itxtNonTrackableTransfer.Text) <= 0 Then
                        MessageBox.Show("Please enter a valid quantity to transfer.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    ' For example, 4 available and 6 requested fails; 4 and 4 passes.
                    If CInt(itxtNonTrackableAvailable.Text) < CInt(itxtNonTrackableTransfer.Text) Then
                        MessageBox.Show("Transfer quantity cannot be greater than the available quantity.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False

                    End If

                End If
            End If

            'Return Location Validation
            If chkMoveStatus.Checked And cmbMoveStatus.SelectedValue = 6 Then

                ' A change to status 6 needs a default return location to exist. The location the
                ' items end up in, the move location when ticked and otherwise the filter
                ' location, must itself be flagged IsDefaultReturn.
                If iReturnLocation = -1 Then
                    MessageBox.Show(TranslateText("A default return location is not set.") & ControlChars.NewLine & TranslateText("Item status cannot be changed to Return Pool."), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                ElseIf chkMoveLocation.Checked Then
                    If Not CheckIsReturnLocation(CInt(cmbMoveLocation.SelectedValue)) Then
                        MessageBox.Show(TranslateText("Cannot change status of the selected item(s) to Return Pool.") & ControlChars.NewLine & TranslateText("Destination location is not set as a return location."), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                Else
                    If Not CheckIsReturnLocation(CInt(cmbFilterLocation.SelectedValue)) Then
                        MessageBox.Show(TranslateText("Cannot change status of the selected item(s) to Return Pool.") & ControlChars.NewLine & "'" & cmbFilterLocation.Text & "' " & TranslateText("is not set as a return location."), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If

                End If

            End If

            ' Items already in status 6 that move by location only must go to a location flagged
            ' as a return location.
            If cmbFilterStatus.SelectedValue = 6 Then
                If Not chkMoveStatus.Checked Then
                    If chkMoveLocation.Checked Then
                        If Not CheckIsReturnLocation(CInt(cmbMoveLocation.SelectedValue)) Then
                            MessageBox.Show(TranslateText("Cannot move return pool items to '") & cmbMoveLocation.Text & "'." & vbNewLine & TranslateText("Destination location is not as a return location."), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False
                        End If
                    End If
                End If
            End If

            ' Builds the question from the ticked boxes, each piece passed through TranslateText.
            ' With both ticked it reads "Do you want to move selected item(s) to 'A' and", then a
            ' new line, then "change status to 'S'?".
            Dim sAlert As String
            sAlert = TranslateText("Do you want to") & " "

            If chkMoveLocation.Checked Then
                sAlert = sAlert & TranslateText("move selected item(s) to") & " '" & cmbMoveLocation.Text & "'"
                If chkMoveStatus.Checked Then
                    sAlert = sAlert + " " & TranslateText("and") & " " & ControlChars.CrLf
                Else
                    sAlert = sAlert & "?"
                End If
            End If

            If chkMoveStatus.Checked And chkMoveLocation.Checked Then
                sAlert = sAlert & TranslateText("change status to") & " '" & cmbMoveStatus.Text & "'?"
            ElseIf chkMoveStatus.Checked Then
                sAlert = sAlert & TranslateText("change status of the selected item(s) to") & " '" & cmbMoveStatus.Text & "'? "
            End If
            ' Button2 makes No the default, so pressing Enter cancels.
            If MessageBox.Show(sAlert, "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Return False

            Return True
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Stores the first location with isDefaultReturn = 1, or -1 when there is none. Runs only from
    ''' frmRestockItem_Load.
    ''' </summary>
    Private Function CheckDefaultReturnLocation()
        Try
            Dim dr() As DataRow = mdsLookdUp.Tables("tblLocation").Select("isDefaultReturn = 1")
            If dr.Length = 0 Then
                iReturnLocation = -1
            Else
                iReturnLocation = CType(dr(0).Item("LocationID"), Integer)
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the location's IsDefaultReturn flag. The ID must exist in tblLocation: indexing (0)
    ''' on an empty Select result throws, and the exception goes to the caller.
    ''' </summary>
    Private Function CheckIsReturnLocation(ByVal iLocationID As Integer) As Boolean
        Try
            Dim dr As DataRow = mdsLookdUp.Tables("tblLocation").Select("LocationID = " & iLocationID)(0)
            If CBool(dr.Item("IsDefaultReturn")) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Opens frmProductSearchNew with this form as SalestarOwner. After OK, it applies the same
    ''' guards as the combo handlers, resets the scan batch and reloads using mProductID, which the
    ''' ProductID property sets.
    ''' </summary>
    Private Sub btnProSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProSearch.Click
        Try

            Dim s As New frmProductSearchNew
            s.SalestarOwner = Me
            s.StartPosition = FormStartPosition.CenterScreen
            s.WindowState = FormWindowState.Normal

            If s.ShowDialog = Windows.Forms.DialogResult.OK Then
                If cmbProduct.SelectedIndex = -1 Then Exit Sub
                If cmbFilterLocation.SelectedIndex = -1 Then Exit Sub
                If cmbFilterStatus.SelectedIndex = -1 Then Exit Sub
                If bIsFromTrackableNumberSearch Then Exit Sub

                mdsTrackableDetailLoaded = New DataSet
                cmbProduct.SelectedValue = mProductID
                LoadProductDetail(mProductID)
            End If
            s.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closing the drop-down reloads even when the selection didn't change, so choosing the same
    ''' product again refreshes the list and starts a new batch.
    ''' </summary>
    Private Sub cmbProduct_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProduct.DropDownClosed
        Try
            If cmbProduct.SelectedIndex = -1 Then Exit Sub
            If cmbFilterLocation.SelectedIndex = -1 Then Exit Sub
            If cmbFilterStatus.SelectedIndex = -1 Then Exit Sub
            If bIsFromTrackableNumberSearch Then Exit Sub

            mdsTrackableDetailLoaded = New DataSet
            LoadProductDetail(CInt(cmbProduct.SelectedValue))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter reloads with the same guards, also without needing a selection change.
    ''' </summary>
    Private Sub cmbProduct_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProduct.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If cmbProduct.SelectedIndex = -1 Then Exit Sub
                    If cmbFilterLocation.SelectedIndex = -1 Then Exit Sub
                    If cmbFilterStatus.SelectedIndex = -1 Then Exit Sub
                    If bIsFromTrackableNumberSearch Then Exit Sub
                    mdsTrackableDetailLoaded = New DataSet
                    LoadProductDetail(CInt(cmbProduct.SelectedValue))
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
