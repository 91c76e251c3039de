' Lets the user pick extra products from the supplier's catalogue and append them to the goods
' received list that the calling form owns. On load, the category list is fetched and bound, and
' then a first search loads the results into the grid. Each ticked checkbox is written into the
' bound table at once, so the local filter and the OK handler can find ticked rows by selecting on
' bActionSelect. OK refuses any product already in the caller's list. Otherwise it adds each
' ticked product as a zero-quantity row flagged as not on the purchase order, taking a temporary
' detail ID from the owner form's counter.
Option Compare Text
Imports Calritro.View.Common
Public Class frmProductSearchForGRN

#Region " Declarations "

    ''' <summary>
    ''' Replaced on every search, so any ticks in Table1 are lost when a new search runs.
    ''' </summary>
    Private mdsMain As DataSet      'the working data used throughout the form
    Private mdsMainCopy As DataSet
    Private mdsLookups As DataSet
    ''' <summary>
    ''' Holds the caller's DataSet. Rows added in btnOK_Click go into the caller's own
    ''' tblProductList, so they are visible there after this form closes.
    ''' </summary>
    Private mdsReceivedProducts As DataSet

    Private miPurchaseOrderID As Integer
    Private miGRNID As Integer
    Private miSupplierID As Integer
    Private msSupplier As String
#End Region

#Region " Event Handlers "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' PopulateLookups runs before Search so that the category combo is already bound and set to
    ''' its "All" entry when Search reads its value.
    ''' </summary>
    Private Sub frmPurchaseOrderDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PopulateLookups()
            lblSupplier.Text = msSupplier
            lblSupplier.Tag = miSupplierID
            Search()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
    End Sub
    Private Sub chkShowSelectedProductsOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowSelectedProductsOnly.CheckedChanged
        Try
            ApplyLocalFilter()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Any duplicate stops OK here and keeps the form open. If ValidateSelectedItems
            ' throws, it reports the error and returns the default False, which also stops here.
            If Not ValidateSelectedItems() Then Exit Sub
            Dim rows() As DataRow
            ' Finds ticked rows even when the grid shows a filtered view, because Select works on
            ' the table and not on the view.
            rows = mdsMain.Tables("Table1").Select("bActionSelect = 1")
            If rows.Length > 0 Then
                For i As Integer = 0 To rows.Length - 1
                    Dim dr As DataRow = mdsReceivedProducts.Tables("tblProductList").NewRow
                    With dr
                        ' The temporary detail ID comes from whichever of the two known owner
                        ' types opened this form. With any other owner, the column is left at its
                        ' default.
                        If TypeOf SalestarOwner Is frmGRN Then
                            .Item("PurchaseOrderDetailID") = (CType(SalestarOwner, frmGRN).TempNewPODID)
                        ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                            .Item("PurchaseOrderDetailID") = (CType(SalestarOwner, frmReceiveAdvance).TempNewPODID)
                        End If

                        .Item("OrderQuantity") = 0
                        .Item("ProductPrice") = rows(i).Item("ProductPrice")
                        .Item("ProductID") = rows(i).Item("ProductID")
                        ' The search result's Description is stored as the received list's
                        ' ProductName.
                        .Item("ProductName") = rows(i).Item("Description")
                        .Item("ProductCode") = rows(i).Item("ProductCode")
                        .Item("ProductCategoryID") = rows(i).Item("ProductCategoryID")
                        .Item("ProductClassID") = rows(i).Item("ProductClassID")
                        .Item("ProductCategory") = rows(i).Item("ProductCategory")
                        .Item("ProductClass") = rows(i).Item("ProductClass")
                        .Item("bTrackable") = rows(i).Item("bTrackable")
                        .Item("SupplierProductCode") = rows(i).Item("SupplierProductCode")
                        .Item("SupplierID") = rows(i).Item("SupplierID")
                        .Item("Manufacturer") = rows(i).Item("Manufacturer")
                        .Item("Total") = 0
                        .Item("QTYReceived") = 0
                        .Item("QTYRejected") = 0
                        .Item("QTYDisregarded") = 0
                        .Item("PriceReceived") = 0
                        .Item("QTYOutStanding") = 0
                        .Item("TotalFromThisGRN") = 0
                        .Item("ReceivedQTYFromThisGRN") = 0
                        .Item("RemovedQtyFromThisGRN") = 0
                        .Item("ReceivedPriceFormThisGRN") = 0
                        .Item("TotalReceived") = 0
                        .Item("TotalRejected") = 0
                        .Item("TotalDisregarded") = 0
                        ' Marks the row as a product added during receiving rather than one
                        ' ordered on the purchase order; every quantity and total above starts at
                        ' zero.
                        .Item("bNotInPO") = 1


                        .Item("TaxRate") = rows(i).Item("TaxRate")
                        .Item("TaxGroupID") = rows(i).Item("TaxGroupID")
                        .Item("ProductTypeID") = rows(i).Item("ProductTypeID")

                    End With
                    mdsReceivedProducts.Tables("tblProductList").Rows.Add(dr)

                    ' The owner's counter is decremented after each row so that each added row
                    ' gets its own ID. For example, if the counter is -1, two ticked rows get -1
                    ' and -2, and the counter is left at -3.
                    If TypeOf SalestarOwner Is frmGRN Then
                        CType(SalestarOwner, frmGRN).TempNewPODID -= 1
                    ElseIf TypeOf SalestarOwner Is frmReceiveAdvance Then
                        CType(SalestarOwner, frmReceiveAdvance).TempNewPODID -= 1
                    End If
                Next
            End If
            ' The form closes even when nothing was ticked; in that case nothing is added.
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub
    Private Sub dgvDetails_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try
            If Not dgvDetails.DataSource Is Nothing Then
                Select Case dgvDetails.Columns(e.ColumnIndex).Name
                    Case "bActionSelect"
                        ' Copies the checkbox's pending edited state into the cell straight away,
                        ' so the bound row's bActionSelect changes on the click rather than when
                        ' the cell leaves edit mode. This lets the local filter and OK see the
                        ' tick immediately.
                        dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue
                        ' Accepting changes marks the edited rows as unchanged in the bound table.
                        CType(dgvDetails.DataSource, DataView).Table.AcceptChanges()
                        ' Runs the sorted handler only to reapply the editable-cell colouring
                        ' after the value change.
                        dgvDetails_Sorted(Nothing, Nothing)
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sorting rebuilds the row order, so the editable colouring is applied again.
    ''' </summary>
    Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted
        mCommon.GridStylingSetEditableColor(Me.dgvDetails)
    End Sub
