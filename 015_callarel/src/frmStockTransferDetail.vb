' Shows and edits the StockTransferDetail rows of a DataSet that belongs to the owning
' frmStockTransfer, reaching it through properties that forward to ofrmOwner. Option Compare Text
' makes string comparisons here case-insensitive. Load wires the owner, builds the grid columns,
' applies the owner's status, binds the lookup and detail data, and then attaches ColumnChanging
' and ColumnChanged handlers; FormClosing detaches them. The two handlers share PrevQtyOrdered to
' keep SendingSiteQtyAvailable in step with each quantity edit. Product searches call a web
' service and merge the results while keeping rows that already have a quantity. In
' virtual-warehouse mode, a quantity can't be typed until the row has a supplier product code.
Option Compare Text

Imports System.Data.SqlClient

Public Class frmStockTransferDetail

    Inherits frmBase

    ''' <summary>
    ''' Assigned in Load from CalritroOwner. Every forwarding property except StatusTypeList
    ''' dereferences it, so they throw NullReferenceException if used before Load.
    ''' </summary>
    Public ofrmOwner As frmStockTransfer
    ''' <summary>
    ''' Passed unchanged to frmSupplierProductDetails; the caller must set it before the dialog can
    ''' be opened.
    ''' </summary>
    Private mTPointSupplierID As Integer
    ''' <summary>
    ''' Read by SetDataGridStyles during Load, so it must be set before the form is shown; it adds
    ''' the SupplierProductCode column, shows the change button and turns on the supplier-code check
    ''' in textBox_KeyPress.
    ''' </summary>
    Private mVirtualWairhouse As Boolean

    Public WriteOnly Property TPointSupplierID() As Integer
        Set(ByVal Value As Integer)
            mTPointSupplierID = Value
        End Set
    End Property
    Public WriteOnly Property VirtualWairhouse() As Boolean
        Set(ByVal Value As Boolean)
            mVirtualWairhouse = Value
        End Set
    End Property
    ''' <summary>
    ''' A blank or whitespace value leaves the cell unchanged. Nothing fails at Trim, and so does a
    ''' missing SupplierProductCode column outside virtual-warehouse mode; both end in the message
    ''' box.
    ''' </summary>
    Public WriteOnly Property NewSupplierProductCode() As String
        Set(ByVal Value As String)
            Try
                If Not Value.Trim().Equals("") Then
                    dgSTDetail.CurrentRow.Cells("SupplierProductCode").Value = Value
                End If
                dgSTDetail.Refresh()
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes go straight to the owner's DataSet, so the assignment in Load writes the
    ''' owner's set back to itself.
    ''' </summary>
    Public Property dsMain() As DataSet
        Get
            dsMain = ofrmOwner.dsMain
        End Get
        Set(ByVal Value As DataSet)
            ofrmOwner.dsMain = Value
        End Set
    End Property
    Public Property StockTransferID() As Integer
        Get
            StockTransferID = ofrmOwner.StockTransferID
        End Get
        Set(ByVal Value As Integer)
            ofrmOwner.StockTransferID = Value
        End Set
    End Property
    Public ReadOnly Property StatusTypeList() As SortedList
        Get
            StatusTypeList = frmStockTransfer.StatusTypeList
        End Get
    End Property
    Public ReadOnly Property SendingSiteID() As Integer
        Get
            SendingSiteID = ofrmOwner.SendingSiteID
        End Get
    End Property
    Public ReadOnly Property ReceivingSiteID() As Integer
        Get
            ReceivingSiteID = ofrmOwner.ReceivingSiteID
        End Get
    End Property
    Public ReadOnly Property EmployeeID() As Integer
        Get
            EmployeeID = ofrmOwner.EmployeeID
        End Get
    End Property
    ''' <summary>
    ''' The value is stored only when SetOrderStatusType accepts it; otherwise the previous value,
    ''' initially 0, remains. The backing field is Short, so a value outside its range throws on
    ''' assignment.
    ''' </summary>
    Public Property OrderStatusTypeID() As Integer
        Get
            OrderStatusTypeID = fOrderStatusTypeID
        End Get
        Set(ByVal Value As Integer)
            If SetOrderStatusType(Value) Then
                fOrderStatusTypeID = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Relies on StatusTypeList giving numeric IDs in which Created..Modified is one contiguous
    ''' range and Finalised..Error another. A value in neither range returns False and calls
    ''' EnableEditControls with neither argument.
    ''' </summary>
    Private Function SetOrderStatusType(ByVal StatusType As Integer) As Boolean
        SetOrderStatusType = True

        If (StatusType >= StatusTypeList("Created") AndAlso StatusType <= StatusTypeList("Modified")) Then
            EnableEditControls(True)
        ElseIf (StatusType >= StatusTypeList("Finalised") AndAlso StatusType <= StatusTypeList("Error")) Then
            EnableEditControls(False)
        Else
            SetOrderStatusType = False
        End If

    End Function
    Private Sub EnableEditControls(ByVal bValue As Boolean)

    End Sub
    ''' <summary>
    ''' Works on a copy of the lookup table, so the inserted "All" row, with ID 0 at index 0, never
    ''' enters the shared DataSet. btnSearch treats index 0 as category 0, meaning no category
    ''' filter.
    ''' </summary>
    Protected Sub BindLookUpData(ds As DataSet)
        With cmbProductCategory
            .Items.Clear()
            Dim dtProdCat As DataTable = ds.Tables("tblProductCategory").Copy
            Dim ProdCatRow As DataRow = dtProdCat.NewRow()
            ProdCatRow("ProductCategoryID") = 0
            ProdCatRow("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")

            dtProdCat.Rows.InsertAt(ProdCatRow, 0)
            .DataSource = dtProdCat
            .ValueMember = "ProductCategoryID"
            .DisplayMember = "Name"
        End With
    End Sub
    ''' <summary>
    ''' AllowNew is turned off on the view as well as on the grid, so bound editing cannot append
    ''' rows. The loop repaints QuantityOrdered on every row after each rebind, including the rebind
    ''' after each search.
    ''' </summary>
    Protected Sub BindDetailData(ds As DataSet)
        Try
            With ds.Tables("StockTransferDetail")
                .DefaultView.AllowNew = False
            End With
            dgSTDetail.DataSource = ds.Tables("StockTransferDetail").DefaultView
            If StockTransferID < 1 And ds.Tables("StockTransfer").Rows.Count > 0 Then
                ' Force StockTransferID, used to create the merging table.
                StockTransferID = ds.Tables("StockTransfer").Rows(0)("StockTransferID")
            End If

            'Highlight a column with colour to show the column is editable
            For Each rows As DataGridViewRow In dgSTDetail.Rows
                rows.Cells("QuantityOrdered").Style.BackColor = Color.LightYellow
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' AutoGenerateColumns is False, so only the columns added below appear. SelectionMode is
    ''' assigned twice, and the later CellSelect value is the one in effect.
    ''' </summary>
    Protected Sub SetDataGridStyles()
        Try
            With dgSTDetail
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .RowHeadersWidth = 22

                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .SelectionMode = DataGridViewSelectionMode.CellSelect

            End With
            With dgSTDetail.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                If mVirtualWairhouse Then
                    .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "SupplierProductCode", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Sending On Order", "SendingSiteQtyOnOrder", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Sending In Transit", "SendingSiteQtyInTransit", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Sending Available", "SendingSiteQtyAvailable", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' QuantityOrdered is the only visible column added with False in the fifth
                ' argument, and it is the column highlighted as editable.
                .Add(mCommon.AddDataGridViewColumn("Qty Selected", "QuantityOrdered", 75, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Receiving On Order", "ReceivingSiteQtyOnOrder", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Receiving In Transit", "ReceivingSiteQtyInTransit", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Receiving Available", "ReceivingSiteQtyAvailable", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Product Price", "ProductPrice", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, Calritro.View.Common.cSession.CurrencySymbol + "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 75, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' Added with width 0 and the IconOnlyColumn type, and with False in the flag where
                ' every other column passes True.
                .Add(mCommon.AddDataGridViewColumn("Qty Selected", "QuantityOrderedOriginal", 0, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.IconOnlyColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            End With

            mCommon.GridStyling(dgSTDetail)

            ' ProductID stays in the grid while hidden because AddSupplierProductDetails reads it
            ' from the current row.
            dgSTDetail.Columns("ProductID").Visible = False
            dgSTDetail.Columns("ProductPrice").Visible = mCommon.IsCostShow()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Snapshots rows with a positive QuantityOrdered from a copy before clearing, so they survive
    ''' the reload. If the service call throws, the table is not cleared. Rows.Find needs ProductID
    ''' as the table's primary key. Example: product A with quantity 5 is selected and a search
    ''' returns only product B; after Clear and Merge only B is present, and the loop puts A back
    ''' with quantity 5.
    ''' </summary>
    Protected Sub MergeProductSearch(ByRef ds As DataSet, ByVal StockTransferID As Integer, _
                        ByVal SiteID As Integer, ByVal SupplierID As Integer, ByVal Name As String, ByVal ProductCode As String, ByVal BarCode As String, ByVal ProductCategoryID As Integer, ByVal bOrderedProductsOnly As Boolean)
        Dim rows() As DataRow = ds.Tables("StockTransferDetail").Copy.Select("(QuantityOrdered > 0)")
        Try
            Dim dsResult As DataSet = Calritro.View.Common.Common.oWS.StockTransferDetailProductSearch(StockTransferID, SiteID, SupplierID, Name, ProductCode, BarCode, ProductCategoryID, bOrderedProductsOnly, Calritro.View.Common.cSession.DealerCode)

            ' Clear the table otherwise product quantity remains when not "Selected Products only".
            ds.Tables("StockTransferDetail").Clear()
            ' preserveChanges False lets the service values replace matching rows.
            ds.Merge(dsResult, False)

            ' Re-add selected products and quantities.
            For Each row As DataRow In rows
                Dim detailRow As DataRow = ds.Tables("StockTransferDetail").Rows.Find(row("ProductID"))
                If detailRow Is Nothing Then
                    ds.Tables("StockTransferDetail").LoadDataRow(row.ItemArray, LoadOption.Upsert)
                Else
                    detailRow.ItemArray = row.ItemArray
                End If
            Next
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Dim PrevRowIndex As Integer = -1
    Private fOrderStatusTypeID As Short
    ''' <summary>
    ''' Written by the ColumnChanging handler and read by the ColumnChanged handler that follows for
    ''' the same edit; DBNull counts as 0.
    ''' </summary>
    Dim PrevQtyOrdered As Integer

    ''' <summary>
    ''' ColumnChanging fires before the new value is stored, so e.Row still holds the old quantity
    ''' here.
    ''' </summary>
    Private Sub StockTransferDetail_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "QuantityOrdered" Then
            PrevQtyOrdered = If(IsDBNull(e.Row("QuantityOrdered")), 0, e.Row("QuantityOrdered"))
        End If

    End Sub

    ''' <summary>
    ''' The available figure already has the previous quantity deducted, so the limit adds it back.
    ''' Example: available 10 and previous 3 allow up to 13; entering 8 leaves 10 - (8 - 3) = 5,
    ''' while 14 is rejected. RejectChanges reverts the whole row to its last accepted version, not
    ''' only this column. The write to SendingSiteQtyAvailable raises these events again, but the
    ''' column-name test stops recursion.
    ''' </summary>
    Private Sub StockTransferDetail_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "QuantityOrdered" Then
            Dim NewQtyOrdered As Integer
            If IsDBNull(e.ProposedValue) Then
                NewQtyOrdered = 0
            Else
                NewQtyOrdered = CInt(e.ProposedValue)
            End If

            If NewQtyOrdered > e.Row("SendingSiteQtyAvailable") + PrevQtyOrdered Then
                ofrmOwner.ShowExclamation("Order quantity Cannot exceed the available quantity")
                e.Row.RejectChanges()
            ElseIf NewQtyOrdered >= 0 Then
                e.Row("SendingSiteQtyAvailable") -= (NewQtyOrdered - PrevQtyOrdered)
            Else
                ofrmOwner.ShowExclamation("Order quantity Cannot be negative")
                e.Row.RejectChanges()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The table belongs to the owner and outlives this form; leaving the handlers attached would
    ''' keep this closed form receiving events and referenced.
    ''' </summary>
    Private Sub frmStockTransferDetail_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        RemoveHandler dsMain.Tables("StockTransferDetail").ColumnChanging, AddressOf StockTransferDetail_ColumnChanging
        RemoveHandler dsMain.Tables("StockTransferDetail").ColumnChanged, AddressOf StockTransferDetail_ColumnChanged
    End Sub

    ''' <summary>
    ''' The order matters: ofrmOwner must be set before any forwarding property is used, and the
    ''' columns must exist before binding because auto-generation is off. The handlers are attached
    ''' only after the initial bind.
    ''' </summary>
    Private Sub frmStockTransferDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ofrmOwner = CType(CalritroOwner, frmStockTransfer)
        dsMain = ofrmOwner.dsMain
        SetDataGridStyles()

        OrderStatusTypeID = ofrmOwner.OrderStatusTypeID

        BindLookUpData(dsMain)
        BindDetailData(dsMain)

        AddHandler dsMain.Tables("StockTransferDetail").ColumnChanged, AddressOf StockTransferDetail_ColumnChanged
        AddHandler dsMain.Tables("StockTransferDetail").ColumnChanging, AddressOf StockTransferDetail_ColumnChanging

        If mVirtualWairhouse Then
            btnChangeSupplierCode.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' SendingSiteID is passed as the site and ReceivingSiteID in the supplier position of the
    ''' search. Rebinding afterwards reapplies the highlight.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If cbxAllProducts.Checked Then
            MergeProductSearch(dsMain, StockTransferID, SendingSiteID, ReceivingSiteID, "", "", "", 0, cbxOrderedOnly.Checked)
        Else
            ' Index 0 is the inserted "All" row, so it maps to category 0 rather than to its own
            ' value.
            MergeProductSearch(dsMain, StockTransferID, SendingSiteID, ReceivingSiteID, Trim(tbxProductName.Text), Trim(tbxProductCode.Text), Trim(tbxBarCode.Text), IIf(cmbProductCategory.SelectedIndex > 0, cmbProductCategory.SelectedValue, 0), cbxOrderedOnly.Checked)
        End If
        BindDetailData(dsMain)
    End Sub

    Private Sub dgSTDetail_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        PrevRowIndex = -1
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ofrmOwner.Save(dsMain, False)
    End Sub

    Private Sub cbxAllProducts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxAllProducts.CheckedChanged
        ' Disables the filter inputs while all products is checked, matching btnSearch, which then
        ' ignores them.
        pnlSearchFilter.Enabled = Not cbxAllProducts.Checked
    End Sub
    Private Sub btnChangeSupplierCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeSupplierCode.Click
        Try
            ' Guards AddSupplierProductDetails, which reads CurrentRow.
            If dgSTDetail.RowCount = 0 Then
                Exit Sub
            End If

            AddSupplierProductDetails()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Makes this form the dialog's CalritroOwner, the same link Load uses to find its own owner.
    ''' Dispose is called explicitly because a form shown with ShowDialog isn't disposed when it
    ''' closes. Any exception ends the method with no message.
    ''' </summary>
    Private Sub AddSupplierProductDetails()
        Try
            Dim productID As Integer = dgSTDetail.CurrentRow.Cells("ProductID").Value
            Dim frmSupplierProductDetails As New frmSupplierProductDetails(mTPointSupplierID, productID, True, "SupplierProductCode")
            frmSupplierProductDetails.CalritroOwner = Me
            frmSupplierProductDetails.StartPosition = FormStartPosition.CenterParent
            frmSupplierProductDetails.ShowDialog()
            frmSupplierProductDetails.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub textBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        ' Allows only digits and backspace (character code 8); the branches below can only tighten
        ' this.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
        If (mVirtualWairhouse) Then
            ' Without a supplier code, the dialog opens on the first keystroke, and the key is
            ' blocked only if the code is still blank afterwards.
            If (dgSTDetail.CurrentRow.Cells("SupplierProductCode").Value.ToString = "") Then
                AddSupplierProductDetails()
                If (dgSTDetail.CurrentRow.Cells("SupplierProductCode").Value.ToString = "") Then
                    e.Handled = True
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' The grid can reuse its editing TextBox across cells, so removing before adding keeps a
    ''' single KeyPress subscription. MaxLength 8 applies to every TextBox editor whatever the
    ''' column; 99,999,999 is well within Integer range, so CInt in the ColumnChanged handler cannot
    ''' overflow on typed input.
    ''' </summary>
    Private Sub dgSTDetail_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgSTDetail.EditingControlShowing
        Try

            If (TypeOf e.Control Is TextBox) Then
                CType(e.Control, TextBox).MaxLength = 8
                RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
                AddHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the QuantityOrdered highlight after each sort, as BindDetailData does after each
    ''' bind.
    ''' </summary>
    Private Sub dgSTDetail_Sorted(sender As Object, e As System.EventArgs) Handles dgSTDetail.Sorted
        'Highlight a column with colour to show the column is editable
        For Each rows As DataGridViewRow In dgSTDetail.Rows
            rows.Cells("QuantityOrdered").Style.BackColor = Color.LightYellow

        Next
    End Sub
End Class
