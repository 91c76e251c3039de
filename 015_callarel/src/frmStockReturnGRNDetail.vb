' Lets the user choose, per product, which received items of a stock return GRN to receive and in
' what quantity, working directly on the tables of the owning frmStockReturnGRN's DataSet. On load
' it binds a product detail grid (tblGRNDetail) and an item grid (tblGRNItem, filtered to one
' product), loads an inventory list for the logged-in site, and attaches DataTable change handlers
' that keep the two grids consistent. Ticking a detail row ticks every item of that product and
' stores their summed quantity, while changing an item tick or quantity recomputes the product's
' total. Mouse clicks on either grid load the per-product limits, iQtyReturned and iUnSelectedQty,
' that the ColumnChanging handler uses to refuse unticks and clamp quantities. Option Compare Text
' makes the string comparisons here, such as the "non-trackable" checks, case-insensitive.
Option Compare Text
Imports Calritro.View.Common

Public Class frmStockReturnGRNDetail
    Inherits frmBase
    ''' <summary>
    ''' Starts True, so the item grid's Quantity column is read-only until a click on a detail row
    ''' loads that product's bTrackable flag.
    ''' </summary>
    Private bTrackable As Boolean = True
    ''' <summary>
    ''' The amount by which the clicked product's returned quantity exceeds its return pool, from
    ''' UnSelectNonTrackableQuantity; SRItem_ColumnChanging uses it as the minimum quantity and,
    ''' when above 0, as grounds to refuse unticking an item with no status.
    ''' </summary>
    Private iUnSelectedQty As Integer = 0
    ''' <summary>
    ''' QtyReturned of the product last clicked in either grid; SRItem_ColumnChanging uses it as the
    ''' maximum quantity, with 0 meaning no maximum.
    ''' </summary>
    Private iQtyReturned As Integer = 0
    ''' <summary>
    ''' Reset to -1 whenever the detail grid is validated.
    ''' </summary>
    Private PrevRowIndex As Integer = -1
    ''' <summary>
    ''' Set from CalritroOwner in the Load handler; every delegating property below reads through
    ''' it, so none of them can be used before the form has loaded.
    ''' </summary>
    Public ofrmOwner As frmStockReturnGRN
