' Lets the user pick which products and individual item lines go into a head-office return, and
' how many of each. All the data lives in the owner form's DataSet, and most properties read or
' write through ofrmOwner. Load binds both grids and then attaches ColumnChanged handlers to the
' detail and item tables. Ticking a product ticks all its items and totals their quantities, while
' changing an item's tick or quantity recomputes the product total. The handlers detach themselves
' while they write so the two tables don't keep re-triggering each other, and FormClosing removes
' them. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text
Option Explicit On
Imports Calritro.View.Common

Public Class frmHeadOfficeReturnDetail
    Inherits frmBase
    Dim PrevRowIndex As Integer = -1
    ''' <summary>
    ''' Set from the clicked product's bTrackable column in dgSRDetail_MouseUp. It keeps its last
    ''' value when a click lands on no row, so the Quantity column's read-only state then follows
    ''' the previously chosen product.
    ''' </summary>
    Dim bTrackable As Boolean = True
    ''' <summary>
    ''' Assigned from CalritroOwner at the start of Load. The delegating properties below
    ''' dereference it, so they cannot be used before Load runs.
    ''' </summary>
    Public ofrmOwner As frmHeadOfficeReturn
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#End Region
    ''' <summary>
    ''' Returns the owner's DataSet object itself, so edits made through this form's grids are what
    ''' the owner's Save receives in btnSave_Click.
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
    ''' Writes straight through to the owner. BindDetailData fills it from tblHeadOfficeReturn when
    ''' it is still below 1.
    ''' </summary>
    Public Property HeadOfficeReturnID() As Integer
        Get
            Return ofrmOwner.HeadOfficeReturnID
        End Get
        Set(ByVal Value As Integer)
            ofrmOwner.HeadOfficeReturnID = Value
        End Set
    End Property
#Region " Public Properties "
    ''' <summary>
    ''' Read through the class name frmHeadOfficeReturn, so it is a shared list mapping status names
    ''' to numeric values that SetOrderStatusType compares by range.
    ''' </summary>
    Public ReadOnly Property StatusTypeList() As SortedList
        Get
            Return frmHeadOfficeReturn.StatusTypeList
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
    ''' Backing field held as Short. The setter stores a value only after SetOrderStatusType accepts
    ''' it, and CShort throws OverflowException for values outside the Short range.
    ''' </summary>
    Dim fOrderStatusTypeID As Short
    ''' <summary>
    ''' A status that SetOrderStatusType rejects leaves the previous value in place, which starts as
    ''' 0.
    ''' </summary>
    Public Property OrderStatusTypeID() As Integer
        Get
            Return fOrderStatusTypeID
        End Get
        Set(ByVal Value As Integer)
            If SetOrderStatusType(Value) Then
                fOrderStatusTypeID = CShort(Value)
            End If
        End Set
    End Property
