' Holds the data properties and despatch actions of the despatch detail form. Callers hand in the
' despatch, trackable item, inventory and product DataSets through properties, and the load
' handler binds the despatchable product grid and puts the receiving site in the title.
' Despatching takes one of three paths: a typed quantity for non-trackable products, one scanned
' trackable item, or a batch of selected trackable rows. Each path updates the despatch line, the
' location inventory, the product's despatched and outstanding counters and the inventory audit,
' and the two undo methods run the same steps with negated quantities. Trackable items move
' between tblTrackableItem, where their status flips between Available and Reserved, and
' tblStockTransferItem in the despatch DataSet, so the two tables must be kept in step.
' mintProductID, set when a product is scanned or selected, tells the trackable paths which
' product they act on.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDespatchDetail
    Inherits callarel.frmBase

#Region "Delegates"

    'Active data view

    'Collection 

    'View Only

    'Active IDs

    'Active values

    'Line counters

#End Region

#Region "View Only"
    Public Property IsViewOnly() As Boolean
        Get
            Return mIsViewOnlyDespatch
        End Get
        Set(ByVal Value As Boolean)
            mIsViewOnlyDespatch = Value
        End Set
    End Property
#End Region

#Region "Property - Despatch"
    Public Property Despatch() As DataSet
        Get
            Return mdsDespatch
        End Get
        Set(ByVal Value As DataSet)
            mdsDespatch = Value

            ' Reads the flag from the first despatch row, so the assigned DataSet must contain
            ' tblDespatch with at least one row or the setter throws. The IsCollection property
            ' can later overwrite the same field.
            If mdsDespatch.Tables("tblDespatch").Rows(0)("IsCollection") = True Then
                mbisCollection = True  'Download locations for Collection Despatch
            Else
                mbisCollection = False  'Do not download locations for the selected receiving location
            End If
        End Set
    End Property
#End Region

#Region "Property - Trackable Items"
    Public Property TrackableItems() As DataSet
        Get
            Return mdsTrackableItems
        End Get
        Set(ByVal Value As DataSet)
            mdsTrackableItems = Value
        End Set
    End Property
#End Region

#Region "Property - Inventory"
    Public Property Inventory() As DataSet
        Get
            Return mdsInventory
        End Get
        Set(ByVal Value As DataSet)
            mdsInventory = Value
        End Set
    End Property
#End Region

#Region "Property - New Inventory"
    Public Property NewInventory() As DataSet
        Get
            Return mdsNewInventory
        End Get
        Set(ByVal Value As DataSet)
            mdsNewInventory = Value
        End Set
    End Property
#End Region

#Region "Property - Products"
    Public Property DespatchebleProducts() As DataSet
        Get
            Return mdsDespathcableProducts
        End Get
        Set(ByVal Value As DataSet)
            mdsDespathcableProducts = Value
        End Set
    End Property
#End Region

#Region "Property - Despatch Detail Counter"
    Public Property DespatchDetailCounter() As Integer
        Get
            Return mintTempDespatchDetailIDCounter
        End Get
        Set(ByVal Value As Integer)
            mintTempDespatchDetailIDCounter = Value
        End Set
    End Property
#End Region

#Region "Property - Inventory Audit Counter"
    Public Property InventoryAuditCounter() As Integer
        Get
            Return mintTempInventoryAuditIDCounter
        End Get
        Set(ByVal Value As Integer)
            mintTempInventoryAuditIDCounter = Value
        End Set
    End Property
#End Region

#Region "Property - Despatch Type Selcted"
    Public Property DespatchType() As Integer
        Get
            Return mintDespatchType
        End Get
        Set(ByVal Value As Integer)
            mintDespatchType = Value
        End Set
    End Property
#End Region

#Region "Property - Reference"
    Public Property Reference() As String
        Get
            Return mstrReference
        End Get
        Set(ByVal Value As String)
            mstrReference = Value
            ' The current caption is translated first and the reference is then appended after a
            ' space, so the reference itself is never translated.
            Me.Text = mCommon.TranslateText(Me.Text) & " " & mstrReference
        End Set
    End Property
#End Region

#Region "Property - Collection"
    Public Property IsCollection() As Boolean
        Get
            Return mbisCollection
        End Get
        Set(ByVal Value As Boolean)
            mbisCollection = Value
        End Set
    End Property