#Region "Properties"

    ''' <summary>
    ''' Only the OrderStatusTypeID setter writes this, and only when SetOrderStatusType recognises
    ''' the value.
    ''' </summary>
    Private fOrderStatusTypeID As Short
    Private bSupplierReturnItem As Boolean = False

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Properties"
    ''' <summary>
    ''' Returns the owner's DataSet itself, so every bind, search and edit here acts on the same
    ''' tables the owner saves.
    ''' </summary>
    Public Property dsMain() As DataSet
        Get
            Return ofrmOwner.dsMain
        End Get
        Set(ByVal Value As DataSet)
            ofrmOwner.dsMain = Value
        End Set
    End Property
    ''' <summary>
    ''' GRNID reads and writes the owner's value; BindDetailData writes it back when it is still
    ''' below 1.
    ''' </summary>
    Property GRNID() As Integer
        Set(ByVal Value As Integer)
            ofrmOwner.GRNID = Value
        End Set
        Get
            Return ofrmOwner.GRNID
        End Get
    End Property
    Property HeadOfficeReturnID() As Integer
        Set(ByVal Value As Integer)
            ofrmOwner.HeadOfficeReturnID = Value
        End Set
        Get
            Return ofrmOwner.HeadOfficeReturnID
        End Get
    End Property

    ''' <summary>
    ''' Shared list on the owner class mapping status names to IDs; SetOrderStatusType compares
    ''' against its "Created", "Modified", "Finalised" and "Error" entries.
    ''' </summary>
    Public ReadOnly Property StatusTypeList() As SortedList
        Get
            Return frmStockReturnGRN.lstGRNStatusType
        End Get
    End Property
    Public ReadOnly Property ReturnSiteID() As Integer
        Get
            Return ofrmOwner.ReturnSiteID
        End Get
    End Property
    Public ReadOnly Property ReceivingSiteID() As Integer
        Get
            Return ofrmOwner.ReceivingSiteID
        End Get
    End Property
    Public ReadOnly Property EmployeeID() As Integer
        Get
            Return ofrmOwner.EmployeeID
        End Get
    End Property
    ''' <summary>
    ''' A value that SetOrderStatusType rejects is ignored and the previous status stays.
    ''' </summary>
    Public Property OrderStatusTypeID() As Integer
        Get
            Return fOrderStatusTypeID
        End Get
        Set(ByVal Value As Integer)
            If SetOrderStatusType(Value) Then fOrderStatusTypeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Places a status in one of two inclusive ranges of the ID list: Created through Modified
    ''' enables editing, Finalised through Error disables it, and any other value returns False so
    ''' the property setter keeps its old value. The ranges depend on the IDs being ordered that way
    ''' in the list.
    ''' </summary>
    Private Function SetOrderStatusType(ByVal StatusType As Integer) As Boolean
        Dim bRetVal As Boolean = True
        Dim iStatus As Integer = StatusType

        ' Select Case True runs the first Case whose condition holds.
        Select Case True
            Case iStatus >= StatusTypeList("Created") AndAlso iStatus <= StatusTypeList("Modified")
                EnableEditControls(True)
            Case iStatus >= StatusTypeList("Finalised") AndAlso iStatus <= StatusTypeList("Error")
                EnableEditControls(False)
            Case Else
                bRetVal = False
        End Select

        Return bRetVal
    End Function

    Private Sub EnableEditControls(ByVal bValue As Boolean)

    End Sub
#End Region
    ''' <summary>
    ''' Fills the trackable format filter combo from a copy of tblTrackableFormat, so the two extra
    ''' rows never reach the shared DataSet. Both are inserted at position 0, giving the order -1
    ''' "Trackable Or Other", then 0 "With Any Trackable Format", then the real formats.
    ''' </summary>
    Protected Sub BindLookUpData(ByVal ds As DataSet)
        'setting tracableformat
        Dim cmb As ComboBox
        cmb = cmbTrackableFormat
        cmb.Items.Clear()
        Dim dtTrackableFormat As DataTable
        Dim row As DataRow
        Dim row1 As DataRow
        dtTrackableFormat = ds.Tables("tblTrackableFormat").Copy
        row = dtTrackableFormat.NewRow
        row("TrackableFormatID") = 0
        row("Name") = "< With Any Trackable Format >"
        dtTrackableFormat.Rows.InsertAt(row, 0)
        row1 = dtTrackableFormat.NewRow
        row1("TrackableFormatID") = -1
        row1("Name") = "<< Trackable Or Other >>"
        dtTrackableFormat.Rows.InsertAt(row1, 0)
        cmb.DataSource = dtTrackableFormat
        cmb.ValueMember = "TrackableFormatID"
        cmb.DisplayMember = "Name"
    End Sub
    ''' <summary>
    ''' Binds the detail grid to tblGRNDetail and the item grid to tblGRNItem filtered to the first
    ''' detail row's product, so the item grid shows that product until another detail row is
    ''' clicked. With no detail rows the filter becomes ProductID=-1, which shows no items. Errors
    ''' are shown in a message box rather than raised.
    ''' </summary>
    Protected Sub BindDetailData(ByVal ds As DataSet)

        Dim dt As DataTable = ds.Tables("tblGRNDetail")
        Dim ProductID As Integer
        Dim DescrWDetails As String
        Try
            If dt.Rows.Count > 0 Then
                ProductID = dt.Rows(0).Item("ProductID")
                DescrWDetails = dt.Rows(0).Item("Description") & " - Details"
            Else
                ProductID = -1
                DescrWDetails = ""
            End If
            ' Stops the grid offering a new-row line; rows come only from searches.
            dt.DefaultView.AllowNew = False
            dgSRDetail.DataSource = dt.DefaultView
            ds.Tables("tblGRNItem").DefaultView.AllowNew = False
            ' The filter is set on dsMain's view while the grid binds to ds's view; the Load and
            ' search callers both pass dsMain, so these are the same view.
            dsMain.Tables("tblGRNItem").DefaultView.RowFilter = "ProductID=" & CStr(ProductID)
            dgSRItem.DataSource = ds.Tables("tblGRNItem").DefaultView
            ' Copies the first tblGRN row's ID to the owner when no GRNID is set yet, so later
            ' searches and row stamping use it.
            If GRNID < 1 And dsMain.Tables("tblGRN").Rows.Count > 0 Then
                GRNID = CInt(dsMain.Tables("tblGRN").Rows(0).Item("GRNID"))
            End If
            GridStylingSetEditableColor(dgSRDetail)
            GridStylingSetEditableColor(dgSRItem)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Stamps audit fields on the row at the web grid item's index: a row whose GRNID is null or 0
    ''' gets the current GRNID and CreatedEmployeeID, any other row gets UpdatedEmployeeID. The
    ''' index is used as a position in the table's Rows collection, not in a view.
    ''' </summary>
    Protected Sub AssignDetailData(ByRef ds As DataSet, ByVal Table As String, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs)
        Dim nRowIndex As Integer = e.Item.ItemIndex
        Dim dt As DataTable = ds.Tables(Table)

        Dim dr As DataRow = ds.Tables(Table).Rows(nRowIndex)

        If IIf(IsDBNull(dt.Rows(nRowIndex)("GRNID")), 0, dt.Rows(nRowIndex)("GRNID")) = 0 Then
            dr("GRNID") = GRNID
            dr("CreatedEmployeeID") = EmployeeID
        Else
            dr("UpdatedEmployeeID") = EmployeeID
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds both grids' columns from scratch on each call, with AutoGenerateColumns off so only
    ''' the listed fields appear; exceptions become a message box.
    ''' </summary>
    Protected Sub SetDataGridStyles()
        ' Call special GRID styling
        Try
            dgSRDetail.AllowUserToAddRows = False
            dgSRDetail.AllowUserToDeleteRows = False
            dgSRDetail.AutoGenerateColumns = False
            dgSRDetail.MultiSelect = False
            dgSRDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgSRDetail.AllowUserToResizeColumns = True
            dgSRDetail.RowHeadersWidth = 22
            dgSRDetail.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' This later assignment replaces the FullRowSelect set above, so cells, not whole
            ' rows, are selected.
            dgSRDetail.SelectionMode = DataGridViewSelectionMode.CellSelect

            With dgSRDetail.Columns
                .Clear()
                ' The Receive All tick is bound to bSelected; changing it fires
                ' SRDetail_ColumnChanged, which ticks or unticks every item of the product.
                .Add(AddDataGridViewColumn("Receive All", "bSelected", 75, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The location choices come from LocationList, which keeps only default return
                ' locations.
                .Add(AddDataGridViewColumn("Receiving Location", "StoreLocationID", 150, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.ComboColumn, "", Nothing, LocationList(dsMain), "Name", "LocationID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Code", "ProductCode", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Description", "Description", 250, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Qty-Received", "Quantity", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Qty-Outstanding", "QtyOutstanding", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Qty-In Transit", "QtyInTransitToReturnPool", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            GridStyling(dgSRDetail)
            dgSRItem.AllowUserToAddRows = False
            dgSRItem.AllowUserToDeleteRows = False
            dgSRItem.AutoGenerateColumns = False
            dgSRItem.MultiSelect = False
            dgSRItem.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgSRItem.AllowUserToResizeColumns = True
            dgSRItem.RowHeadersWidth = 22
            dgSRItem.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            dgSRItem.SelectionMode = DataGridViewSelectionMode.CellSelect

            With dgSRItem.Columns
                .Clear()
                ' Quantity is column index 1 of the item grid; dgSRItem_CellValueChanged and
                ' dgSRItem_EditingControlShowing test for that index, so reordering these columns
                ' changes which cell they act on.
                .Add(AddDataGridViewColumn("Receive", "bSelected", 75, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Qty", "Quantity", 75, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Return Comment", "ReturnComment", 200, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Trackable Details", "TrackableDetails", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("P/O Reference", "PurchaseOrderReference", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("S/O Reference", "SaleOrderReference", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("R/O Reference", "ReturnOrderReference", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Supplier", "SupplierName", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Return Reason", "ReturnReason", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Return Type", "ReturnType", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
            GridStyling(dgSRItem)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the detail and item tables with the web service's search result for the given
    ''' criteria and the session dealer code. The tables are cleared first, so results replace the
    ''' current list and any unsaved ticks and quantities in it are lost. If the service call itself
    ''' fails, the tables are left as they were.
    ''' </summary>
    Protected Sub MergeProductSearch(ByRef ds As DataSet, ByVal GRNID As Integer, ByVal HeadOfficeReturnID As Integer, ByVal ReturnSiteID As Integer, ByVal ReceivingSiteID As Integer, ByVal Name As String, ByVal ProductCode As String, ByVal BarCode As String, ByVal ProductCategoryID As Integer, ByVal TrackableFormatID As Integer, ByVal TrackableNumber As String, ByVal bOrderedProductsOnly As Boolean)
        Dim Linecount As Integer
        Try
            Dim dsI As DataSet = Common.oWS.StockReturnGRNDetailProductSearch(GRNID, HeadOfficeReturnID, ReturnSiteID, ReceivingSiteID, Name, ProductCode, BarCode, ProductCategoryID, TrackableFormatID, TrackableNumber, bOrderedProductsOnly, cSession.DealerCode)
            ' Clear the table
            ds.Tables("tblGRNDetail").Clear()
            ds.Tables("tblGRNItem").Clear()
            ' With both tables just cleared, the merge adds the incoming rows to empty tables.
            ds.Merge(dsI, True)
            Linecount = ds.Tables("tblGRNDetail").Columns("ProductID").ExtendedProperties("TotalProductLines")
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Inventory of the logged-in site, loaded once on form load and searched by
    ''' UnSelectNonTrackableQuantity.
    ''' </summary>
    Dim dtInventory As DataTable

    Private Sub LoadLookup()
        Try
            dtInventory = Common.oWS.InventoryList(cSession.LogedInSiteID, 0, cSession.DealerCode).Tables("tblInventory")

        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns how much of the requested quantity exceeds QtyReturnPool in the first inventory row
    ''' for the product that has a location. For example, requesting 10 against a pool of 7 returns
    ''' 3, and requesting 5 against 7 returns 0. A product with no such row returns 0. With no As
    ''' clause the result is an Object, converted to Integer by the caller.
    ''' </summary>
    Private Function UnSelectNonTrackableQuantity(ByVal iProductID As Integer, ByVal iQuantityToUnSelect As Integer)
        Dim iQtyReturnedtoUnSelect As Integer

        Try
            If dtInventory.Select("ProductID=" + CStr(iProductID) + "And LocationID Is Not Null").Length > 0 Then
                iQtyReturnedtoUnSelect = dtInventory.Select("ProductID=" + CStr(iProductID) + "And LocationID Is Not Null")(0).Item("QtyReturnPool")
                If iQuantityToUnSelect > iQtyReturnedtoUnSelect Then
                    Return iQuantityToUnSelect - iQtyReturnedtoUnSelect
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns a view over a copy of tblLocation filtered to isDefaultReturn rows, so the filter
    ''' leaves the shared table and its default view untouched. On error it shows a message and
    ''' returns Nothing.
    ''' </summary>
    Private Function LocationList(ByVal ds As DataSet) As DataView
        Try
            Dim dtLocation As DataTable = ds.Tables("tblLocation").Copy
            Dim dv As New DataView(dtLocation)
            dv.RowFilter = "isDefaultReturn=True"
            Return dv
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "calritro connect")
            Exit Function
        End Try

    End Function

    Private Sub frmStockReturnGRNDetail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The owner saves these tables: the grids' current rows keep their ticks and quantities in an
        ' open edit until that edit ends.
        Me.BindingContext(dgSRDetail.DataSource).EndCurrentEdit()
        Me.BindingContext(dgSRItem.DataSource).EndCurrentEdit()
        ' The handlers were attached in Load to the owner's tables, which outlive this form;
        ' removing them stops a closed form reacting to later changes.
        RemoveHandler dsMain.Tables("tblGRNDetail").ColumnChanged, AddressOf SRDetail_ColumnChanged
        RemoveHandler dsMain.Tables("tblGRNItem").ColumnChanged, AddressOf SRItem_ColumnChanged
        ' SRItem_ColumnChanging is attached to ColumnChanging so it can correct the value before
        ' it is stored. SRItem_ColumnChanged runs after the new value is stored.
        RemoveHandler dsMain.Tables("tblGRNItem").ColumnChanging, AddressOf SRItem_ColumnChanging

    End Sub
    ''' <summary>
    ''' Order matters: ofrmOwner must be set before any delegating property is read, the grid
    ''' columns exist before binding, and the change handlers are attached last, so nothing done
    ''' while loading runs the tick and total cascades.
    ''' </summary>
    Private Sub frmSupplierReturnDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ofrmOwner = Me.CalritroOwner
        SetDataGridStyles()
        ' Going through the property runs SetOrderStatusType, so an unrecognised owner status
        ' leaves fOrderStatusTypeID at 0.
        Me.OrderStatusTypeID = ofrmOwner.OrderStatusTypeID
        lblReturnSite.Text = ofrmOwner.ReturnSiteName
        lblReceivingSite.Text = ofrmOwner.ReceivingSiteName
        BindLookUpData(dsMain)
        BindDetailData(dsMain)
        LoadLookup()
        Dim dvGRNDetail As DataTable = dsMain.Tables("tblGRNDetail")
        ' Pre-ticks the received-only option when any product already has a received quantity
        ' above 0.
        cbxReceivedOnly.Checked = dvGRNDetail.Select("Quantity > 0").Length > 0

        AddHandler dsMain.Tables("tblGRNDetail").ColumnChanged, AddressOf SRDetail_ColumnChanged
        AddHandler dsMain.Tables("tblGRNItem").ColumnChanged, AddressOf SRItem_ColumnChanged
        AddHandler dsMain.Tables("tblGRNItem").ColumnChanging, AddressOf SRItem_ColumnChanging
    End Sub

    ''' <summary>
    ''' With All Products ticked the search sends empty strings and trackable format -1; otherwise
    ''' it sends the trimmed filters, with format 0 when nothing is selected in the combo. Both
    ''' paths rebind afterwards, resetting the item grid to the first product.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim dvGRNDetail As DataTable = dsMain.Tables("tblGRNDetail")
        If cbxAllProducts.Checked Then
            MergeProductSearch(dsMain, GRNID, HeadOfficeReturnID, ReturnSiteID, ReceivingSiteID, "", "", "", 0, -1, "", cbxReceivedOnly.Checked)
        Else
            MergeProductSearch(dsMain, GRNID, HeadOfficeReturnID, ReturnSiteID, ReceivingSiteID, Trim(tbxProductName.Text), Trim(tbxProductCode.Text), Trim(tbxBarCode.Text), 0, IIf(cmbTrackableFormat.SelectedIndex > -1, cmbTrackableFormat.SelectedValue, 0), Trim(txtTrackableNumber.Text), cbxReceivedOnly.Checked)
        End If

        BindDetailData(dsMain)
    End Sub

    Private Sub dgSRDetail_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSRDetail.Validated
        PrevRowIndex = -1
    End Sub

    ''' <summary>
    ''' Copies the detail tick to every item row of the product and returns the sum of their
    ''' quantities when ticking, or 0 when unticking. For example, items with quantities 2, null and
    ''' 3 give 5 when ticked. SRItem_ColumnChanged is detached for the loop, so the items do not
    ''' each recompute the total the caller is about to store; ColumnChanging still fires, so
    ''' SRItem_ColumnChanging can keep an item ticked. Finally reattaches the handler even on error,
    ''' after which 0 is returned.
    ''' </summary>
    Private Function SetItemsReturned(ByVal ProductID As Integer, ByVal bSelected As Boolean, ByVal e As System.Data.DataColumnChangeEventArgs) As Integer
        Dim dtGRNItem As DataTable = dsMain.Tables("tblGRNItem")
        Dim Total As Integer
        Dim bChecked As Integer
        Total = 0
        RemoveHandler dtGRNItem.ColumnChanged, AddressOf SRItem_ColumnChanged
        Try
            Dim drs() As DataRow = dtGRNItem.Select("ProductID=" & ProductID)
            For Each drI As DataRow In drs
                drI("bSelected") = bSelected
                If IsDBNull(drI("Quantity")) Then bChecked = 0 Else bChecked = CInt(drI("Quantity"))
                If bSelected Then Total = Total + bChecked
            Next
            Return Total
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Add back our event handler
            AddHandler dsMain.Tables("tblGRNItem").ColumnChanged, AddressOf SRItem_ColumnChanged
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Sets Quantity on each detail row of the product to the sum of its item quantities that are
    ''' ticked and above 0. For example, items (ticked, 4), (unticked, 6) and (ticked, null) give 4.
    ''' Writing Quantity fires SRDetail_ColumnChanged, which ignores that column.
    ''' </summary>
    Private Function SetTotalReturnedItems(ByVal ProductID As Integer) As Boolean
        Dim bChecked As Integer
        Dim bQueryTrackable As Boolean
        Dim Total As Integer
        Dim dtGRND As DataTable = dsMain.Tables("tblGRNDetail")
        Dim dtGRNItem As DataTable = dsMain.Tables("tblGRNItem")
        For Each drT As DataRow In dtGRND.Select("ProductID=" & ProductID)
            Total = 0
            Try
                For Each drI As DataRow In dtGRNItem.Select("ProductID=" & ProductID)
                    ' Get a whether or not this is selected for return
                    If IsDBNull(drI("bSelected")) Then bQueryTrackable = False Else bQueryTrackable = CBool(drI("bSelected"))
                    If IsDBNull(drI("Quantity")) Then bChecked = 0 Else bChecked = CInt(drI("Quantity"))
                    If bQueryTrackable And bChecked > 0 Then Total = Total + bChecked
                Next
                drT("Quantity") = Total
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        Next
    End Function
    ''' <summary>
    ''' Runs after a detail value is stored; only a non-null bSelected change acts, cascading the
    ''' tick to the items and storing their summed quantity. That Quantity write re-enters this
    ''' handler but does nothing, since the column is not bSelected.
    ''' </summary>
    Sub SRDetail_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)


        Dim ProductID As Integer

        If e.Column.ColumnName = "bSelected" AndAlso Not IsDBNull(e.ProposedValue) Then

            ProductID = e.Row("ProductID")
            e.Row("Quantity") = SetItemsReturned(ProductID, e.ProposedValue, e)
        End If

    End Sub

    ''' <summary>
    ''' Runs before an item value is stored and may replace the proposed value. For bSelected, a
    ''' True proposal is stored as is and Nothing becomes False; an untick is turned back into a
    ''' tick when the item has an ItemStatusID, or when it has none and iUnSelectedQty is above 0,
    ''' that is when the product's returned quantity exceeds its return pool.
    ''' </summary>
    Sub SRItem_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Try
            Select Case e.Column.ColumnName
                Case "bSelected"
                    If e.ProposedValue Then Exit Sub
                    If e.ProposedValue Is Nothing Then
                        e.ProposedValue = False
                    Else
                        If IsDBNull(e.Row.Item("ItemStatusID")) Then
                            If iUnSelectedQty > 0 Then
                                e.ProposedValue = True
                                e.Row.Item("bSelected") = True
                            Else
                                Exit Sub
                            End If
                        Else
                            e.ProposedValue = True
                            ' For Available, InUse and NotAvailable items the row found by
                            ' GRNItemID is also ticked and the grid redrawn.
                            If e.Row.Item("ItemStatusID") = SupplierReturnItemStatus.Available Or e.Row.Item("ItemStatusID") = SupplierReturnItemStatus.InUse Or e.Row.Item("ItemStatusID") = SupplierReturnItemStatus.NotAvailable Then
                                dsMain.Tables("tblGRNItem").Select("GRNItemID = " & e.Row.Item("GRNItemID"))(0).Item("bSelected") = True
                                dgSRItem.Refresh()

                            End If
                        End If
                    End If
                ' The quantity is kept between iUnSelectedQty (when above 0) and iQtyReturned
                ' (when not 0). For example, with 3 and 10, entering 1 gives 3 and entering 12
                ' gives 10. The corrected value is written to the edited item row.
                Case "Quantity"
                    If iUnSelectedQty > 0 Then
                        If e.ProposedValue < iUnSelectedQty Then
                            e.ProposedValue = iUnSelectedQty
                            e.Row.Item("Quantity") = e.ProposedValue
                            Exit Sub
                        End If
                    End If
                    If iQtyReturned = 0 Then
                        Exit Sub
                    End If
                    If e.ProposedValue > iQtyReturned Then
                        e.ProposedValue = iQtyReturned
                        e.Row.Item("Quantity") = e.ProposedValue

                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Runs after an item value is stored; a change to bSelected or Quantity recomputes the
    ''' product's total on its detail rows.
    ''' </summary>
    Sub SRItem_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        If e.Column.ColumnName = "bSelected" Or e.Column.ColumnName = "Quantity" Then
            ' Get the ProductID for this row
            Dim ProductID As Integer = e.Row("ProductID")
            SetTotalReturnedItems(ProductID)
        End If
    End Sub
    ''' <summary>
    ''' Unticks the product's ticked detail rows when the changed item row is now unticked (for a
    ''' bSelected change) or has a zero or null quantity (for a Quantity change) and no item of the
    ''' product is still ticked. SRDetail_ColumnChanged is detached meanwhile, so the untick does
    ''' not cascade back to the items; Finally reattaches it.
    ''' </summary>
    Private Sub setDetailRecieve(ByVal ProductID As Integer, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim dtGRND As DataTable = dsMain.Tables("tblGRNDetail")
        Try


            RemoveHandler dtGRND.ColumnChanged, AddressOf SRDetail_ColumnChanged
            ' Check all subordinate children
            For Each drI As DataRow In dtGRND.Select("ProductID=" & ProductID)
                If drI("bSelected") <> 0 Then
                    If e.Column.ColumnName = "bSelected" Then
                        If Not CBool(IIf(IsDBNull(e.Row("bSelected")), False, e.Row("bSelected"))) And Not IsAnyItemChecked(ProductID) Then drI("bSelected") = False
                    ElseIf e.Column.ColumnName = "Quantity" Then
                        If Not CBool(IIf(IsDBNull(e.Row("Quantity")), 0, e.Row("Quantity"))) And Not IsAnyItemChecked(ProductID) Then drI("bSelected") = False
                    End If
                End If
            Next
        Catch ex As Exception
            Throw ex
        Finally
            AddHandler dtGRND.ColumnChanged, AddressOf SRDetail_ColumnChanged
        End Try

    End Sub

    ''' <summary>
    ''' Returns True as soon as one item row of the product has bSelected set, and False when none
    ''' do or the product has no rows.
    ''' </summary>
    Private Function IsAnyItemChecked(ByVal ProductID As Integer) As Boolean
        Dim dtGRNItem As DataTable = dsMain.Tables("tblGRNItem")
        Try
            For Each drI As DataRow In dtGRNItem.Select("ProductID=" & ProductID)
                Dim bQuerySelected As Boolean = drI("bSelected")
                If bQuerySelected Then Return True
            Next
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Index 0 is the -1 "Trackable Or Other" row, so a trackable number can be typed only with the
    ''' "any" row or a real format selected.
    ''' </summary>
    Private Sub cmbTrackableFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTrackableFormat.SelectedIndexChanged
        txtTrackableNumber.Enabled = cmbTrackableFormat.SelectedIndex > 0
        lblTrackableNumber.Enabled = txtTrackableNumber.Enabled
    End Sub

    ''' <summary>
    ''' Hands the shared DataSet to the owner's Save; this form keeps no separate copy.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ofrmOwner.Save(dsMain, False)
    End Sub

    ''' <summary>
    ''' A left click takes the product of the detail grid's current row, loads its bTrackable and
    ''' QtyReturned, refilters and rebinds the item grid to it, and makes Quantity read-only for
    ''' trackable products. The grid row index is used as a DefaultView position, which matches
    ''' because BindDetailData binds the grid to that view.
    ''' </summary>
    Private Sub dgSRDetail_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgSRDetail.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Left And e.Clicks > 0 Then
            Dim dtGRNDetail As DataTable = dsMain.Tables("tblGRNDetail")
            Dim dtGRNItem As DataTable = dsMain.Tables("tblGRNItem")
            Dim nRowIndex As Integer = If(Me.dgSRDetail.CurrentRow Is Nothing, -1, Me.dgSRDetail.CurrentRow.Index)
            Try
                If nRowIndex > -1 AndAlso dtGRNDetail.DefaultView.Count > nRowIndex Then
                    Dim drvItem As DataRowView = dtGRNDetail.DefaultView.Item(nRowIndex)
                    Dim Prodid As Integer = drvItem.Item("ProductID")
                    Dim Descr As String = drvItem.Item("Description")
                    bTrackable = CBool(drvItem.Item("bTrackable"))
                    iQtyReturned = CInt(drvItem.Item("QtyReturned"))
                    dtGRNItem.DefaultView.RowFilter = "ProductID=" & CStr(Prodid)
                    dtGRNItem.DefaultView.AllowNew = False
                    dgSRItem.DataSource = dtGRNItem.DefaultView
                End If
                ' If the click was not on a valid row, the previous product's bTrackable still
                ' decides.
                If Me.bTrackable Then
                    Me.dgSRItem.Columns("Quantity").ReadOnly = True
                Else
                    dgSRItem.Columns("Quantity").ReadOnly = False
                End If
            Catch Ex As Exception
                ofrmOwner.ShowError(Ex.Message, "")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Lets only digits and Backspace reach the quantity editor; any other key is marked handled
    ''' and dropped.
    ''' </summary>
    Private Sub textBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = Keys.Back)
    End Sub
    ''' <summary>
    ''' Editing the item Quantity column clears the Receive All tick on the current detail row, with
    ''' SRDetail_ColumnChanged detached so that clearing it does not untick every item of the
    ''' product.
    ''' </summary>
    Private Sub dgSRItem_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSRItem.CellValueChanged
        If dgSRItem.CurrentCell.ColumnIndex = 1 Then
            RemoveHandler dsMain.Tables("tblGRNDetail").ColumnChanged, AddressOf SRDetail_ColumnChanged
            Try
                Me.dgSRDetail.CurrentRow.Cells("bSelected").Value = 0
            Finally
                AddHandler dsMain.Tables("tblGRNDetail").ColumnChanged, AddressOf SRDetail_ColumnChanged
            End Try
        End If
    End Sub
    Private Sub dgSRItem_ColumnStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnStateChangedEventArgs) Handles dgSRItem.ColumnStateChanged
    End Sub

    ''' <summary>
    ''' The grid reuses its editing TextBox, so the KeyPress handler is removed before being added
    ''' to keep exactly one attached; the Quantity editor accepts at most 8 characters. Exceptions
    ''' are ignored.
    ''' </summary>
    Private Sub dgSRItem_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgSRItem.EditingControlShowing
        Try
            If Me.dgSRItem.CurrentCell.ColumnIndex = 1 Then
                If TypeOf e.Control Is TextBox Then
                    CType(e.Control, TextBox).MaxLength = 8
                    RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
                    AddHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A left click on an item row loads QtyReturned for its product and the amount above the
    ''' return pool, the two limits SRItem_ColumnChanging applies. The Quantity column's read-only
    ''' state still follows bTrackable from the last detail click.
    ''' </summary>
    Private Sub dgSRItem_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgSRItem.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Left And e.Clicks > 0 Then
            Dim dtGRNDetail As DataTable = dsMain.Tables("tblGRNDetail")
            Dim dtGRNItem As DataTable = dsMain.Tables("tblGRNItem")

            Dim nRowIndex As Integer = If(Me.dgSRItem.CurrentRow Is Nothing, -1, Me.dgSRItem.CurrentRow.Index)
            Dim Prodid As Integer
            If nRowIndex > -1 AndAlso dtGRNItem.DefaultView.Count > nRowIndex Then

                Dim drvItem As DataRowView = dtGRNItem.DefaultView.Item(nRowIndex)
                Prodid = drvItem.Item("ProductID")
                ' Uses the first detail row for the product.
                iQtyReturned = dtGRNDetail.Select("productID =" & Prodid)(0).Item("QtyReturned")
                iUnSelectedQty = UnSelectNonTrackableQuantity(Prodid, iQtyReturned)
            End If
        End If
        If Me.bTrackable Then
            Me.dgSRItem.Columns("Quantity").ReadOnly = True
        Else
            dgSRItem.Columns("Quantity").ReadOnly = False
        End If
    End Sub


    ''' <summary>
    ''' Disables the search filters while All Products is ticked, matching btnSearch_Click, which
    ''' then sends no filter values.
    ''' </summary>
    Private Sub cbxAllProducts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxAllProducts.CheckedChanged
        pnlSearchFilter.Enabled = Not cbxAllProducts.Checked
    End Sub

    ''' <summary>
    ''' Handling DataError, even with an empty body, stops the grid showing its default error dialog
    ''' for bad cell values.
    ''' </summary>
    Private Sub dgSRDetail_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgSRDetail.DataError
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks every item row, not only those shown for the current product, and makes a web service
    ''' call per row. A non-trackable item whose quantity exceeds the site's QtyReturnPool is capped
    ''' at that pool and ticked; an unticked trackable item is ticked again when the trackable item
    ''' lookup returns any rows. These writes fire the item change handlers, so product totals
    ''' update as well.
    ''' </summary>
    Private Sub dgSRItem_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dgSRItem.Validating
        Dim dr As DataRow
        For Each dr In dsMain.Tables("tblGRNItem").Rows
            If dr.Item("TrackableDetails") = "non-trackable" Then
                Dim drs() As DataRow = Common.oWS.SupplierReturnNonTrackableItem(cSession.LogedInSiteID, dr.Item("ProductID"), cSession.DealerCode).Tables(0).Select
                If drs.Length > 0 Then
                    If drs(0).Item("QtyReturnPool") < dr.Item("Quantity") Then
                        dr.Item("Quantity") = drs(0).Item("QtyReturnPool")
                        dr.Item("bSelected") = True
                    End If
                End If
            Else
                If dr.Item("bSelected") = False Then

                    If Common.oWS.SupplierReturnTrackableItem(dr.Item("trackableItemID"), cSession.DealerCode).Tables(0).Rows.Count > 0 Then
                        dr.Item("bSelected") = True
                    End If

                End If

            End If
        Next
    End Sub
    ''' <summary>
    ''' Quantity is editable only on rows whose TrackableDetails reads "non-trackable", compared
    ''' case-insensitively; a missing value throws and is ignored, leaving the column as it was.
    ''' </summary>
    Private Sub dgSRItem_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSRItem.RowEnter
        Try
            If dgSRItem.CurrentRow.Cells("TrackableDetails").Value.ToString.Trim = "non-trackable" Then
                dgSRItem.Columns("Quantity").ReadOnly = False
            Else
                dgSRItem.Columns("Quantity").ReadOnly = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the light yellow background to the Quantity and ReturnComment cells of every row
    ''' after each sort.
    ''' </summary>
    Private Sub dgSRItem_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSRItem.Sorted
        For Each sItemRow As DataGridViewRow In dgSRItem.Rows
            sItemRow.Cells.Item("Quantity").Style.BackColor = Color.LightYellow
            sItemRow.Cells.Item("ReturnComment").Style.BackColor = Color.LightYellow
        Next
    End Sub


End Class