#End Region

    ''' <summary>
    ''' Only stores the arguments. The lookups and the first search wait until Load, once the
    ''' controls exist.
    ''' </summary>
    Public Sub New(ByRef dsReceivedProducts As DataSet, ByVal POID As Integer, ByVal iGRNID As Integer, iSupplierID As Integer, strSuppler As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        mdsReceivedProducts = dsReceivedProducts
        miPurchaseOrderID = POID
        miGRNID = iGRNID
        miSupplierID = iSupplierID
        msSupplier = strSuppler
    End Sub

#Region " Populating controls with lookup lists "

    Private Sub PopulateLookups()
        'does the actual population of the lookup list
        Try
            mdsLookups = New DataSet
            Dim bytes() As Byte
            Dim iActualSize As Integer

            ' The service returns the category list as compressed bytes, which DecompressDataSet
            ' turns back into a DataSet containing tblProductCategory.
            bytes = oWS.ProductCategoryTangibleListByte(miSupplierID, cSession.LogedInCountryID, 0, cSession.DealerCode)
            mdsLookups = mCommon.DecompressDataSet(bytes, iActualSize)
            ' Puts an "All" entry with ID 0 at the top of the list. Search sends category 0 when
            ' its criteria are ignored, so choosing this entry leaves the category unfiltered.
            Dim dr As DataRow = mdsLookups.Tables("tblProductCategory").NewRow
            dr.Item("ProductCategoryID") = 0
            dr.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            mdsLookups.Tables("tblProductCategory").Rows.InsertAt(dr, 0)
            With cmbPCategory
                .DataSource = mdsLookups.Tables("tblProductCategory").DefaultView
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
            End With
            cmbPCategory.SelectedIndex = 0

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

#End Region

#Region " Grid Initialize and Draw "

    ''' <summary>
    ''' Clears both rows and columns, so binding a new DataSource afterwards regenerates the columns
    ''' from the new table's schema. Search therefore calls this between unbinding and rebinding.
    ''' </summary>
    Private Sub GridInitialize()
        'sets up the grid layout
        Try
            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()
            mCommon.GridStyling(dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = False
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.RowHeadersVisible = True
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    Private Sub GridDraw()
        Try
            Dim ndgvColumnHeaderStyle As New DataGridViewCellStyle
            ' Each header style is a clone of the grid's default, so changing its alignment does
            ' not alter the shared default style.
            ndgvColumnHeaderStyle = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            ndgvColumnHeaderStyle.Alignment = DataGridViewContentAlignment.TopLeft

            Dim ndgvColumnHeaderStyleRight As New DataGridViewCellStyle
            ndgvColumnHeaderStyleRight = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            ndgvColumnHeaderStyleRight.Alignment = DataGridViewContentAlignment.TopRight

            Dim ndgvColumnHeaderStyleCenter As New DataGridViewCellStyle
            ndgvColumnHeaderStyleCenter = dgvDetails.ColumnHeadersDefaultCellStyle.Clone
            ndgvColumnHeaderStyleCenter.Alignment = DataGridViewContentAlignment.TopCenter

            Dim ndgvCellStyleDouble As New DataGridViewCellStyle
            ndgvCellStyleDouble = dgvDetails.DefaultCellStyle.Clone
            ndgvCellStyleDouble.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Only four columns are shown: the checkbox, product code, supplier product code and
            ' description. Every other column from the result set stays bound, so btnOK_Click can
            ' still read it, but is hidden.
            For Each c As DataGridViewColumn In dgvDetails.Columns
                Select Case c.Name
                    Case "bActionSelect"
                        With CType(dgvDetails.Columns("bActionSelect"), DataGridViewCheckBoxColumn)
                            .Width = 50
                            .HeaderText = ""
                            .ReadOnly = False
                            .HeaderCell.Style = ndgvColumnHeaderStyleCenter
                        End With
                    Case "ProductCode"
                        c.Width = 150
                        c.HeaderText = "Product Code"
                        c.ReadOnly = True
                        c.HeaderCell.Style = ndgvColumnHeaderStyle
                    Case "SupplierProductCode"
                        c.Width = 150
                        c.HeaderText = "Supplier Product Code"
                        c.ReadOnly = True
                        c.HeaderCell.Style = ndgvColumnHeaderStyle
                    Case "Description"
                        c.Width = 425
                        c.HeaderText = "Description"
                        c.ReadOnly = True
                        c.HeaderCell.Style = ndgvColumnHeaderStyle
                    Case Else
                        c.Visible = False
                End Select
            Next
            ' The display order is set after the loop, and the checkbox column is frozen so that
            ' it stays visible when the grid scrolls horizontally.
            dgvDetails.Columns("bActionSelect").DisplayIndex = 0
            dgvDetails.Columns("bActionSelect").Frozen = True
            dgvDetails.Columns("ProductCode").DisplayIndex = 1
            dgvDetails.Columns("SupplierProductCode").DisplayIndex = 2
            dgvDetails.Columns("Description").DisplayIndex = 3
            mCommon.GridStylingSetEditableColor(Me.dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs the same service search with caller-supplied criteria and replaces mdsMain. It does not
    ''' rebind or redraw the grid.
    ''' </summary>
    Protected Sub MergeProductSearch(ByVal PurchaseOrderID As Integer, ByVal SupplierID As Integer, ByVal Name As String, ByVal ProductCode As String, ByVal BarCode As String, ByVal ProductCategoryID As Integer, ByVal SupplierProductCode As String)
        Try
            Cursor.Current = Cursors.WaitCursor
            mdsMain = oWS.GRNDetailProductSearch(PurchaseOrderID, SupplierID, Name, ProductCode, BarCode, ProductCategoryID, SupplierProductCode, cSession.DealerCode)
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when no ticked product's ProductID is already in the caller's tblProductList;
    ''' matching is by ProductID only. All clashes are gathered into one message. For example,
    ''' ticked codes A1 and B2 that are both present give "Item(s) A1, B2 already exist in the GRN".
    ''' </summary>
    Private Function ValidateSelectedItems() As Boolean
        Try
            Dim bValid As Boolean = True
            Dim strError As String = ""
            Dim rows() As DataRow
            rows = mdsMain.Tables("Table1").Select("bActionSelect = 1")
            If rows.Length > 0 Then
                For i As Integer = 0 To rows.Length - 1
                    ' The ProductID is joined unquoted into the filter expression, so the
                    ' expression depends on it being numeric.
                    If mdsReceivedProducts.Tables("tblProductList").Select("ProductID=" & rows(i).Item("ProductID")).Length > 0 Then
                        bValid = False
                        If strError.Trim = "" Then
                            strError = rows(i).Item("ProductCode")
                        Else
                            strError = strError & ", " & rows(i).Item("ProductCode")
                        End If
                    End If
                Next
            End If
            If Not bValid Then
                mCommon.MsgBox("Item(s) " & strError & " already exist in the GRN", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
            End If
            ValidateSelectedItems = bValid
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Function

#Region " Search Functions "

    Private Sub Search()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim SupplierProductCode As String = ""

            ' With the checkbox ticked, every text criterion is sent empty and the category is
            ' sent as 0. The typed values are ignored, while the purchase order and supplier still
            ' restrict the search.
            If chkIgnoreSearchCriteria.Checked Then
                'with search on empty params to return ALL
                mdsMain = oWS.GRNDetailProductSearch(miPurchaseOrderID, miSupplierID, "", "", "", 0, "", cSession.DealerCode)
            Else
                ' A category value that is not numeric, such as Nothing before the combo is bound,
                ' is sent as 0.
                mdsMain = oWS.GRNDetailProductSearch(miPurchaseOrderID, miSupplierID, txtPName.Text.Trim, txtPCode.Text.Trim, txtPBarcode.Text.Trim, CInt(IIf(IsNumeric(cmbPCategory.SelectedValue), cmbPCategory.SelectedValue, 0)), txtSupplierProductCode.Text.Trim, cSession.DealerCode)
            End If
            ' The grid is unbound before GridInitialize clears its columns, and then bound to the
            ' new table's view before GridDraw styles the regenerated columns. The new view starts
            ' unfiltered; the selected-only filter is applied only when that checkbox changes.
            dgvDetails.DataSource = Nothing
            GridInitialize()
            dgvDetails.DataSource = mdsMain.Tables("Table1").DefaultView
            GridDraw()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region
#Region " Local Filtering "

    ''' <summary>
    ''' Filters the DefaultView that the grid is bound to, so the grid updates locally without
    ''' another service call.
    ''' </summary>
    Private Sub ApplyLocalFilter()
        Try
            If chkShowSelectedProductsOnly.Checked Then
                mdsMain.Tables("Table1").DefaultView.RowFilter = "bActionSelect = 1"
            Else
                mdsMain.Tables("Table1").DefaultView.RowFilter = ""
            End If
            ' The visible rows have changed, so the editable colouring is applied again.
            mCommon.GridStylingSetEditableColor(Me.dgvDetails)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

#End Region

End Class