#End Region

    Public WriteOnly Property NewSupplierProductCode() As String

        Set(ByVal Value As String)
            Try
                ' A blank or whitespace-only value is ignored, so the previously stored code stays
                ' in effect. A Nothing value makes Trim throw, and the exception is shown as a
                ' message box instead of reaching the caller.
                If Not (Value.Trim.Equals("")) Then
                    sSupProCode = Value
                End If
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try

        End Set

    End Property


    Private Sub frmDespatchDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The busy pointer is restored in the Finally block, so it resets even when a lookup
            ' or web service call fails.
            Cursor = cSession.BusyMousePointer

            'Load lookups 
            LoadLookups()
            LoadSiteLocations()

            'Bind products grid
            BindProductsData()
            ' The grid shows the view prepared by BindProductsData, not the raw DataSet, so
            ' filtering and sorting applied to that view also apply to the grid.
            dgProduct.DataSource = mdvDespathebaleProducts

            'If not empty select the first row
            If mdsDespathcableProducts.Tables(0).Rows.Count > 0 Then
                If dgProduct.VisibleRowCount > 0 Then
                    dgProduct.CurrentRowIndex = 0
                    dgProduct.Select(0)
                    chkOutstandingOnly.Checked = True
                End If
                chkOutstandingOnly.Checked = False
            End If

            'Set views
            RefreshViews(False, False, False)

            'Scan is the default viewing method
            optScan.Checked = True

            'Populate the form title with dealing site
            If Not mdsDespatch Is Nothing Then
                ' The title uses the name from the first tblSite row returned by the site web
                ' service for the receiving site ID. For example, a ReceivingSiteID of 12 gives
                ' the translated caption, the translated word "for" and that site's name.
                If mdsDespatch.Tables("tblDespatch").Rows.Count > 0 Then
                    Dim intReceivingSiteID As Integer = mdsDespatch.Tables("tblDespatch").Rows(0)("ReceivingSiteID")
                    Dim strSiteName As String = Common.oWS.SiteList(intReceivingSiteID, cSession.DealerCode).Tables("tblSite").Rows(0)("Name")
                    Me.Text = mCommon.TranslateText(Me.Text) & " " & mCommon.TranslateText("for") & " " & strSiteName
                End If
            End If

            'Populate the change supplier name where it is virtual stock transfer
            If bVirtual = True Then
                btnChangeSupplierCode.Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    'put the screen in advanced view
    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        Try
            ' The advanced and simple views differ only in the filter panel height, 200 against 70
            ' pixels, and both keep the width at 832.
            pnlFilterContainer.Size = New System.Drawing.Size(832, 200)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ' Order  screen in simple view
    Private Sub btnSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSimple.Click
        Try
            pnlFilterContainer.Size = New System.Drawing.Size(832, 70)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Validation - Number inputs
    Private Sub txtQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantity.KeyPress, txtTrackableDesregardQuantity.KeyPress, txtUndoTrackableDesregardQuantity.KeyPress, txtNonTrackableDesregardQuantity.KeyPress, txtUndoNonTrackableDesregardQuantity.KeyPress, txtUndoDespatchQuantity.KeyPress
        Try
            ' Control characters such as backspace are let through so the user can still edit. Any
            ' other character that is not a number is swallowed and a beep is played.
            If Char.IsControl(e.KeyChar) Then e.Handled = False : Return
            If Not Char.IsNumber(e.KeyChar) Then e.Handled = True : Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Get inventory available for selected product location
    Private Sub cmbLocation_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectionChangeCommitted
        ' Available quantity is stock minus reservations for the chosen location and the current
        ' product. For example, QtyInStock 10 and QtyReserved 3 shows 7, and a location with no
        ' inventory row shows 0.
        Dim dr() As DataRow = mdsInventory.Tables("tblInventory").Select("LocationID=" & CStr(cmbLocation.SelectedValue) & " and ProductID=" & mintProductID)
        If dr.Length > 0 Then
            txtAvailableQuantity.Text = dr(0)("QtyInStock") - dr(0)("QtyReserved")
        Else
            txtAvailableQuantity.Text = 0
        End If
    End Sub

    Private Sub btnDespatchScannedItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDespatchScannedItem.Click
        Try
            'Do validation
            'May Be you don't need this item code
            If Trim(txtScanTrackable.Text) = "" Then
                mCommon.MsgBox("Please enter the trackable information.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            End If

            Dim strTrackableSearchString As String = txtScanTrackable.Text.Trim
            Dim intProductClassID As Integer
            Dim drProduct() As DataRow
            Dim drProductClass As DataRowView
            Dim strItemName As String

            Dim intCurIndx As Integer = 0
            Dim drTrackableItems() As DataRow
            ' Only trackable items with Available status are searched, so items already reserved
            ' for this despatch cannot be found again by scanning.
            drTrackableItems = dtTrackableItem.Select("ItemStatusID=" & cConstStatus.enumStockupdateType.Available)

            For Each drTI As DataRow In drTrackableItems
                drProduct = dtProduct.Select("ProductID=" & drTI("ProductID"))
                If Not drProduct.Length = 0 Then
                    intProductClassID = drProduct(0)("ProductClassID")
                    ' The filter narrows the tracking view to the formats defined for this item's
                    ' product class. Each format ID names a "Format" column on the trackable item
                    ' that holds one of the item's identifiers.
                    dtProductClassTracking.DefaultView.RowFilter = "ProductClassID=" & intProductClassID
                End If

                For Each drProductClass In dtProductClassTracking.DefaultView
                    ' A DBNull format value becomes an empty string, so a missing identifier can
                    ' never match a non-blank scan.
                    strItemName = IIf(IsDBNull(drTI("Format" & drProductClass("TrackableFormatID"))), "", drTI("Format" & drProductClass("TrackableFormatID")))

                    ' Option Compare Text makes this equality check case-insensitive, so a scan
                    ' typed in a different letter case still matches.
                    If strItemName = strTrackableSearchString Then

                        mintProductID = drTI("ProductID")
                        Dim dr As DataRowView
                        intCurIndx = 0

                        ' Walks the grid's bound view, unselecting each row until the product is
                        ' found. The running index is the grid row to select, and SelectProduct is
                        ' then called so the form's selection state follows the scanned product.
                        For Each dr In mdvDespathebaleProducts
                            If mintProductID = dr("ProductID") Then
                                'Make the row selected
                                dgProduct.Select(intCurIndx)
                                dgProduct.CurrentRowIndex = intCurIndx
                                SelectProduct()
                                Exit For
                            Else
                                dgProduct.UnSelect(intCurIndx)
                                intCurIndx += 1
                            End If
                        Next

                    End If
                Next
            Next

            ' A product is required because every later step filters trackable items and counters
            ' by mintProductID.
            If mintProductID <= 0 Then
                mCommon.MsgBox("Please select the product.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            End If

            'May Be you don't need this item code
            If Trim(txtScanTrackable.Text) = "" Then
                mCommon.MsgBox("Please enter the trackable information.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            End If

            'Make sure its within the outstanding quantity
            If OutstandingExceeded(mintProductID, 1) = True Then
                txtScanTrackable.Text = "" : Exit Sub
            End If

            'Despatch the item that has been scanned
            DespatchScannedTrackable()

            'If the products are fully dispatched - then select the next product from the list
            If LineFullyDispatched(mintProductID) = True Then SelectProduct()

            'Select next outstanding product
            SelectNextOutstandingProduct()

            'Clear the trackable selection and set the focus back on the scanner text box
            txtScanTrackable.Text = "" : txtScanTrackable.Focus()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub LoadDespatchableProducts()
        'Get stock balance
        If mdsDespatch.Tables(0).Rows(0)("StockTransferID") IsNot System.DBNull.Value Then
            mintDespatchType = cEnumProduct.enumTransaction.StockTransfer
            mintStockTransferID = mdsDespatch.Tables("tblDespatch").Rows(0)("StockTransferID")
        End If

        If bVirtual = True Then
            ' Virtual transfers ask for the product list filtered by supplier iSupplierID. Other
            ' transfers ask for the plain list, and both pass the stock transfer transaction type.
            mdsDespathcableProducts = Common.oWS.DespatchProductListWithSupplier(mintStockTransferID, cEnumProduct.enumTransaction.StockTransfer, iSupplierID, cSession.DealerCode)
        Else
            mdsDespathcableProducts = Common.oWS.DespatchProductList(mintStockTransferID, cEnumProduct.enumTransaction.StockTransfer, cSession.DealerCode)
        End If

        'Rebind grid
        BindProductsData()

        'Bind grid data
        dgProduct.DataSource = mdvDespathebaleProducts
    End Sub

    Private Sub LoadTrackableItems(ByVal LocationID As Integer, ByVal ProcductID As Integer, ByVal ItemStatusID As Integer)
        ' Replaces the whole trackable item DataSet for the logged-in site. Rows reserved or added
        ' in memory by the despatch methods are therefore lost unless they are saved first.
        mdsTrackableItems = Common.oWS.TrackableItemList(cSession.LogedInSiteID, LocationID, ProcductID, ItemStatusID, cSession.DealerCode)
    End Sub

    Private Sub DespatchNonTrackable()
        Try
            Dim intDespatchDetailID As Integer = -1
            ' The product ID is taken from the product text box's Tag, not from mintProductID, so
            ' that Tag must hold the selected product's ID.
            Dim intProductID As Integer = txtProduct.Tag
            Dim intLocationID As Integer = -1
            Dim intQuantity As Integer
            Dim dr() As DataRow

            ' A blank quantity is treated as 0, so the steps below still run with no change to the
            ' counters.
            If Trim(txtQuantity.Text) = "" Then txtQuantity.Text = 0

            intLocationID = cmbLocation.SelectedValue
            intQuantity = txtQuantity.Text

            'Update line and location inventory
            UpdateDespatchLine(False, intDespatchDetailID, intQuantity)

            'Update location records and aduit tables
            UpdateLocationInventory(intLocationID, intQuantity)

            'Update outstanding quantaties
            dr = mdsDespathcableProducts.Tables(0).Select("ProductID=" & intProductID)
            If dr.Length > 0 Then
                ' Counters move in opposite directions. For example, 5 outstanding and a despatch
                ' of 2 gives QuantityDespatched +2 and QuantityOutstanding 3.
                dr(0)("QuantityDespatched") += intQuantity
                dr(0)("QuantityOutstanding") -= intQuantity
            End If

            'Update Inventory audit
            UpdateInventoryAudit(intLocationID, intQuantity, False)

        Catch ex As Exception
            ' Exceptions go back to the caller, which shows the message, so a failure partway
            ' leaves any earlier updates in place.
            Throw ex
        End Try
    End Sub

    Private Sub DespatchScannedTrackable()
        Try

            Dim intDespatchDetailID As Integer = -1
            Dim intProductID As Integer = mintProductID
            Dim intLocationID As Integer = -1
            Dim bIs_DespatchDetail_Updated As Boolean = False
            Dim strTrackableScanned As String = Trim(txtScanTrackable.Text)
            Dim strTrackableSearchString As String

            ' BuildSearchString turns the scanned text into a DataTable filter. An empty result
            ' means the scan matched no known format, and the ProductID clause then limits the
            ' match to the current product.
            strTrackableSearchString = BuildSearchString(strTrackableScanned)

            'Do some validation on the sub product scanned
            If strTrackableSearchString = "" Then
                mCommon.MsgBox("Item scanned does not exist.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            Else
                strTrackableSearchString = strTrackableSearchString & " and ProductID=" & intProductID.ToString
            End If

            'First, check whether the item scanned belogns to any one in the available trackables or not
            Dim drTrackables() As DataRow = mdsTrackableItems.Tables("tblTrackableItem").Select(strTrackableSearchString)
            If drTrackables.Length = 0 Then
                mCommon.MsgBox("Item scanned does not exist.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            End If

            'Check the scan matches more than one item
            If drTrackables.Length > 1 Then
                mCommon.MsgBox("Scanned item has more than one maching record.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            End If

            'Then check the item is available form despatch
            If drTrackables(0)("ItemStatusID") = cConstStatus.enumStockupdateType.Reserved Then
                mCommon.MsgBox("Scanned item is not available to despatch or already despatched.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            End If

            'Check the product ID
            If drTrackables(0)("ProductID") <> intProductID Then
                mCommon.MsgBox("Please select the correct product to despatch.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            End If

            'Then check whether the item has already scanned or not
            Dim intDespatchedTrackables As Integer
            intLocationID = drTrackables(0)("LocationID")
            Dim intTrackableItemID As Integer = drTrackables(0)("TrackableItemID")

            ' A second check against the transfer items already recorded on this despatch stops
            ' the same physical item from being despatched twice.
            Dim drDespatched() As DataRow = mdsDespatch.Tables("tblStockTransferItem").Select("TrackableItemID=" & intTrackableItemID.ToString)

            If drDespatched.Length > 0 Then
                mCommon.MsgBox("Item already despatched.", MsgBoxStyle.Information, "calritro connect") : Exit Sub
            End If

            ' Item is valid, so update the despatch line
            drTrackables(0)("ItemStatusID") = cConstStatus.enumStockupdateType.Reserved 'Set the status to reserved
            UpdateDespatchLine(False, intDespatchDetailID, 1)
            intDespatchedTrackables = 1

            'Update the stock transfer items
            AddStockTransferItem(mintStockTransferDetailID, intDespatchDetailID, intTrackableItemID, cConstStatus.enumStockupdateType.Reserved, intLocationID)

            'Update location records and aduit tables
            UpdateLocationInventory(intLocationID, 1)

            'Update outstanding quantaties
            Dim dr() As DataRow = mdsDespathcableProducts.Tables(0).Select("ProductID=" & intProductID)
            If dr.Length > 0 Then
                dr(0)("QuantityDespatched") += intDespatchedTrackables
                dr(0)("QuantityOutstanding") -= intDespatchedTrackables
            End If

            'Update Inventory audit
            Dim drNewInventoryAudit As DataRow = mdsDespatch.Tables("tblInventoryAuditDetail").NewRow()
            drNewInventoryAudit("TrackableItemID") = intTrackableItemID

            UpdateInventoryAudit(New DataRow() {drNewInventoryAudit}, intLocationID, intDespatchedTrackables, False)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub DespatchSelectedTrackable(ByRef drTrackableItems() As DataRow)
        Try
            Dim intDespatchDetailID As Integer = -1
            Dim intProductID As Integer = mintProductID
            Dim intLocationID As Integer = -1
            Dim bIs_DespatchDetail_Updated As Boolean = False
            ' Every selected row counts as one unit, so three selected items despatch a quantity
            ' of 3 on a single line update.
            Dim intQuantity As Integer = drTrackableItems.Length

            UpdateDespatchLine(False, intDespatchDetailID, intQuantity)

            For Each drTrackable As DataRow In drTrackableItems

                intLocationID = drTrackable("LocationID")
                Dim intTrackableItemID As Integer = drTrackable("TrackableItemID")

                ' Item is valid
                drTrackable("ItemStatusID") = cConstStatus.enumStockupdateType.Reserved 'Set the status to reserved
                ' Clearing Selected stops the same rows from being picked again by the next
                ' selection-based despatch.
                drTrackable("Selected") = 0
                AddStockTransferItem(mintStockTransferDetailID, intDespatchDetailID, intTrackableItemID, cConstStatus.enumStockupdateType.Reserved, intLocationID)

                ' Update Inventory audit
                Dim drNewInventoryAudit As DataRow = mdsDespatch.Tables("tblInventoryAuditDetail").NewRow()
                drNewInventoryAudit("TrackableItemID") = intTrackableItemID

                ' An audit entry is written for each item with quantity 1, while the line and
                ' location totals are updated once for the whole batch.
                UpdateInventoryAudit(New DataRow() {drNewInventoryAudit}, intLocationID, 1, False)

            Next

            'Update location records and aduit tables
            UpdateLocationInventory(intLocationID, intQuantity)

            'Update outstanding quantaties
            Dim dr() As DataRow = mdsDespathcableProducts.Tables(0).Select("ProductID=" & intProductID)
            If dr.Length > 0 Then
                dr(0)("QuantityDespatched") += intQuantity
                dr(0)("QuantityOutstanding") -= intQuantity
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reverses DespatchSelectedTrackable for the given stock transfer items. The line, location
    ''' and counters are updated with the count negated, each item is removed from the transfer, and
    ''' each audit entry is written with the undo flag set.
    ''' </summary>
    Private Sub UndoDespatchTrackable(ByRef drStockTransferITems() As DataRow)
        Try
            Dim intDespatchDetailID As Integer = -1
            Dim intProductID As Integer = mintProductID
            Dim intLocationID As Integer = -1
            Dim bIs_DespatchDetail_Updated As Boolean = False
            Dim intQuantityUndo As Integer = drStockTransferITems.Length

            ' Negating the count reuses the despatch routine to subtract. For example, undoing 3
            ' items passes -3.
            UpdateDespatchLine(False, intDespatchDetailID, intQuantityUndo * (-1))

            For Each drTrackable As DataRow In drStockTransferITems

                intLocationID = drTrackable("LocationID")
                Dim intTrackableItemID As Integer = drTrackable("TrackableItemID")

                RemoveStockTransferItem(intTrackableItemID)

                Dim drNewInventoryAudit As DataRow = mdsDespatch.Tables("tblInventoryAuditDetail").NewRow()
                drNewInventoryAudit("TrackableItemID") = intTrackableItemID

                UpdateInventoryAudit(New DataRow() {drNewInventoryAudit}, intLocationID, 1, True)
            Next

            'Update location records and aduit tables
            UpdateLocationInventory(intLocationID, intQuantityUndo * (-1))

            'Update outstanding quantaties
            Dim dr() As DataRow = mdsDespathcableProducts.Tables(0).Select("ProductID=" & intProductID)
            If dr.Length > 0 Then
                ' Adding a negated quantity lowers QuantityDespatched and raises
                ' QuantityOutstanding. For example, 4 despatched and 1 outstanding become 1 and 4
                ' after undoing 3.
                dr(0)("QuantityDespatched") += (intQuantityUndo * (-1))
                dr(0)("QuantityOutstanding") -= (intQuantityUndo * (-1))
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Records one despatched trackable item in tblStockTransferItem for the current product and
    ''' then refreshes the list of despatched items. The Description is always "Reserved" whatever
    ''' status is passed in.
    ''' </summary>
    Private Sub AddStockTransferItem(ByVal StockTransferDetailID As Integer, ByVal DespatchDetailID As Integer, _
                                       ByVal TrackableItemID As Integer, ByVal ItemStatusID As Integer, ByVal LocationID As Integer)
        'Adding despatch trackable new 
        'Note: all the references are assumed to be received locaiton
        Dim drNewStockTransferItem As DataRow
        Dim DS1 As DataSet = New DataSet

        drNewStockTransferItem = mdsDespatch.Tables("tblStockTransferItem").NewRow()
        drNewStockTransferItem("ProductID") = mintProductID
        drNewStockTransferItem("StockTransferDetailID") = StockTransferDetailID
        drNewStockTransferItem("DespatchDetailID") = DespatchDetailID
        drNewStockTransferItem("TrackableItemID") = TrackableItemID
        drNewStockTransferItem("ItemStatusID") = ItemStatusID
        drNewStockTransferItem("CreatedEmployeeID") = cSession.LogedInEmployeeID
        drNewStockTransferItem("Description") = "Reserved"

        drNewStockTransferItem("LocationID") = LocationID

        ' All "Format" identifier columns are copied from the trackable item. This lets the
        ' transfer row be shown, and later rebuilt as a trackable item, without looking up the
        ' original row again.
        Dim drTransferItem() As DataRow = mdsTrackableItems.Tables("tblTrackableItem").Select("TrackableItemID=" & TrackableItemID.ToString)


        For Each drTransferI As DataRow In drTransferItem
            For Each dc As DataColumn In mdsTrackableItems.Tables("tblTrackableItem").Columns
                If dc.ColumnName.StartsWith("Format") Then
                    drNewStockTransferItem(dc.ColumnName) = drTransferI(dc.ColumnName)
                End If
            Next
        Next

        mdsDespatch.Tables("tblStockTransferItem").Rows.Add(drNewStockTransferItem)


        DS1.Merge(mdsDespatch.Tables("tblStockTransferItem").Select("ProductID=" & mintProductID.ToString))

        ' Refreshes the despatched items display for mintProductID, so it must be called after the
        ' row has been added.
        LoadDespatchedTrackableItems(mintProductID) 'this is being used to disp[ay items that are transfered.
    End Sub
    ''' <summary>
    ''' Takes one trackable item back out of the despatch. It makes the item Available again in the
    ''' trackable table and deletes its stock transfer row.
    ''' </summary>
    Private Sub RemoveStockTransferItem(ByVal TrackableItemID As Integer)

        'Removing the Despatch trackable -new
        Dim drStockTransferItems As DataRow
        Dim DSS1 As DataSet = New DataSet

        Dim drs() As DataRow = mdsDespatch.Tables("tblStockTransferItem").Select("TrackableItemID=" & TrackableItemID.ToString)

        ' Stops at the first matching transfer row that is not already deleted. If every match is
        ' deleted, the variable ends on the last deleted row. If nothing matches, it stays Nothing
        ' and the column reads and Delete below throw.
        For Each drStockTransferItems In drs
            If drStockTransferItems.RowState <> DataRowState.Deleted Then

                Exit For

            End If
        Next

        Dim drt() As DataRow = mdsTrackableItems.Tables("tblTrackableItem").Select("TrackableItemID=" & TrackableItemID.ToString)


        ' If the item is still in the loaded trackable table, only its status is reset. Otherwise
        ' the table was probably reloaded since the item was reserved, so the row is rebuilt from
        ' the transfer row's product, location and Format values.
        If drt.Length > 0 Then
            drt(0)("ItemStatusID") = cConstStatus.enumStockupdateType.Available

        Else

            Dim DRSTI As DataRow = mdsTrackableItems.Tables("tblTrackableItem").NewRow()
            DRSTI("ProductID") = mintProductID
            DRSTI("TrackableItemID") = TrackableItemID
            DRSTI("ItemStatusID") = cConstStatus.enumStockupdateType.Available
            DRSTI("LocationID") = drStockTransferItems("LocationID")

            For Each dc As DataColumn In mdsTrackableItems.Tables("tblTrackableItem").Columns
                If dc.ColumnName.StartsWith("Format") Then
                    DRSTI(dc.ColumnName) = drStockTransferItems(dc.ColumnName)
                End If
            Next

            mdsTrackableItems.Tables("tblTrackableItem").Rows.Add(DRSTI)
        End If


        ' Deleting a row added in this session removes it from the table outright. A row loaded
        ' from storage is only marked Deleted, so it is still returned by Select and skipped by
        ' the loop above.
        drStockTransferItems.Delete()


    End Sub
    Private Sub UndoDespatchNonTrackable()
        Try
            Dim intDespatchDetailID As Integer = -1
            Dim drDespatchLines() As DataRow
            ' Uses the product in the text box's Tag and the location chosen in the combo box, the
            ' same sources as DespatchNonTrackable.
            Dim intProductID As Integer = txtProduct.Tag
            Dim intLocationID As Integer = -1
            Dim intQuantityUndo As Integer
            Dim dr() As DataRow
            Dim intOriginalDespatchDetailID As Integer

            intLocationID = cmbLocation.SelectedValue

            'Get the despatch detail ref for this line - Only one
            drDespatchLines = mdsDespatch.Tables("tblDespatchDetail").Select("ProductID=" & intProductID)

            '****************************
            '*** Undo despatch a line ***
            '****************************
            If drDespatchLines.Length = 0 Then mCommon.MsgBox("Cannot undo despatch this product.", MsgBoxStyle.Information, "calritro connect") : Exit Sub

            'Reduce the quantity despatched
            drDespatchLines(0)("qtyDespatched") -= CInt(txtUndoDespatchQuantity.Text)
            drDespatchLines(0)("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            '********************************************************
            '*** Update local location inventory and audit tables ***
            '********************************************************

            ' A line added in this session has no stored DespatchDetailID yet, only its temporary one,
            ' as UpdateDespatchLine hands it out.
            intOriginalDespatchDetailID = IIf(drDespatchLines(0).RowState = DataRowState.Added, drDespatchLines(0)("TempDespatchDetailID"), drDespatchLines(0)("DespatchDetailID"))
            intQuantityUndo = txtUndoDespatchQuantity.Text

            ' Passing the negated quantity makes the location update return stock, the reverse of
            ' DespatchNonTrackable.
            UpdateLocationInventory(intLocationID, intQuantityUndo * (-1))

            'Update the product outstanding quantities
            dr = mdsDespathcableProducts.Tables(0).Select("ProductID=" & intProductID)
            If dr.Length > 0 Then
                dr(0)("QuantityDespatched") -= intQuantityUndo
                ' For example, 2 despatched and 3 outstanding become 0 and 5 when 2 units are
                ' undone.
                dr(0)("QuantityOutstanding") += intQuantityUndo
            End If

            'Update Inventory audit
            UpdateInventoryAudit(intLocationID, intQuantityUndo, True)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


End Class
