' Edits the item lines of a supplier return note that belongs to an owning frmSupplierReturnNote,
' and keeps no data of its own: the datasets, IDs and scan text are all read and written through
' that owner. Searches merge server results into the shared detail (per product) and item tables,
' then put back rows the user had already added, changed or selected. Edits to item rows in
' dgvItems, and scans, keep each product's detail Quantity and Value in step. A scan resolves text
' into member fields, Search uses those fields, SetScannedItemQty marks the matching item, and
' ClearScannedValues resets the fields. Option Compare Text makes this file's string comparisons
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.DTO
Imports Calritro.View.UserControls.Utilities

Public Class frmSupplierReturnNoteDetail
    Inherits frmBase


    ''' <summary>
    ''' Set from CalritroOwner in Load and in CheckScanTest. Every data property below reads through
    ''' it, so it must be set before any of them is used.
    ''' </summary>
    Public ofrmOwner As frmSupplierReturnNote

    ''' <summary>
    ''' Holds tblSupplierReturnDetail (one row per product, with Quantity and Value totals) and
    ''' tblSupplierReturnItem (the rows shown in dgvItems). Setting it replaces the owner's dataset,
    ''' because this form keeps no copy.
    ''' </summary>
    Public Property mdsMain() As DataSet
        Get
            Return ofrmOwner.mdsMain
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.mdsMain = value
        End Set
    End Property
    ''' <summary>
    ''' Supplies the lookup tables used here: tblTrackableFormat, tblLocation,
    ''' tblSupplierReturnReason, tblProductBarcode and tblProduct.
    ''' </summary>
    Public Property mdsLookups() As DataSet
        Get
            Return ofrmOwner.mdsLookups
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.mdsLookups = value
        End Set
    End Property

    Public Property SupplierReturnID() As Integer
        Get
            Return ofrmOwner.miSupplierReturnID
        End Get
        Set(ByVal value As Integer)
            ofrmOwner.miSupplierReturnID = value
        End Set
    End Property

    Public ReadOnly Property SupplierID() As Integer
        Get
            Return ofrmOwner.miSupplierID
        End Get
    End Property
    ''' <summary>
    ''' When this is not empty, Load scans it instead of limiting the view to rows already selected.
    ''' </summary>
    Public ReadOnly Property ScanText() As String
        Get
            Return ofrmOwner.strScanText
        End Get
    End Property
    ''' <summary>
    ''' When true, quantity validation is skipped and BindDetailData makes the form read-only.
    ''' </summary>
    Public ReadOnly Property bIsCompleted() As Boolean
        Get
            Return ofrmOwner.bIsCompleted
        End Get
    End Property


    ''' <summary>
    ''' Points at mdsMain's detail table and is reassigned on every BindDetailData call.
    ''' </summary>
    Private dtProducts As DataTable
    ''' <summary>
    ''' The new table is replaced by a reference to mdsMain's item table in BindDetailData, so
    ''' AcceptChanges in chkSelectAll_CheckedChanged acts on the shared table.
    ''' </summary>
    Private dtItems As New DataTable
    Private DtReturnReason As DataTable
    Private PrevQtyOrdered As Integer
    ''' <summary>
    ''' -1 means no specific item. It is set only when a scanned trackable item has Reserved status,
    ''' and then SetScannedItemQty finds the item row by this ID instead of by ProductID.
    ''' </summary>
    Private miTrackableItemID As Integer = -1
    ''' <summary>
    ''' Set by the barcode, product code or trackable lookup. -1 means nothing was resolved.
    ''' </summary>
    Private miProductID As Integer = -1
    ''' <summary>
    ''' This field and the two below it hold scan results that Search uses in place of the filter
    ''' text boxes. A product code wins over a barcode, and a barcode wins over a trackable number.
    ''' Because String fields start as Nothing, and Nothing = "" is True in VB, an unset field
    ''' counts as empty.
    ''' </summary>
    Private mstrBarcode As String
    Private mstrTrackableNumber As String
    Private mstrProductCode As String


    Private Sub frmSupplierReturnNoteDetail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' The owner must be cast first because every later step reads data through it. When no scan
    ''' text is given, the Selected Only box is ticked if any detail row already has Quantity &gt;
    ''' 0, so an existing note opens showing just its chosen lines.
    ''' </summary>
    Private Sub frmSupplierReturnNoteDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ofrmOwner = CType(Me.CalritroOwner, callarel.frmSupplierReturnNote)

            initializeGrids()

            lblReturnSite.Text = ofrmOwner.SiteName
            lblSupplier.Text = ofrmOwner.SupplierName

            txtScanItem.Text = ScanText

            BindLookUpData(mdsLookups)
          
            If ScanText = "" Then
                Dim dtRt As DataTable = mdsMain.Tables("tblSupplierReturnDetail")

                cbxSelectedOnly.Checked = dtRt.Select("Quantity > 0").Length > 0
            Else
                cbxSelectedOnly.Checked = False
                ScanItem()
            End If
            ' Resets the scan fields that ScanItem may have set, so the next Search starts from
            ' the text boxes.
            ClearScannedValues()

            ApplyLocalFilter()

            ' Ticking select-all here runs chkSelectAll_CheckedChanged. That handler exits early
            ' if dgvItems has no data source or no rows; otherwise it sets Return on every visible
            ' row.
            If cbxSelectedOnly.Checked Then chkSelectAll.Checked = True
            ProductPrice.Visible = mCommon.IsCostShow()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>
    ''' BindLookUpData puts "&lt; With Any Trackable Format &gt;" at index 0 and "&lt;&lt; Trackable
    ''' Or Other &gt;&gt;" at index 1. The number box is therefore enabled for index 1 (the default)
    ''' and for every real format, and disabled only for "any".
    ''' </summary>
    Private Sub cmbTrackableFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTrackableFormat.SelectedIndexChanged
        txtTrackableNumber.Enabled = (cmbTrackableFormat.SelectedIndex > 0)
        lblTrackableNumber.Enabled = (txtTrackableNumber.Enabled)
    End Sub

    ''' <summary>
    ''' The barcode, trackable number, scan box and both IDs are cleared first so a previous scan
    ''' cannot override the filter boxes. mstrProductCode is not cleared here. Search merges server
    ''' rows, BindDetailData rebinds and rebuilds the columns, and ApplyLocalFilter re-applies the
    ''' view filter.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try

            Cursor = Cursors.WaitCursor
            mstrBarcode = ""
            mstrTrackableNumber = ""
            txtScanItem.Text = ""
            miTrackableItemID = -1
            miProductID = -1

            
            Search()
            BindDetailData(mdsMain)
            ApplyLocalFilter()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#Region "Grid Events"

    Private Sub dgvProducts_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvProducts.CellBeginEdit
    End Sub

    Private Sub dgvProducts_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProducts.CellEndEdit

    End Sub

    Private Sub dgvProducts_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProducts.CellValueChanged

    End Sub

    Private Sub dgvProducts_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvProducts.CurrentCellDirtyStateChanged
    End Sub

    ''' <summary>
    ''' The Quantity of a trackable row stays at 0 or 1 and changes only through the Return tick, so
    ''' editing that cell is cancelled. The row is taken from the CurrencyManager's current
    ''' position.
    ''' </summary>
    Private Sub dgvItems_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvItems.CellBeginEdit
        Try
            Dim cm As CurrencyManager = DirectCast(BindingContext(dgvItems.DataSource), CurrencyManager)
            Dim drv As DataRowView = DirectCast(cm.Current, DataRowView)
            Select Case dgvItems.Columns(e.ColumnIndex).Name
                Case "Quantity"
                    If Convert.ToBoolean(drv("bTrackable")) Then
                        e.Cancel = True
                    Else

                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A typed quantity must parse as a whole number of zero or more, and must not exceed
    ''' OriginalQuantity (null counts as 0) plus QtyInReturnPool on the product's first detail row.
    ''' Setting e.Cancel keeps the editor open on bad input. If no detail row exists for the
    ''' product, indexing (0) throws and the error is shown.
    ''' </summary>
    Private Sub dgvItems_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvItems.CellValidating
        Try
            If bIsCompleted Then Exit Sub

            If dgvItems.Columns(e.ColumnIndex).Name = "Quantity" Then
                Dim QtyReturned As Integer
                If Integer.TryParse(e.FormattedValue.ToString, QtyReturned) Then
                    If QtyReturned < 0 Then
                        MessageBox.Show("Quantity selected is not in correct format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                    Else
                        dgvItems.Rows(e.RowIndex).ErrorText = ""
                        Dim cm As CurrencyManager = DirectCast(BindingContext(dgvItems.DataSource), CurrencyManager)
                        Dim drv As DataRowView = DirectCast(cm.Current, DataRowView)
                        Dim iProductID As Integer = drv("ProductID")
                        Dim dr As DataRow = mdsMain.Tables("tblSupplierReturnDetail").Select("ProductID=" & iProductID)(0)
                        Dim iReturnPool As Integer = dr("QtyInReturnPool")
                        Dim iSelectedQty As Integer = Convert.ToInt32(e.FormattedValue)
                        ' Example: OriginalQuantity 3 and pool 5 give a maximum of 8, so entering
                        ' 9 is rejected.
                        Dim iTotalQty As Integer = (IIf(IsDBNull(dr("OriginalQuantity")), 0, dr("OriginalQuantity")) + iReturnPool)
                        If iSelectedQty > iTotalQty Then
                            MessageBox.Show("Return quantity cannot exceed the quantity in return pool.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                Else
                    MessageBox.Show("Quantity selected is not in correct format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Cancel = True
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after a Return tick or a typed value is committed, and pushes the change from the item
    ''' row onto the product's detail row. The item row is found by its position in the bound view,
    ''' and the detail row is the first one with the same ProductID.
    ''' </summary>
    Private Sub dgvItems_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItems.CellValueChanged
        Try


            ' Indexes below zero (header cells) are ignored.
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                Dim cm As CurrencyManager = DirectCast(BindingContext(dgvItems.DataSource), CurrencyManager)
                Dim drv As DataRowView = DirectCast(cm.List.Item(e.RowIndex), DataRowView)
                Dim ProductID As Integer = drv("ProductID")
                Dim bReturned As Boolean = drv("bReturned")
                Dim bTrackable As Boolean = Convert.ToBoolean(drv("bTrackable"))

                Dim dr As DataRow = mdsMain.Tables("tblSupplierReturnDetail").Select("ProductID=" & ProductID)(0)
                Dim iQty As Integer = IIf(IsDBNull(dr("Quantity")), 0, dr("Quantity"))
                Dim iRPQty As Integer = dr("QtyInReturnPool")
                Dim iOriginalQty As Integer = IIf(IsDBNull(dr("OriginalQuantity")), 0, dr("OriginalQuantity"))
                Select Case dgvItems.Columns(e.ColumnIndex).Name
                    Case "bReturned"
                        If bTrackable Then
                            If bReturned Then
                                ' Ticking a trackable row moves its single unit out of the pool,
                                ' and unticking puts it back. The detail row gains or loses that
                                ' one unit and its price, so two ticked items count as 2.
                                dr("Quantity") = iQty + 1
                                dr("Value") = IIf(IsDBNull(dr("Value")), 0, dr("Value")) + drv("ProductPrice")
                                drv("Quantity") = 1
                                drv("QtyInReturnPool") = 0
                                drv("Total") = drv("ProductPrice")
                            Else
                                ' Reverses the tick: for example, detail Quantity 2 and Value 40
                                ' with price 20 become 1 and 20, and the unit goes back into the
                                ' pool.
                                dr("Quantity") = iQty - 1
                                dr("Value") = IIf(IsDBNull(dr("Value")), 0, dr("Value")) - drv("ProductPrice")
                                drv("Quantity") = 0
                                drv("QtyInReturnPool") = 1
                                drv("Total") = 0
                            End If
                        Else
                            ' Ticking a non-trackable row moves its whole pool into the selected
                            ' quantity. For example, Quantity 0, pool 5 and price 10 become
                            ' Quantity 5, pool 0 and Total 50. The detail row is overwritten with
                            ' 5 and 50 rather than added to.
                            If bReturned Then
                                drv("Quantity") = (drv("Quantity") + drv("QtyInReturnPool"))
                                drv("QtyInReturnPool") = 0
                                drv("Total") = drv("ProductPrice") * drv("Quantity")

                                dr("Quantity") = drv("Quantity")
                                dr("Value") = drv("ProductPrice") * drv("Quantity")

                            Else
                                ' Unticking zeroes the detail row and returns the selected
                                ' quantity to the pool: Quantity 5 with pool 0 becomes pool 5 with
                                ' Quantity 0.
                                dr("Quantity") = 0
                                dr("Value") = 0
                                drv("QtyInReturnPool") = (drv("QtyInReturnPool") + drv("Quantity"))
                                drv("Quantity") = 0
                                drv("Total") = 0
                            End If
                        End If
                    ' A typed quantity sets the detail quantity and value directly. The pool
                    ' becomes the detail row's pool plus this row's OriginalQuantity minus the new
                    ' quantity. For example, pool 4, original 2 and quantity 5 give pool 1. Return
                    ' is then ticked exactly when the quantity is above 0.
                    Case "Quantity"
                        If Not bTrackable Then


                            dr("Quantity") = drv("Quantity")
                            dr("Value") = drv("ProductPrice") * drv("Quantity")
                            drv("QtyInReturnPool") = (iRPQty + IIf(IsDBNull(drv("OriginalQuantity")), 0, drv("OriginalQuantity"))) - drv("Quantity")
                            drv("Total") = drv("ProductPrice") * drv("Quantity")

                            ' Only typed quantities stamp the logged-in employee; ticks do not.
                            drv("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            If drv("Quantity") <= 0 Then
                                drv("bReturned") = False
                            Else
                                drv("bReturned") = True
                            End If

                        End If
                    ' Copies the item row's ISupplierAuthorisationReference onto the detail row's
                    ' SupplierAuthorisationReference.
                    Case "ISupplierAuthorisationReference"
                        dr("SupplierAuthorisationReference") = drv("ISupplierAuthorisationReference")
                End Select
                ' Repaints so the recomputed pool and total cells show at once.
                dgvItems.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' A checkbox cell otherwise commits only when focus leaves it. Committing as soon as a Boolean
    ''' cell becomes dirty makes CellValueChanged run on each tick.
    ''' </summary>
    Private Sub dgvItems_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvItems.CurrentCellDirtyStateChanged
        Try
            If dgvItems.CurrentCell.ValueType Is [Type].GetType("System.Boolean") Then
                dgvItems.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvProducts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvProducts.MouseUp
    End Sub

    Private Sub dgvProducts_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvProducts.SelectionChanged
    End Sub

    ''' <summary>
    ''' Closing does not undo edits already written into the owner's tables, because this form edits
    ''' them in place.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try

            Me.Close()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selected Only is cleared so the scanned row can be seen. SetScannedItemQty must run after
    ''' Search and BindDetailData, because the scanned item's row may only exist once the merge is
    ''' done. ClearScannedValues must run after SetScannedItemQty, because that method reads the
    ''' scanned IDs.
    ''' </summary>
    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        Try

            If e.KeyCode = Keys.Enter Then

                cbxSelectedOnly.Checked = False
                ScanItem()
                Search()
                BindDetailData(mdsMain)
                SetScannedItemQty()
                ClearScannedValues()
                ApplyLocalFilter()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Sorting reorders the rows, so the editable-cell colouring is applied again. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub dgvItems_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvItems.Sorted
        Try
            mCommon.GridStylingSetEditableColor(dgvItems)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Checks the whole item table, not the filtered view, for at least one row with bReturned true
    ''' before returning OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            If mdsMain.Tables("tblSupplierReturnItem").Select("bReturned=1").Length <= 0 Then
                MessageBox.Show("Please select at least one item.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Me.DialogResult = Windows.Forms.DialogResult.OK

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Return on each visible row, which runs CellValueChanged and updates the detail totals.
    ''' Unticking while Selected Only is on would hide each row as it changes, so the filter is
    ''' lifted first and restored afterwards. The outer Finally resets the cursor even after an
    ''' early Exit Sub.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try

            Dim bFilterOn As Boolean
            Try

                If dgvItems.DataSource Is Nothing Then Exit Sub
                If dgvItems.RowCount = 0 Then Exit Sub

                bFilterOn = False
                Cursor = cSession.BusyMousePointer
                If Not chkSelectAll.Checked AndAlso cbxSelectedOnly.Checked Then
                    bFilterOn = True
                    cbxSelectedOnly.Checked = False
                    ApplyLocalFilter()
                End If
                For Each dr As DataGridViewRow In dgvItems.Rows
                    dr.Cells("bReturned").Value = chkSelectAll.Checked
                Next
                dgvItems.Refresh()
                dgvItems.Focus()
                If bFilterOn Then
                    ' AcceptChanges marks every item row Unchanged. After this, MergeProductSearch
                    ' keeps only the items that are ticked (bReturned=1), because its added and
                    ' modified snapshots become empty.
                    dtItems.AcceptChanges()
                    cbxSelectedOnly.Checked = True
                    ApplyLocalFilter()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' With AutoGenerateColumns off, only the columns BindGrids adds appear. Blocking user add and
    ''' delete means the tables change only through this code.
    ''' </summary>
    Private Sub initializeGrids()
        Try
            mCommon.GridStyling(dgvProducts)
            mCommon.GridStyling(dgvItems)


            dgvProducts.AllowUserToAddRows = False
            dgvProducts.AllowUserToDeleteRows = False
            dgvProducts.AutoGenerateColumns = False
            dgvProducts.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvProducts.MultiSelect = False

            dgvItems.AllowUserToAddRows = False
            dgvItems.AllowUserToDeleteRows = False
            dgvItems.AutoGenerateColumns = False
            dgvItems.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvItems.MultiSelect = False


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Clears and rebuilds every item column on each bind. The argument after the alignment is True
    ''' for display-only fields and left default or False for Return and Quantity. For RA Number and
    ''' Return Reason it is the negation of the CanEditRAForReturnNote check for the logged-in
    ''' employee.
    ''' </summary>
    Private Sub BindGrids()
        With dgvItems.Columns
            .Clear()

            .Add(mCommon.AddDataGridViewColumn("Return", "bReturned", 60, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn))
            .Add(mCommon.AddDataGridViewColumn("Quantity Selected", "Quantity", 80, DataGridViewContentAlignment.MiddleRight, , , "#0"))
            .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 100, DataGridViewContentAlignment.MiddleLeft, True))
            .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductName", 150, DataGridViewContentAlignment.MiddleLeft, True))
            .Add(mCommon.AddDataGridViewColumn("Trackable Item Details", "TrackableDetails", 170, DataGridViewContentAlignment.MiddleLeft, True))
            .Add(mCommon.AddDataGridViewColumn("Return Pool Qty", "QtyInReturnPool", 80, DataGridViewContentAlignment.MiddleRight, True))
            .Add(mCommon.AddDataGridViewColumn("RA Number", "SupplierAuthorisationReference", 150, DataGridViewContentAlignment.MiddleLeft, Not frmUserRightsValidate.VerifyUserRight(frmUsers.enumUserRights.CanEditRAForReturnNote, frmUsers.enumUserRightsType.Right_ContentProtection, cSession.LogedInEmployeeID, False)))
            .Add(mCommon.AddDataGridViewColumn("Return Reason", "SupplierReturnReasonID", 150, DataGridViewContentAlignment.MiddleLeft, Not frmUserRightsValidate.VerifyUserRight(frmUsers.enumUserRights.CanEditRAForReturnNote, frmUsers.enumUserRightsType.Right_ContentProtection, cSession.LogedInEmployeeID, False), mCommon.GridColumnType.ComboColumn, "", Nothing, mdsLookups.Tables("tblSupplierReturnReason").DefaultView, "Name", "SupplierReturnReasonID"))


            .Add(mCommon.AddDataGridViewColumn("GRN Reference", "GRNReference", 130, DataGridViewContentAlignment.MiddleLeft, True))
            .Add(mCommon.AddDataGridViewColumn("Goods Received Date", "DateReceived", 80, DataGridViewContentAlignment.MiddleRight, True, , "dd/MMM/yyyy"))
            .Add(mCommon.AddDataGridViewColumn("PO Reference", "PurchaseOrderReference", 130, DataGridViewContentAlignment.MiddleLeft, True))
            .Add(mCommon.AddDataGridViewColumn("SO Reference", "SaleOrderReference", 130, DataGridViewContentAlignment.MiddleLeft, True))
            .Add(mCommon.AddDataGridViewColumn("Supplier Invoice Number", "SupplierInvoiceNumber", 100, DataGridViewContentAlignment.MiddleLeft, True))
            .Add(mCommon.AddDataGridViewColumn("Supplier Return Policy", "SupplierReturnPolicy", 70, DataGridViewContentAlignment.MiddleLeft, True))
            .Add(mCommon.AddDataGridViewColumn("Stock Age (Days)", "StockAge", 60, DataGridViewContentAlignment.MiddleRight, True))
            .Add(mCommon.AddDataGridViewColumn("Product Price", "ProductPrice", 70, DataGridViewContentAlignment.MiddleRight, True, , cSession.CurrencySymbol & "#0.00"))

            ' OriginalQuantity is added as a zero-width column. CellValueChanged reads the value
            ' from the row view, not from this column.
            .Add(mCommon.AddDataGridViewColumn("Original Quantity", "OriginalQuantity", 0, DataGridViewContentAlignment.MiddleRight, , , "#0", , , , , DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
        End With
        dgvItems.Columns("ProductPrice").Visible = mCommon.IsCostShow

        mCommon.GridStylingSetEditableColor(dgvItems)


    End Sub

    ''' <summary>
    ''' Works on copies of the lookup tables, so the extra placeholder rows never enter the shared
    ''' lookup dataset.
    ''' </summary>
    Protected Sub BindLookUpData(ByVal ds As DataSet)
        Try


            With cmbTrackableFormat
                .Items.Clear()
                Dim dtTF As DataTable = ds.Tables("tblTrackableFormat").Copy

                Dim drTF As DataRow = dtTF.NewRow
                Dim drTFAny As DataRow = dtTF.NewRow

                drTFAny("TrackableFormatID") = 0
                drTFAny("Name") = "< With Any Trackable Format >"

                drTF("TrackableFormatID") = -1
                drTF("Name") = "<< Trackable Or Other >>"

                dtTF.Rows.InsertAt(drTF, 0)
                ' Both rows are inserted at position 0, so the "any" row (ID 0) ends up first and
                ' the "<< Trackable Or Other >>" row (ID -1) second. SelectedIndex 1 therefore
                ' selects -1.
                dtTF.Rows.InsertAt(drTFAny, 0)
                .DataSource = dtTF
                .ValueMember = "TrackableFormatID"
                .DisplayMember = "Name"
                .SelectedIndex = 1
            End With

            ' The "<< All >>" row gets LocationID 0 and isDefaultReturn 1 so it passes the view
            ' filter. Only locations flagged as default return locations are listed. Search passes
            ' the selected value as the location argument.
            Dim dtLoc As DataTable = ds.Tables("tblLocation").Copy
            Dim drLoc As DataRow = dtLoc.NewRow
            drLoc("LocationID") = 0
            drLoc("Name") = mCommon.TranslateText("<< All >>", "")
            drLoc("isDefaultReturn") = 1
            dtLoc.Rows.InsertAt(drLoc, 0)

            Dim dv As New DataView(dtLoc)
            dv.RowFilter = "isDefaultReturn=True"
            With cmbLocation
                .Items.Clear()
                .DataSource = dv
                .DisplayMember = "Name"
                .ValueMember = "LocationID"
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Binds each grid to its table's DefaultView, so the RowFilter set by ApplyLocalFilter also
    ''' filters the grids. The item columns are rebuilt before a completed note is made read-only.
    ''' </summary>
    Protected Sub BindDetailData(ByVal ds As DataSet)
        dtProducts = ds.Tables("tblSupplierReturnDetail")
        dtItems = ds.Tables("tblSupplierReturnItem")
        Try


            dtProducts.DefaultView.AllowNew = False
            dgvProducts.DataSource = dtProducts.DefaultView
            dgvProducts.Select()


            dtItems.DefaultView.AllowNew = False
            dgvItems.DataSource = dtItems.DefaultView
            BindGrids()
            dgvItems.Refresh()
            If bIsCompleted Then Me.DisableFormForCompletedStatus(Panel2)
            ProductPrice.Visible = mCommon.IsCostShow
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rows the user has worked on are copied out first: added and modified detail and item rows,
    ''' unchanged detail rows with Quantity &gt; 0, and unchanged item rows that are ticked. The
    ''' copies keep each row's state. The tables are then replaced by the server result, and the
    ''' saved rows are written back over it.
    ''' </summary>
    Protected Sub MergeProductSearch(ByRef ds As DataSet, ByVal SupplierReturnID As Integer, ByVal SiteID As Integer, ByVal SupplierID As Integer, ByVal Name As String, ByVal ProductCode As String, ByVal BarCode As String, ByVal ProductCategoryID As Integer, ByVal TrackableFormatID As Integer, ByVal TrackableNumber As String, ByVal bOrderedProductsOnly As Boolean, ByVal bLocationID As Integer)
        Try
            Dim drs As DataRow() = ds.Tables("tblSupplierReturnDetail").Copy.Select("", "", DataViewRowState.Added)
            Dim dru As DataRow() = ds.Tables("tblSupplierReturnDetail").Copy.Select("", "", DataViewRowState.ModifiedCurrent)
            Dim druf As DataRow() = ds.Tables("tblSupplierReturnDetail").Copy.Select("Quantity>0", "", DataViewRowState.Unchanged)
            Dim dris As DataRow() = ds.Tables("tblSupplierReturnItem").Copy.Select("", "", DataViewRowState.Added)
            Dim drus As DataRow() = ds.Tables("tblSupplierReturnItem").Copy.Select("", "", DataViewRowState.ModifiedCurrent)
            Dim druts As DataRow() = ds.Tables("tblSupplierReturnItem").Copy.Select("bReturned=1", "", DataViewRowState.Unchanged)

            Dim lStartID As Integer = 1

            If ds.Tables("tblSupplierReturnDetail").Rows.Count > 0 Then
                ' The starting ID sent to the server is the absolute value of the smallest
                ' SupplierReturnDetailID plus 1, taking the larger of the two tables' results. For
                ' example, minimums of -7 (detail) and -3 (items) give 8 and 4, so 8 is sent.
                Dim drBase As DataRow = ds.Tables("tblSupplierReturnDetail").Select("", "SupplierReturnDetailID ASC")(0)
                lStartID = Math.Abs(drBase("SupplierReturnDetailID")) + 1
            End If
            Dim lNextStartID As Integer = 1
            If ds.Tables("tblSupplierReturnItem").Rows.Count > 0 Then
                Dim drBase As DataRow = ds.Tables("tblSupplierReturnItem").Select("", "SupplierReturnDetailID ASC")(0)
                lNextStartID = Math.Abs(drBase("SupplierReturnDetailID")) + 1
            End If
            If lNextStartID > lStartID Then
                lStartID = lNextStartID
            End If

            ' The result comes back as a compressed byte buffer, which mCommon.DecompressDataSet
            ' turns into a DataSet.
            Dim cBuffer() As Byte = Common.oWS.SupplierReturnDetailProductSearchWithStartingIDWithItems(SupplierReturnID, SiteID, SupplierID, Name, ProductCode, BarCode, ProductCategoryID, TrackableFormatID, TrackableNumber, bOrderedProductsOnly, cSession.DealerCode, bLocationID, lStartID)
            Dim iLen As Integer
            Dim dsMergeData As DataSet = mCommon.DecompressDataSet(cBuffer, iLen)

            ' Both tables are emptied so the server rows replace them. Merge with
            ' MissingSchemaAction.Ignore drops any columns these tables lack.
            ds.Tables("tblSupplierReturnDetail").Clear()
            ds.Tables("tblSupplierReturnItem").Clear()
            ds.Merge(dsMergeData, False, MissingSchemaAction.Ignore)

            ' Rows.Find uses the detail table's primary key and is given the ProductID. A matching
            ' server row is overwritten with the saved values, and a missing row is loaded as new.
            ' Assigning ItemArray, or loading with Upsert, leaves the row Modified or Added, so it
            ' is preserved again on the next search.
            For Each drLnProd As DataRow In drs
                Dim dr As DataRow = ds.Tables("tblSupplierReturnDetail").Rows.Find(drLnProd("ProductID"))
                If dr Is Nothing Then
                    ds.Tables("tblSupplierReturnDetail").LoadDataRow(drLnProd.ItemArray, LoadOption.Upsert)
                Else
                    dr.ItemArray = drLnProd.ItemArray
                End If
            Next
            For Each drLnProd As DataRow In dru
                Dim dr As DataRow = ds.Tables("tblSupplierReturnDetail").Rows.Find(drLnProd("ProductID"))
                If dr Is Nothing Then
                    ds.Tables("tblSupplierReturnDetail").LoadDataRow(drLnProd.ItemArray, LoadOption.Upsert)
                Else
                    dr.ItemArray = drLnProd.ItemArray
                End If
            Next
            For Each drLnProd As DataRow In druf
                Dim dr As DataRow = ds.Tables("tblSupplierReturnDetail").Rows.Find(drLnProd("ProductID"))
                If dr Is Nothing Then
                    ds.Tables("tblSupplierReturnDetail").LoadDataRow(drLnProd.ItemArray, LoadOption.Upsert)
                Else
                    dr.ItemArray = drLnProd.ItemArray
                End If
            Next
            ' Trackable item rows are matched by TrackableItemID. Other item rows are matched by
            ' the first row with the same ProductID.
            For Each drLnProd As DataRow In dris
                If Convert.ToBoolean(drLnProd("bTrackable")) Then
                    If ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & drLnProd("TrackableItemID")).Length > 0 Then
                        Dim dr As DataRow = ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & drLnProd("TrackableItemID"))(0)
                        dr.ItemArray = drLnProd.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(drLnProd.ItemArray, LoadOption.Upsert)
                    End If
                Else
                    If ds.Tables("tblSupplierReturnItem").Select("ProductID=" & drLnProd("ProductID")).Length > 0 Then
                        Dim dr As DataRow = ds.Tables("tblSupplierReturnItem").Select("ProductID=" & drLnProd("ProductID"))(0)
                        dr.ItemArray = drLnProd.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(drLnProd.ItemArray, LoadOption.Upsert)
                    End If
                End If
            Next
            For Each drLnProd As DataRow In drus
                If Convert.ToBoolean(drLnProd("bTrackable")) Then
                    If ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & drLnProd("TrackableItemID")).Length > 0 Then
                        Dim dr As DataRow = ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & drLnProd("TrackableItemID"))(0)
                        dr.ItemArray = drLnProd.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(drLnProd.ItemArray, LoadOption.Upsert)
                    End If
                Else
                    If ds.Tables("tblSupplierReturnItem").Select("ProductID=" & drLnProd("ProductID")).Length > 0 Then
                        Dim dr As DataRow = ds.Tables("tblSupplierReturnItem").Select("ProductID=" & drLnProd("ProductID"))(0)
                        dr.ItemArray = drLnProd.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(drLnProd.ItemArray, LoadOption.Upsert)
                    End If
                End If
            Next
            For Each drLnProd As DataRow In druts
                If Convert.ToBoolean(drLnProd("bTrackable")) Then
                    If ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & drLnProd("TrackableItemID")).Length > 0 Then
                        Dim dr As DataRow = ds.Tables("tblSupplierReturnItem").Select("TrackableItemID=" & drLnProd("TrackableItemID"))(0)
                        dr.ItemArray = drLnProd.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(drLnProd.ItemArray, LoadOption.Upsert)
                    End If
                Else
                    If ds.Tables("tblSupplierReturnItem").Select("ProductID=" & drLnProd("ProductID")).Length > 0 Then
                        Dim dr As DataRow = ds.Tables("tblSupplierReturnItem").Select("ProductID=" & drLnProd("ProductID"))(0)
                        dr.ItemArray = drLnProd.ItemArray
                    Else
                        ds.Tables("tblSupplierReturnItem").LoadDataRow(drLnProd.ItemArray, LoadOption.Upsert)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' TrFormatID depends only on whether txtTrackableNumber has text (-1 if empty, 0 if not), not
    ''' on cmbTrackableFormat. A scanned product code leaves the barcode and trackable number empty.
    ''' A scanned barcode is used together with the typed product code. A scanned trackable number
    ''' forces format 0.
    ''' </summary>
    Private Sub Search()
        Try
            Dim dt As DataTable = mdsMain.Tables("tblSupplierReturnDetail")

            Dim TrFormatID As Integer = IIf(txtTrackableNumber.Text.Trim = "", -1, 0)
            Dim strBarCode As String = ""
            Dim strTrackableNumber As String = ""
            Dim strProductCode As String = ""
            If mstrProductCode = "" Then
                strProductCode = Trim(tbxProductCode.Text)

                If mstrBarcode = "" Then
                    strBarCode = tbxBarCode.Text

                    If mstrTrackableNumber = "" Then
                        strTrackableNumber = txtTrackableNumber.Text
                    Else
                        strTrackableNumber = mstrTrackableNumber
                        TrFormatID = 0
                    End If
                Else
                    strBarCode = mstrBarcode
                End If

            Else

                strProductCode = mstrProductCode

            End If
            ' The all-products search sends empty text filters, format -1 and location 0, but
            ' still passes the Selected Only state.
            If cbxAllProducts.Checked Then

                MergeProductSearch(mdsMain, SupplierReturnID, cSession.LogedInSiteID, SupplierID, "", "", "", 0, -1, "", cbxSelectedOnly.Checked, 0)
            Else
                ' cmbLocation.SelectedValue is an Object and is converted to Integer implicitly.
                MergeProductSearch(mdsMain, SupplierReturnID, cSession.LogedInSiteID, SupplierID, Trim(tbxProductName.Text), strProductCode, strBarCode, 0, TrFormatID, strTrackableNumber, cbxSelectedOnly.Checked, cmbLocation.SelectedValue)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Changes only what the bound views show; hidden rows stay in the tables and still count for
    ''' OK and for merging.
    ''' </summary>
    Private Sub ApplyLocalFilter()
        Try

            If cbxSelectedOnly.Checked Then
                mdsMain.Tables("tblSupplierReturnDetail").DefaultView.RowFilter = "Quantity > 0"
                mdsMain.Tables("tblSupplierReturnItem").DefaultView.RowFilter = "bReturned=1"
            Else
                mdsMain.Tables("tblSupplierReturnDetail").DefaultView.RowFilter = ""
                mdsMain.Tables("tblSupplierReturnItem").DefaultView.RowFilter = ""
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region "Scanning"
    ''' <summary>
    ''' Tries the barcode lookup, then the product code lookup, then the server's trackable lookup,
    ''' and the first match sets its field. The barcode and product code branches set only their own
    ''' field. The trackable branch clears the other two, and no match clears all three.
    ''' </summary>
    Private Sub ScanItem()
        Try
            If txtScanItem.Text.Trim = "" Then Exit Sub

            If ScanProductByBarcode(txtScanItem.Text.Trim) Then
                mstrBarcode = txtScanItem.Text.Trim
            ElseIf SearchProductByProductCode(txtScanItem.Text.Trim) Then
                mstrProductCode = txtScanItem.Text.Trim
            ElseIf ScanItemByTrackableNumber(txtScanItem.Text.Trim) Then
                mstrBarcode = ""
                mstrProductCode = ""
                mstrTrackableNumber = txtScanItem.Text.Trim
            Else
                mstrBarcode = ""
                mstrTrackableNumber = ""
                mstrProductCode = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Takes the first lookup row whose Barcode equals the text and records its ProductID.
    ''' Returning Nothing from a Boolean function yields False. If the text makes the filter
    ''' expression invalid, the error is shown and False is returned.
    ''' </summary>
    Private Function ScanProductByBarcode(ByVal strScanText As String) As Boolean
        Try
            If mdsLookups.Tables("tblProductBarcode").Select("Barcode='" & strScanText & "'").Length > 0 Then
                Dim drBC As DataRow = mdsLookups.Tables("tblProductBarcode").Select("Barcode='" & strScanText & "'")(0)
                miProductID = drBC("ProductID")
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Asks the server for trackable items matching the text, and the first row gives miProductID.
    ''' Every status found returns True. A Reserved item also records its TrackableItemID, so
    ''' SetScannedItemQty targets that exact item. If an exception occurs, the function ends without
    ''' a Return and yields False.
    ''' </summary>
    Private Function ScanItemByTrackableNumber(ByVal strScanText As String) As Boolean
        Try
            Dim strSearch As String = ""
            For Each drTF As DataRow In mdsLookups.Tables("tblTrackableFormat").Rows
                If strSearch = "" Then
                    strSearch = "Format" & drTF("TrackableFormatID") & "='" & strScanText & "'"
                Else
                    strSearch = strSearch & " OR " & "Format" & drTF("TrackableFormatID") & "='" & strScanText & "'"
                End If
            Next


            Dim dsMergeData As New DataSet
            dsMergeData.Merge(Common.oWS.TrackableItemList(strScanText, cSession.DealerCode))
            If dsMergeData.Tables("tblTrackableItem").Rows.Count > 0 Then
                Dim dr As DataRow = dsMergeData.Tables("tblTrackableItem").Rows(0)
                Dim ItemStatusID As Object = dr("ItemStatusID")
                miProductID = dr("ProductID")
                If ItemStatusID = enumTrackableItemStatus.InStock Then
                    Return True
                ElseIf ItemStatusID = enumTrackableItemStatus.Reserved Then
                    miTrackableItemID = dr("TrackableItemID")
                    Return True
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Finds the item row by TrackableItemID when it is known, otherwise the first row for the
    ''' scanned ProductID, then marks one unit as returned. If no row matches, nothing changes.
    ''' </summary>
    Private Sub SetScannedItemQty()
        Try
            Dim strSearch As String

            If miTrackableItemID <> -1 Then
                strSearch = "TrackableItemID=" & miTrackableItemID
            Else
                strSearch = "ProductID=" & miProductID
            End If

            If mdsMain.Tables("tblSupplierReturnItem").Select(strSearch).Length > 0 Then
                Dim drI As DataRow = mdsMain.Tables("tblSupplierReturnItem").Select(strSearch)(0)
                Dim drD As DataRow
                ' A trackable scan adds one unit and its price to the detail row, fixes the item
                ' at 1 returned with an empty pool, and links the item to that detail row's
                ' SupplierReturnDetailID.
                If drI("bTrackable") Then

                    drD = mdsMain.Tables("tblSupplierReturnDetail").Select("ProductID=" & drI("ProductID"))(0)
                    drD("Quantity") = IIf(IsDBNull(drD("Quantity")), 0, drD("Quantity")) + 1
                    drD("Value") = IIf(IsDBNull(drD("Value")), 0, drD("Value")) + drI("ProductPrice")

                    drI("bReturned") = 1
                    drI("Quantity") = 1
                    drI("QtyInReturnPool") = 0
                    drI("Total") = drI("ProductPrice")
                    drI("SupplierReturnDetailID") = drD("SupplierReturnDetailID")


                ElseIf Not drI("bTrackable") Then

                    drD = mdsMain.Tables("tblSupplierReturnDetail").Select("ProductID=" & drI("ProductID"))(0)
                    ' A non-trackable scan acts only while the item's Quantity is 0. For example,
                    ' pool 5 becomes 4, with Quantity 1 and Total equal to the price. The detail
                    ' Value is set to one price rather than added to. A second scan of the same
                    ' product changes nothing.
                    If drI("Quantity") = 0 Then
                        drD("Quantity") = IIf(IsDBNull(drD("Quantity")), 0, drD("Quantity")) + 1
                        drD("Value") = drI("ProductPrice")

                        drI("bReturned") = 1
                        drI("Quantity") = 1
                        drI("QtyInReturnPool") = drI("QtyInReturnPool") - 1
                        drI("Total") = drI("ProductPrice")

                    End If
                End If
            End If
            dgvItems.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Resets every scan field, so the next Search reads only the text boxes and SetScannedItemQty
    ''' no longer targets the last scanned item.
    ''' </summary>
    Private Sub ClearScannedValues()
        Try
            mstrBarcode = ""
            mstrTrackableNumber = ""
            mstrProductCode = ""
            miProductID = -1
            miTrackableItemID = -1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "KillWhenCompleted"
    ''' <summary>
    ''' Walks the given control's children, recursing into Panels. Text boxes become read-only and
    ''' check boxes, combo boxes and buttons are disabled. GetType Is matches exact types only, so
    ''' controls derived from these types are left alone.
    ''' </summary>
    Private Sub DisableFormForCompletedStatus(ByRef OwnerCTRL As Windows.Forms.Control)
        Try
            dgvItems.ReadOnly = True

            For Each ctrl As Control In OwnerCTRL.Controls
                If ctrl.GetType Is GetType(TextBox) Then
                    CType(ctrl, TextBox).ReadOnly = True
                ElseIf ctrl.GetType Is GetType(CheckBox) Then
                    CType(ctrl, CheckBox).Enabled = False
                ElseIf ctrl.GetType Is GetType(ComboBox) Then
                    CType(ctrl, ComboBox).Enabled = False
                ElseIf ctrl.GetType Is GetType(Button) Then
                    CType(ctrl, Button).Enabled = False
                ElseIf ctrl.GetType Is GetType(Panel) Then
                    DisableFormForCompletedStatus(ctrl)
                End If
            Next


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Sets the owner first so it works before Load has run. Returns 1 for a barcode or product
    ''' code match, 2 for a trackable number match, 0 for no match, and -1 for an exception that the
    ''' lookup functions do not catch themselves. The fields it sets are kept for a later
    ''' ScanItemFromOutSide call.
    ''' </summary>
    Public Function CheckScanTest(mstrSearchText As String) As Integer
        Try
            ofrmOwner = CType(Me.CalritroOwner, callarel.frmSupplierReturnNote)
            If ScanProductByBarcode(mstrSearchText) = True Then
                mstrBarcode = mstrSearchText
                Return 1
            ElseIf SearchProductByProductCode(mstrSearchText) Then
                mstrProductCode = mstrSearchText
                Return 1
            ElseIf ScanItemByTrackableNumber(mstrSearchText) Then
                mstrBarcode = ""
                mstrTrackableNumber = mstrSearchText
                Return 2
            Else
                mstrBarcode = ""
                mstrTrackableNumber = ""
                Return 0
            End If


        Catch ex As Exception
            Return -1
        End Try
    End Function

#Region "One Scan for RA Note"
    ''' <summary>
    ''' Uses the scan fields left by CheckScanTest or ScanItem. Unlike the Enter key handler, it
    ''' neither rebinds the grids nor re-applies the local filter.
    ''' </summary>
    Public Sub ScanItemFromOutSide()
        Try
            Search()
            SetScannedItemQty()
            ClearScannedValues()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Works like the barcode lookup but matches tblProduct.ProductCode. A Nothing return gives
    ''' False on no match or on an error.
    ''' </summary>
    Private Function SearchProductByProductCode(ByVal strScanText As String) As Boolean
        Try
            If mdsLookups.Tables("tblProduct").Select("ProductCode='" & strScanText & "'").Length > 0 Then
                Dim drBC As DataRow = mdsLookups.Tables("tblProduct").Select("ProductCode='" & strScanText & "'")(0)
                miProductID = drBC("ProductID")
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function
 
End Class