#End Region
#Region " Private & Protected Functions & Sub Routines "
    ''' <summary>
    ''' Classifies a status by ranges taken from StatusTypeList. Any value from the Created entry
    ''' through the Modified entry turns editing on. Any value from the Finalised entry through the
    ''' Error entry turns it off. Anything else returns False, so the property setter discards it.
    ''' </summary>
    Private Function SetOrderStatusType(ByVal StatusType As Integer) As Boolean
        Dim bOk As Boolean = True
        With StatusType
            ' Select Case True runs the first Case whose condition is True, so the ranges are
            ' tested in the order written.
            Select Case True
                Case StatusType >= StatusTypeList("Created") AndAlso StatusType <= StatusTypeList("Modified") 'Created, Modified
                    EnableEditControls(True)

                Case StatusType >= StatusTypeList("Finalised") AndAlso StatusType <= StatusTypeList("Error") 'Finalised, Finalise Errors
                    EnableEditControls(False)

                Case Else
                    bOk = False    'not handled case
            End Select
        End With
        Return bOk
    End Function
    Private Sub EnableEditControls(ByVal bValue As Boolean)
    End Sub

    ''' <summary>
    ''' Fills the trackable-format combo from a copy of tblTrackableFormat, so the two extra rows
    ''' never enter the shared DataSet.
    ''' </summary>
    Protected Sub BindLookUpData(ByVal ds As DataSet)
        Dim drAll, drOther As DataRow
        Dim dtTrackableFormat As DataTable
        With cmbTrackableFormat
            .Items.Clear()
            dtTrackableFormat = ds.Tables("tblTrackableFormat").Copy
            drAll = dtTrackableFormat.NewRow
            drAll("TrackableFormatID") = 0
            drAll("Name") = "< With Any Trackable Format >"
            dtTrackableFormat.Rows.InsertAt(drAll, 0)
            drOther = dtTrackableFormat.NewRow
            drOther("TrackableFormatID") = -1
            drOther("Name") = "<< Trackable Or Other >>"
            ' Both pseudo rows are inserted at position 0, so the second one ends up first. Index
            ' 0 is "<< Trackable Or Other >>" with value -1, index 1 is "< With Any Trackable
            ' Format >" with value 0, and the real formats follow from index 2.
            dtTrackableFormat.Rows.InsertAt(drOther, 0)
            .DataSource = dtTrackableFormat
            .ValueMember = "TrackableFormatID"
            .DisplayMember = "Name"
        End With
    End Sub

    ''' <summary>
    ''' Binds the product grid to the whole detail table, and binds the item grid to the items of
    ''' the first product row.
    ''' </summary>
    Protected Sub BindDetailData(ByVal ds As DataSet)
        With ds.Tables("tblHeadOfficeReturnDetail")
            Dim ProductID As Integer
            Dim ProductDescription As String
            Try
                ' With an empty detail table the filter becomes "ProductID=-1", which matches only
                ' items whose ProductID is -1.
                If .Rows.Count > 0 Then
                    ProductID = CInt(.Rows(0)("ProductID"))
                    ProductDescription = CStr(.Rows(0)("Description")) & " - Details"
                Else
                    ProductID = -1
                    ProductDescription = ""
                End If
                ' AllowNew False keeps the bound grid from offering a blank new row backed by the
                ' table.
                .DefaultView.AllowNew = False

                dgSRDetail.DataSource = .DefaultView
                '
                'set line details for selected product
                '
                ds.Tables("tblHeadOfficeReturnItem").DefaultView.AllowNew = False
                ds.Tables("tblHeadOfficeReturnItem").DefaultView.RowFilter = "ProductID=" & ProductID
                dgSRItem.DataSource = ds.Tables("tblHeadOfficeReturnItem").DefaultView

                ' The yellow highlight marks the two item cells the user types into. It is stored
                ' on grid rows, so it is reapplied after every rebind, in MouseUp and after a
                ' sort.
                For Each dgr As DataGridViewRow In dgSRItem.Rows
                    dgr.Cells("Quantity").Style.BackColor = Color.LightYellow
                    dgr.Cells("ReturnComment").Style.BackColor = Color.LightYellow
                Next

                ' And evaluates both sides, so dsMain must contain tblHeadOfficeReturn even when
                ' the ID is already set. The ID comes from the first row of that table.
                If HeadOfficeReturnID < 1 And dsMain.Tables("tblHeadOfficeReturn").Rows.Count > 0 Then HeadOfficeReturnID = CInt(ds.Tables("tblHeadOfficeReturn").Rows(0)("HeadOfficeReturnID"))
            Catch ex As Exception
                Throw ex
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Stamps audit columns on one row, using the web grid item's ItemIndex as a direct index into
    ''' the table's Rows collection. A row whose HeadOfficeReturnID is null or 0 is treated as new
    ''' and gets the return ID and creator. Any other row gets only the updating employee.
    ''' </summary>
    Protected Sub AssignDetailData(ByRef ds As DataSet, ByVal Table As String, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs)
        Dim nRowIndex As Integer = e.Item.ItemIndex
        Dim dr As DataRow
        With ds.Tables(Table)
            dr = ds.Tables(Table).Rows(nRowIndex)
            ' IsDBNull maps a null ID to 0, so null and 0 both take the "new row" branch.
            If IIf(IsDBNull(.Rows(nRowIndex)("HeadOfficeReturnID")), 0, .Rows(nRowIndex)("HeadOfficeReturnID")) = 0 Then
                dr("HeadOfficeReturnID") = HeadOfficeReturnID
                dr("CreatedEmployeeID") = EmployeeID
            Else
                dr("UpdatedEmployeeID") = EmployeeID
            End If
        End With
    End Sub
    ''' <summary>
    ''' AutoGenerateColumns is False, so only the columns listed here appear. The second argument
    ''' becomes the column name that the rest of the form looks cells up by, such as "Quantity",
    ''' "bReturned" and "TrackableDetails". The Boolean after the alignment is False only for the
    ''' tick columns and Return Comment.
    ''' </summary>
    Protected Sub SetDataGridStyles()
        Dim ts As New DataGridTableStyle
        Dim Columns As DataGridViewColumnCollection
        Try
            With dgSRDetail
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .RowHeadersWidth = 22
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                ' This second SelectionMode assignment replaces FullRowSelect, so the grid ends up
                ' in CellSelect mode. The same applies to the item grid below.
                .SelectionMode = DataGridViewSelectionMode.CellSelect

                Columns = .Columns
                Columns.Clear()
                Columns.Add(AddDataGridViewColumn("Return All", "bReturned", 75, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns.Add(AddDataGridViewColumn("Product Code", "ProductCode", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns.Add(AddDataGridViewColumn("Description", "Description", 250, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns.Add(AddDataGridViewColumn("Qty Selected", "Quantity", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns.Add(AddDataGridViewColumn("Qty Return Pool", "QtyInReturnPool", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns = Nothing
                GridStyling(dgSRDetail)
            End With
            With dgSRItem
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .RowHeadersWidth = 22
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .SelectionMode = DataGridViewSelectionMode.CellSelect

                Columns = .Columns
                Columns.Clear()
                ' Column order matters. Quantity must stay at index 1, because
                ' dgSRItem_CellValueChanged and dgSRItem_EditingControlShowing test ColumnIndex =
                ' 1.
                Columns.Add(AddDataGridViewColumn("Return", "bReturned", 75, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns.Add(AddDataGridViewColumn("Quantity", "Quantity", 75, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns.Add(AddDataGridViewColumn("Return Comment", "ReturnComment", 200, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns.Add(AddDataGridViewColumn("Trackable Details", "TrackableDetails", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns.Add(AddDataGridViewColumn("P/O Reference", "PurchaseOrderReference", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns.Add(AddDataGridViewColumn("S/O Reference", "SaleOrderReference", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Columns.Add(AddDataGridViewColumn("R/O Reference", "ReturnOrderReference", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                Columns = Nothing
                GridStyling(dgSRItem)
            End With
        Catch e As Exception
            Throw e
        End Try
    End Sub
    ''' <summary>
    ''' Runs the product search on the web service with the criteria and the session dealer code.
    ''' Both tables are emptied first, so rows and unsaved ticks that are not in the new result
    ''' disappear from the DataSet. Merge with preserveChanges True then loads the result.
    ''' </summary>
    Protected Sub MergeProductSearch(ByRef ds As DataSet, ByVal HeadOfficeReturnID As Integer, ByVal ReturnSiteID As Integer, ByVal ReceivingSiteID As Integer, ByVal Name As String, ByVal ProductCode As String, ByVal BarCode As String, ByVal ProductCategoryID As Integer, ByVal TrackableFormatID As Integer, ByVal TrackableNumber As String, ByVal bOrderedProductsOnly As Boolean)
        Try
            Dim dsProductList As DataSet = Common.oWS.HeadOfficeReturnDetailProductSearch(HeadOfficeReturnID, ReturnSiteID, ReceivingSiteID, Name, ProductCode, BarCode, ProductCategoryID, TrackableFormatID, TrackableNumber, bOrderedProductsOnly, cSession.DealerCode)
            ds.Tables("tblHeadOfficeReturnDetail").Clear()
            ds.Tables("tblHeadOfficeReturnItem").Clear()
            ds.Merge(dsProductList, True)
            Dim nTotal As Integer = CInt(ds.Tables("tblHeadOfficeReturnDetail").Columns("ProductID").ExtendedProperties("TotalProductLines"))
        Catch e As Exception
            Throw e
        End Try
    End Sub
#End Region
#Region " Events "
    ''' <summary>
    ''' Handlers are detached here because the tables belong to the owner's DataSet, which stays
    ''' alive after this form closes. Closing with the window's close box reports OK rather than
    ''' Cancel.
    ''' </summary>
    Private Sub frmHeadOfficeReturnDetail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        RemoveHandler dsMain.Tables("tblHeadOfficeReturnDetail").ColumnChanged, AddressOf SRDetail_ColumnChanged
        RemoveHandler dsMain.Tables("tblHeadOfficeReturnItem").ColumnChanged, AddressOf SRItem_ColumnChanged
        If DialogResult = Windows.Forms.DialogResult.Cancel Then DialogResult = DialogResult.OK
    End Sub
    ''' <summary>
    ''' The order matters here. The owner is fetched first because the properties depend on it.
    ''' Columns are created before binding so cell lookups by name succeed. The change handlers are
    ''' attached last so the initial binding does not trigger them.
    ''' </summary>
    Private Sub frmSupplierReturnDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '' Get the Owner
        ofrmOwner = CType(CalritroOwner, frmHeadOfficeReturn)

        SetDataGridStyles()
        OrderStatusTypeID = ofrmOwner.OrderStatusTypeID 'used to set what controls can be edited, qty returned
        lblReturnSite.Text = ofrmOwner.ReturnSiteName
        lblReceivingSite.Text = ofrmOwner.ReceivingSiteName
        BindLookUpData(dsMain)
        BindDetailData(dsMain)

        Dim dt As DataTable = dsMain.Tables("tblHeadOfficeReturnDetail")
        ' Starts with "selected only" ticked when any product already has a positive Quantity.
        Me.cbxSelectedOnly.Checked = dt.Select("Quantity > 0").Length > 0
        AddHandler dsMain.Tables("tblHeadOfficeReturnDetail").ColumnChanged, AddressOf SRDetail_ColumnChanged
        AddHandler dsMain.Tables("tblHeadOfficeReturnItem").ColumnChanged, AddressOf SRItem_ColumnChanged

    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim dt As DataTable = dsMain.Tables("tblHeadOfficeReturnDetail")
        ' "All products" sends empty text criteria with trackable format -1. Otherwise the trimmed
        ' fields are sent, along with the selected format value, or 0 when nothing is selected.
        ' The category is always sent as 0.
        If cbxAllProducts.Checked Then
            MergeProductSearch(dsMain, Me.HeadOfficeReturnID, ReturnSiteID, ReceivingSiteID, "", "", "", 0, -1, "", cbxSelectedOnly.Checked)
        Else
            MergeProductSearch(dsMain, Me.HeadOfficeReturnID, ReturnSiteID, ReceivingSiteID, Trim(tbxProductName.Text), Trim(tbxProductCode.Text), Trim(tbxBarCode.Text), 0, CInt(IIf(cmbTrackableFormat.SelectedIndex > -1, cmbTrackableFormat.SelectedValue, 0)), Trim(txtTrackableNumber.Text), cbxSelectedOnly.Checked)
        End If
        ' The merge replaced the rows, so the grids and the item filter are rebound.
        BindDetailData(dsMain)
    End Sub
    Private Sub dgSRDetail_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        PrevRowIndex = -1
    End Sub

    ''' <summary>
    ''' Sets bReturned on every item of the product and returns their quantity sum when ticking, or
    ''' 0 when unticking. For example, items with quantities 2, null and 3 return 5 when ticked and
    ''' 0 when unticked. The item handler is detached so each write does not recompute the product
    ''' total on its own.
    ''' </summary>
    Private Function SetItemsReturned(ByVal ProductID As Integer, ByVal bSelected As Boolean, ByVal e As DataColumnChangeEventArgs) As Integer
        Dim dt As DataTable = dsMain.Tables("tblHeadOfficeReturnItem")
        SetItemsReturned = 0
        Try
            RemoveHandler dt.ColumnChanged, AddressOf SRItem_ColumnChanged
            For Each row As DataRow In dt.Select("ProductID=" & ProductID)
                row("bReturned") = bSelected
                Dim Qty As Integer = If(IsDBNull(row("Quantity")), 0, CInt(row("Quantity")))
                If bSelected Then SetItemsReturned += Qty ' adds up returned qtys if the return checkbox is checked else 0
            Next
            Return SetItemsReturned
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs even when an exception is thrown, so the item handler is always reattached.
            AddHandler dt.ColumnChanged, AddressOf SRItem_ColumnChanged
        End Try
    End Function

    ''' <summary>
    ''' Sets each matching product row's Quantity to the sum of its ticked items with a positive
    ''' quantity. For example, ticked 4, ticked 0 and unticked 3 give 4. Writing Quantity raises the
    ''' detail ColumnChanged event, but SRDetail_ColumnChanged ignores that column, so there is no
    ''' loop.
    ''' </summary>
    Private Sub SetTotalReturnedItems(ByVal ProductID As Integer)
        Dim bSelected As Boolean, nQty As Integer
        Try
            For Each Dr As DataRow In dsMain.Tables("tblHeadOfficeReturnDetail").Select("ProductID=" & ProductID)
                Dim nQtyInReturn As Integer = 0
                For Each row As DataRow In dsMain.Tables("tblHeadOfficeReturnItem").Select("ProductID=" & ProductID)
                    bSelected = If(IsDBNull(row("bReturned")), False, CBool(row("bReturned")))
                    nQty = If(IsDBNull(row("Quantity")), 0, CInt(row("Quantity")))
                    If bSelected And nQty > 0 Then
                        nQtyInReturn += nQty
                    End If
                Next
                Dr("Quantity") = nQtyInReturn
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Reacts only to a non-null bReturned value on a product row. It copies the tick to that
    ''' product's items and writes the resulting total into Quantity.
    ''' </summary>
    Public Sub SRDetail_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        If e.Column.ColumnName = "bReturned" AndAlso Not IsDBNull(e.ProposedValue) Then
            Dim ProductID As Integer = CInt(e.Row("ProductID"))
            e.Row("Quantity") = SetItemsReturned(ProductID, CBool(e.ProposedValue), e)
        End If
    End Sub
    ''' <summary>
    ''' Any change to an item's tick or quantity recomputes the product total from all of that
    ''' product's items.
    ''' </summary>
    Public Sub SRItem_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        If e.Column.ColumnName = "bReturned" Or e.Column.ColumnName = "Quantity" Then
            Dim ProductID As Integer = CInt(e.Row("ProductID"))
            SetTotalReturnedItems(ProductID)
        End If
    End Sub
    ''' <summary>
    ''' Clears the tick on a product's rows when the changed item was unticked or its quantity
    ''' became 0 or null, and no item of that product is still ticked. The detail handler is
    ''' detached so the clearing is not pushed back down to the items.
    ''' </summary>
    Private Sub setDetailReturn(ByVal ProductID As Integer, ByVal e As DataColumnChangeEventArgs)
        Dim dt As DataTable = dsMain.Tables("tblHeadOfficeReturnDetail")
        Try
            RemoveHandler dt.ColumnChanged, AddressOf SRDetail_ColumnChanged
            For Each row As DataRow In dt.Select("ProductID=" & ProductID)
                ' False compares equal to 0, so rows that are already unticked are left alone.
                If row("bReturned") <> 0 Then
                    If e.Column.ColumnName = "bReturned" Then
                        If CBool(IIf(IsDBNull(e.Row("bReturned")), False, e.Row("bReturned"))) = False And Not IsAnyItemChecked(ProductID) Then
                            row("bReturned") = False
                        End If
                    ElseIf e.Column.ColumnName = "Quantity" Then
                        If CBool(IIf(IsDBNull(e.Row("Quantity")), 0, e.Row("Quantity"))) = False And Not IsAnyItemChecked(ProductID) Then
                            row("bReturned") = False
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw ex
        Finally
            AddHandler dt.ColumnChanged, AddressOf SRDetail_ColumnChanged
        End Try
    End Sub
    ''' <summary>
    ''' Returns True at the first ticked item, and False for a product that has no items.
    ''' </summary>
    Private Function IsAnyItemChecked(ByVal ProductID As Integer) As Boolean
        Dim dt As DataTable = dsMain.Tables("tblHeadOfficeReturnItem")
        Try
            For Each row As DataRow In dt.Select("ProductID=" & ProductID)
                If CBool(row("bReturned")) Then Return True
            Next
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub cmbTrackableFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTrackableFormat.SelectedIndexChanged
        ' Index 0 is the "<< Trackable Or Other >>" entry (see BindLookUpData), so the number box
        ' is enabled only for "Any" and the real formats.
        txtTrackableNumber.Enabled = cmbTrackableFormat.SelectedIndex > 0
        lblTrackableNumber.Enabled = txtTrackableNumber.Enabled
    End Sub

    ''' <summary>
    ''' Hands the shared DataSet to the owner's Save.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ofrmOwner.Save(dsMain, False)
    End Sub

    ''' <summary>
    ''' The grid is bound to the table's DefaultView, so the grid row index addresses the same row
    ''' in that view, including after a sort.
    ''' </summary>
    Private Sub dgSRDetail_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgSRDetail.MouseUp
        If e.Button = MouseButtons.Left And e.Clicks > 0 Then
            Dim dtDetail, dtItem As DataTable
            dtDetail = dsMain.Tables("tblHeadOfficeReturnDetail")
            dtItem = dsMain.Tables("tblHeadOfficeReturnItem")
            Dim rowRef As Integer
            If dgSRDetail.Rows.Count = 0 Then
                rowRef = -1
            Else
                rowRef = dgSRDetail.CurrentRow.Index
            End If
            Dim ProductID As Integer, Description As [String]
            Try
                ' The guard skips an empty grid or an index beyond the view. The read-only update
                ' below still runs, using the last bTrackable value.
                If rowRef > -1 AndAlso dtDetail.DefaultView.Count > rowRef Then
                    With dtDetail.DefaultView.Item(rowRef)
                        ProductID = CInt(.Item("ProductID"))
                        Description = CStr(.Item("Description"))
                        bTrackable = CBool(.Item("bTrackable"))
                    End With
                    dtItem.DefaultView.RowFilter = "ProductID=" & ProductID
                    dtItem.DefaultView.AllowNew = False

                    dgSRItem.DataSource = dtItem.DefaultView

                    For Each dgr As DataGridViewRow In dgSRItem.Rows
                        dgr.Cells("Quantity").Style.BackColor = Color.LightYellow
                        dgr.Cells("ReturnComment").Style.BackColor = Color.LightYellow
                    Next
                End If

                ' Trackable items are counted one by one, so their Quantity is locked. Only
                ' non-trackable products allow typing a quantity.
                If bTrackable Then
                    dgSRItem.Columns("Quantity").ReadOnly = True
                Else
                    dgSRItem.Columns("Quantity").ReadOnly = False
                End If
            Catch ex As Exception
                ' Errors from a row click are shown through the owner rather than thrown from the
                ' event.
                ofrmOwner.ShowError(ex.Message, "")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Accepts only digit keys and Backspace, which is character code 8, and marks everything else
    ''' as handled so it is not typed.
    ''' </summary>
    Private Sub textBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
    End Sub

    ''' <summary>
    ''' Fires for any item cell, but only column 1, Quantity, goes on. CurrentCell is used, not the
    ''' event's column index.
    ''' </summary>
    Private Sub dgSRItem_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSRItem.CellValueChanged
        ' Column 1 is Quantity. Changing it clears the product's "Return All" tick. The tick is
        ' cleared with SRDetail_ColumnChanged detached, so the item ticks stay as they are.
        If dgSRItem.CurrentCell.ColumnIndex = 1 Then
            Dim dt As DataTable = dsMain.Tables("tblHeadOfficeReturnDetail")
            RemoveHandler dt.ColumnChanged, AddressOf SRDetail_ColumnChanged
            Try
                dgSRDetail.CurrentRow.Cells("bReturned").Value = 0
            Finally
                AddHandler dt.ColumnChanged, AddressOf SRDetail_ColumnChanged
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The grid reuses its editing TextBox, so the handler is removed before it is added to avoid
    ''' attaching it twice. A MaxLength of 8 keeps typed quantities at no more than 99,999,999,
    ''' which fits in an Integer.
    ''' </summary>
    Private Sub dgSRItem_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgSRItem.EditingControlShowing
        Try
            If dgSRItem.CurrentCell.ColumnIndex = 1 Then    'only want to validate qty ie 1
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
    ''' Reruns the trackable check for the current row and then commits the pending cell edit, so a
    ''' click on a tick box takes effect without leaving the cell.
    ''' </summary>
    Private Sub dgSRItem_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgSRItem.MouseUp
        dgSRItem_RowEnter(Nothing, Nothing)
        dgSRItem.EndEdit()
    End Sub

    Private Sub cbxAllProducts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxAllProducts.CheckedChanged
        ' The search button ignores the filter fields when "all products" is ticked, so the panel
        ' is disabled to match.
        pnlSearchFilter.Enabled = Not cbxAllProducts.Checked
    End Sub

    Private Sub cbxSelectedOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxSelectedOnly.CheckedChanged

    End Sub

    ''' <summary>
    ''' Called with Nothing arguments from dgSRItem_MouseUp, so it works from CurrentRow. The
    ''' "non-trackable" match is case-insensitive under Option Compare Text. A null cell makes
    ''' ToString throw, and the catch then leaves the previous ReadOnly state.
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
    ''' Sorting rebuilds the displayed rows, so the highlight on the editable cells is applied
    ''' again.
    ''' </summary>
    Private Sub dgSRItem_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSRItem.Sorted
        For Each dgr As DataGridViewRow In dgSRItem.Rows
            dgr.Cells("Quantity").Style.BackColor = Color.LightYellow
            dgr.Cells("ReturnComment").Style.BackColor = Color.LightYellow
        Next
    End Sub

    Private Sub dgSRItem_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSRItem.Validated

    End Sub

#End Region

End Class
