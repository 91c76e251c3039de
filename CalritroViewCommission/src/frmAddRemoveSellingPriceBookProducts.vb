' Lets the user add products to and remove products from one selling price book, acting as the
' view that a presenter drives. The presenter pushes product lists into the two "ViewList"
' properties, and each setter rebuilds a DataTable in the shared DataSet mDS and binds it to one
' grid: products already in the book, or products not in it. The presenter reads back the filter
' values from the combos, text boxes and check boxes, and reads the ticked product IDs through
' AddedProductList and RemovedProductList. Button and link clicks only hand control to the
' presenter or toggle ticks. On load, Initialize must run before the presenter's OnFormLoad so the
' grid columns exist before any data is bound.
Imports Calritro.View.PriceBook
Imports Calritro.View.Common
Imports Calritro.View.Presenter.PriceBook

Public Class frmAddRemoveSellingPriceBookProducts
    Inherits frmBase
    Implements IAddRemoveSellingPriceBookProductsView

    ''' <summary>
    ''' Created on first use by the Presenter property, which passes this form to it as the view.
    ''' </summary>
    Private objPresenter As AddRemoveSellingPriceBookProductsPresenter = Nothing
    ''' <summary>
    ''' Reference lists held only so the presenter can get and set them through the matching
    ''' LookUpList properties. The filter combos are filled separately through the ViewList
    ''' properties.
    ''' </summary>
    Private mProductDepartmentLookUpList As List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) = Nothing
    Private mProductCategoryLookUpList As List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) = Nothing
    Private mProductSupplierLookUpList As List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) = Nothing
    ''' <summary>
    ''' Search results are stored and returned as given. They are kept apart from the grid tables in
    ''' mDS, which are what AddedProductList, RemovedProductList and the ViewList getters read.
    ''' </summary>
    Private mProductsInPriceBookSearchList As List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure) = Nothing
    Private mProductsNotInPriceBookSearchList As List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure) = Nothing
    ''' <summary>
    ''' Reset to False by Initialize and afterwards changed only by whoever sets IsProductsSaved.
    ''' </summary>
    Private mIsProductsSaved As Boolean
    ''' <summary>
    ''' Only the first entry is ever used: its value becomes the price book label and its key
    ''' becomes PriceBookID.
    ''' </summary>
    Private mPriceBook As Dictionary(Of Integer, String) = Nothing
    Private mPriceBookCategory As Dictionary(Of Integer, String) = Nothing
    ''' <summary>
    ''' Nothing here is Date.MinValue, which Initialize treats as "no effective date" and leaves out
    ''' of the header.
    ''' </summary>
    Private mEffectiveFrom As DateTime = Nothing
    ''' <summary>
    ''' Holds at most one table per grid, named by the two constants below. GenerateGridDataSource
    ''' removes and recreates a table each time its grid is reloaded.
    ''' </summary>
    Private mDS As New DataSet()
    Private Const cProductsInTable As String = "ProductsInPriceBook"
    Private Const cProductsNotInTable As String = "ProductsNotInPriceBook"
    ''' <summary>
    ''' Codes passed to Presenter.OnSearch so it knows which panel's Search button was pressed: 1
    ''' for the not-in panel, 2 for the in panel.
    ''' </summary>
    Private Const cFromProductNotIn As Integer = 1
    Private Const cFromProductsIn As Integer = 2
    ''' <summary>
    ''' bLoaded becomes True at the end of Initialize. bInvalidCheck is True only while
    ''' ProductsAddRemove moves the current cell.
    ''' </summary>
    Private bLoaded As Boolean = False
    Private bInvalidFocus As Boolean = False
    Private bInvalidCheck As Boolean = False
    ''' <summary>
    ''' Last product ID read by the SelectedProductID getter.
    ''' </summary>
    Private mSelectedProductID As Integer

    Private Property Presenter() As Calritro.View.Presenter.PriceBook.AddRemoveSellingPriceBookProductsPresenter
        Get
            If objPresenter Is Nothing Then objPresenter = New AddRemoveSellingPriceBookProductsPresenter(Me)
            Return objPresenter
        End Get
        Set(ByVal Value As Calritro.View.Presenter.PriceBook.AddRemoveSellingPriceBookProductsPresenter)
            objPresenter = Value
        End Set
    End Property

#Region "Private Methods"
    ''' <summary>
    ''' Rebuilds a grid's columns in a fixed order: ProductID, IsSelect (check box), ProductName.
    ''' Other code depends on this order by index. SelectedProductID reads Cells(0), and
    ''' SelectUnselectAll uses Cells(1) and Cells(2), so reordering these columns breaks both.
    ''' </summary>
    Private Sub CreateGridColumns(ByRef dgvDetails As DataGridView)
        Try
            dgvDetails.Columns.Clear()
            ' Without this, binding the DataTable would add its own copies of the three columns
            ' next to the ones defined below.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.RowHeadersVisible = False
            ' With single-cell selection and no multi-select, at most one cell is selected, which
            ' the SelectedProductID getter depends on.
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.ColumnHeadersVisible = False
            dgvDetails.AllowUserToResizeColumns = False
            With dgvDetails.Columns
                .Add(AddDataGridViewColumn("", "ProductID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                .Add(AddDataGridViewColumn("", "IsSelect", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.CheckBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing, False))
                .Add(AddDataGridViewColumn("", "ProductName", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            End With
            ' Name column takes all the width left after the check box column, so the grid fills
            ' its panel.
            dgvDetails.Columns("ProductName").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            GridStyling(dgvDetails)
        Catch ex As Exception
            ' Exceptions go back to the calling event handler, which shows them in a message box.
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the header label and both grids and sets the default filter and saved state. Called
    ''' from the Load handler before the presenter loads data, because the columns created here must
    ''' exist before the ViewList setters bind tables.
    ''' </summary>
    Private Sub Initialize()
        Try
            Dim strHeader As String = String.Empty
            ' Fifteen spaces, used below as the gap between the category part and the
            ' effective-date part of the header.
            Dim strPadLeft As String = String.Empty.PadLeft(15)
            lblHeader.Text = String.Empty
            ' ElementAtOrDefault(0) takes the first dictionary value, or Nothing when the
            ' dictionary is empty.
            If Not Me.PriceBook Is Nothing Then lblPriceBook.Text = Me.PriceBook.Values.ElementAtOrDefault(0)
            If Not Me.PriceBookCategory Is Nothing AndAlso _
              Not Me.PriceBookCategory.Values.ElementAtOrDefault(0) Is Nothing Then
                ' Builds "<translated Category>:  <name>", where ":".PadRight(3) adds a colon and
                ' two spaces. For a category value " Retail ", with the label translated as
                ' "Category", this gives "Category:  Retail".
                strHeader = String.Concat(TranslateText("Category", ""), ":".PadRight(3), Me.PriceBookCategory.Values.ElementAtOrDefault(0).Trim())
            End If
            ' An unset date (Date.MinValue) is skipped, so the header may show the category alone,
            ' the date alone, both, or nothing.
            If Me.EffectiveFrom > Date.MinValue Then
                If strHeader.Trim.Length > 0 Then
                    ' Joining the header with an empty string using the 15-space separator appends
                    ' those 15 spaces. The date part therefore follows the category part after a
                    ' wide gap; when there is no category part, no gap is added.
                    strHeader = String.Join(strPadLeft, New String() {strHeader, String.Empty})
                End If
                ' The "dd MMM yyyy" format gives a two-digit day, the abbreviated month name and a
                ' four-digit year; the time of day is dropped through .Date.
                strHeader = String.Concat(strHeader, TranslateText("Effective From", ""), ":".PadRight(3), Me.EffectiveFrom.Date.ToString("dd MMM yyyy"))
            End If
            lblHeader.Text = strHeader
            CreateGridColumns(dgvProductsNotInPriceBook)
            CreateGridColumns(dgvProductsInPriceBook)
            ' Both "only active" filters start ticked; the presenter reads them through the
            ' IsProducts...OnlyActiveFiler properties.
            chkProductsNotInPriceBookOnlyActive.Checked = True
            chkProductsInPriceBookOnlyActive.Checked = True
            IsProductsSaved = False
            bLoaded = True
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Ticks or unticks every row of a grid; an empty or Nothing grid is left as is. For each row,
    ''' the current cell is first moved to that row's check box cell (index 1) and then the value is
    ''' written. Afterwards the current cell goes to row 0's name cell (index 2), so focus ends on a
    ''' product name rather than a check box.
    ''' </summary>
    Private Sub SelectUnselectAll(ByRef dgv As DataGridView, ByVal bIsSelect As Boolean)
        Try
            If Not Nothing Is dgv Then
                If Not dgv.Rows.Count <= 0 Then
                    Dim iCount As Integer
                    For iCount = 0 To dgv.Rows.Count - 1
                        dgv.CurrentCell = dgv.Rows(iCount).Cells(1)
                        ' The value goes to the IsSelect column that GenerateGridDataSource built
                        ' in the bound table, which GetAddedProductList and GetRemovedProductList
                        ' later query with "IsSelect=True".
                        dgv.Rows(iCount).Cells("IsSelect").Value = bIsSelect
                    Next iCount
                    dgv.CurrentCell = dgv.Rows(0).Cells(2)
                End If
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after an add, remove or in-book search, and puts the in-book grid's current cell on the
    ''' first row's product name. bInvalidCheck is True only while this runs, and the Finally block
    ''' clears it even if moving the cell throws.
    ''' </summary>
    Private Sub ProductsAddRemove()
        Try
            bInvalidCheck = True
            If dgvProductsInPriceBook.Rows.Count > 0 Then
                ' Clearing the current cell first forces a real change of the current cell, even
                ' when row 0's name cell was already current.
                dgvProductsInPriceBook.CurrentCell = Nothing
                dgvProductsInPriceBook.CurrentCell = dgvProductsInPriceBook.Rows(0).Cells("ProductName")
            End If
        Catch ex As Exception
            Throw (ex)
        Finally
            bInvalidCheck = False
        End Try
    End Sub
#End Region


#Region "Private Operations"

    ''' <summary>
    ''' Turns one grid table back into a list for the presenter. Each item carries only ProductID;
    ''' ProductName and any other fields are left at their defaults. Returns Nothing, not an empty
    ''' list, when the table is missing or has no rows.
    ''' </summary>
    Private Function SellingPriceBookProductList(ByVal dtName As String) As List(Of wsPriceBookAPI.SellingPriceBookStructure)
        Try
            If Not mDS.Tables.Contains(dtName) Then Return Nothing
            Dim dt As DataTable = mDS.Tables(dtName)
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return Nothing
            Dim lList As New List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure)
            Dim Params As Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure = Nothing
            Dim row As DataRow
            For Each row In dt.Rows
                Params = New Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure
                ' A DBNull ProductID becomes 0 rather than throwing.
                Params.ProductID = CInt(IIf(IsDBNull(row("ProductID")), 0, row("ProductID")))
                lList.Add(Params)
            Next
            Return lList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Interface Implementation"
    ''' <summary>
    ''' Replaces the named table in mDS with one built from lData and returns it for binding. Every
    ''' row gets IsSelect = bIsSelect, and the view is sorted by ProductName. For example, a list of
    ''' three products with bIsSelect False gives a three-row table with all boxes unticked. A
    ''' Nothing or empty list removes the table and returns Nothing, so the grid it is assigned to
    ''' becomes empty.
    ''' </summary>
    Public Function GenerateGridDataSource(ByVal lData As List(Of wsPriceBookAPI.SellingPriceBookStructure), ByVal strTable As String, ByVal bIsSelect As Boolean) As DataTable Implements PriceBook.IAddRemoveSellingPriceBookProductsView.GenerateGridDataSource
        Try
            Dim bIsNew As Boolean = False
            ' Removing first means each call starts from a fresh table, so ticks from the previous
            ' load of this grid are lost.
            If mDS.Tables.Contains(strTable) Then mDS.Tables.Remove(strTable)
            If Not Nothing Is lData AndAlso lData.Count > 0 Then
                If Not bIsNew Then
                    mDS.Tables.Add(strTable)
                    With mDS.Tables(strTable).Columns
                        .Add("ProductID", GetType(Int32))
                        .Add("IsSelect", GetType(Boolean))
                        .Add("ProductName", GetType(String))
                    End With
                End If
                ' Each structure becomes one row. Only ProductID and ProductName are copied from
                ' it; IsSelect comes from the argument.
                lData.ForEach(Sub(x)
                                  Dim dr As DataRow = mDS.Tables(strTable).NewRow
                                  dr("ProductID") = x.ProductID
                                  dr("ProductName") = x.ProductName
                                  dr("IsSelect") = bIsSelect
                                  mDS.Tables(strTable).Rows.Add(dr)
                              End Sub)
                ' Only the DefaultView is sorted, which is what the bound grid shows. The table's
                ' row order is unchanged, so the Select calls in GetAddedProductList and
                ' GetRemovedProductList see rows in insertion order.
                mDS.Tables(strTable).DefaultView.Sort = "ProductName"
                Return mDS.Tables(strTable)
            Else
                ' bIsNew is False here, so an empty or missing list always returns Nothing.
                If bIsNew Then Return mDS.Tables(strTable)
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Walks the control tree under control and returns every descendant whose runtime type is
    ''' exactly type; subclasses do not match, because the test compares Type objects. For each
    ''' level, the results from deeper levels come before that level's own direct children.
    ''' </summary>
    Public Function GetAll(ByVal control As Control, ByVal type As Type) As System.Collections.Generic.IEnumerable(Of System.Windows.Forms.Control) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.GetAll
        Try
            Dim btns = control.Controls.Cast(Of Control)()
            Return btns.SelectMany(Function(ctrl) GetAll(ctrl, type)).Concat(btns).Where(Function(c) c.GetType() Is type)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Product IDs ticked in the not-in-book grid, which are the products to add. Returns Nothing,
    ''' never an empty list, when that table does not exist or nothing is ticked.
    ''' </summary>
    Private Function GetAddedProductList() As List(Of Integer)
        Try
            If mDS.Tables.Contains(cProductsNotInTable) Then
                Dim collection As DataRow() = mDS.Tables(cProductsNotInTable).Select("IsSelect=True")
                If Not collection Is Nothing AndAlso collection.Count > 0 Then
                    Dim lDetailList As New List(Of Integer)
                    For Each data As DataRow In collection
                        ' The row value is an Object and is converted to Integer implicitly when
                        ' added.
                        lDetailList.Add(data("ProductID"))
                    Next
                    Return lDetailList
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Same as GetAddedProductList, but reads ticked rows from the in-book table, which are the
    ''' products to remove.
    ''' </summary>
    Private Function GetRemovedProductList() As List(Of Integer)
        Try
            If mDS.Tables.Contains(cProductsInTable) Then
                Dim collection As DataRow() = mDS.Tables(cProductsInTable).Select("IsSelect=True")
                If Not collection Is Nothing AndAlso collection.Count > 0 Then
                    Dim lDetailList As New List(Of Integer)
                    For Each data As DataRow In collection
                        lDetailList.Add(data("ProductID"))
                    Next
                    Return lDetailList
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function
#End Region

#Region "Form Control Events"
    ''' <summary>
    ''' The order matters: Initialize builds the header and grid columns, then the presenter loads
    ''' data into them. The busy cursor is restored in Finally even on failure, and any error is
    ''' shown in a message box instead of closing the form.
    ''' </summary>
    Private Sub frmAddRemovePriceBookProducts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            MyBase.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Initialize()
            Me.Presenter.OnFormLoad()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            MyBase.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' The four link handlers differ only in which grid they act on and whether they tick or untick
    ''' all of its rows.
    ''' </summary>
    Private Sub lnkProductsNotSelectNone_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProductsNotSelectNone.LinkClicked
        Try
            SelectUnselectAll(Me.dgvProductsNotInPriceBook, False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub lnkProductsInSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProductsInSelectAll.LinkClicked
        Try
            SelectUnselectAll(Me.dgvProductsInPriceBook, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub lnkProductsInSelectNone_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProductsInSelectNone.LinkClicked
        Try
            SelectUnselectAll(Me.dgvProductsInPriceBook, False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub lnkProductsNotSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProductsNotSelectAll.LinkClicked
        Try
            SelectUnselectAll(Me.dgvProductsNotInPriceBook, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' False asks the presenter to add only the ticked products, as opposed to btnAddAll, which
    ''' passes True. Afterwards, ProductsAddRemove resets the current cell in the in-book grid.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            MyBase.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Me.Presenter.OnAddItems(False)
            ProductsAddRemove()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            MyBase.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' False asks the presenter to remove only the ticked products; btnRemoveAll passes True.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            MyBase.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Me.Presenter.OnRemoveItems(False)
            ProductsAddRemove()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            MyBase.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' True asks the presenter to add all products rather than only the ticked ones.
    ''' </summary>
    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        Try
            MyBase.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Me.Presenter.OnAddItems(True)
            ProductsAddRemove()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            MyBase.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' True asks the presenter to remove all products rather than only the ticked ones.
    ''' </summary>
    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        Try
            MyBase.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Me.Presenter.OnRemoveItems(True)
            ProductsAddRemove()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            MyBase.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Whenever a check box cell's state changes, the cell is deselected. This keeps the selection
    ''' highlight, and SelectedCells, off the IsSelect column.
    ''' </summary>
    Private Sub dgvProductsNotInPriceBook_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles dgvProductsNotInPriceBook.CellStateChanged
        Try
            If dgvProductsNotInPriceBook.Columns(e.Cell.ColumnIndex).Name = "IsSelect" Then e.Cell.Selected = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub dgvProductsInPriceBook_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles dgvProductsInPriceBook.CellStateChanged
        Try
            If dgvProductsInPriceBook.Columns(e.Cell.ColumnIndex).Name = "IsSelect" Then e.Cell.Selected = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Passes code 1 so the presenter searches for products not in the book. Unlike the in-book
    ''' search, this does not call ProductsAddRemove afterwards.
    ''' </summary>
    Private Sub btnProductsNotInPriceBookSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProductsNotInPriceBookSearch.Click
        Try
            MyBase.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Me.Presenter.OnSearch(cFromProductNotIn)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            MyBase.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Passes code 2 so the presenter searches the book's own products, then resets the in-book
    ''' grid's current cell to the first row.
    ''' </summary>
    Private Sub btnProductsInPriceBookSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProductsInPriceBookSearch.Click
        Try
            MyBase.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Me.Presenter.OnSearch(cFromProductsIn)
            ProductsAddRemove()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            MyBase.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' All save logic, and any confirmation or message, is left to the presenter's OnSave.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            MyBase.Cursor = Calritro.View.Common.cSession.BusyMousePointer
            Me.Presenter.OnSave()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            MyBase.Cursor = Calritro.View.Common.cSession.NormalMousePointer
        End Try
    End Sub
#End Region

#Region "Form Specific Events"

    ''' <summary>
    ''' The integer is cast to FormStartPosition, with CenterScreen as the default. With showDialog
    ''' True, the call blocks until the form closes; otherwise it returns at once with the form
    ''' open.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = FormStartPosition.CenterScreen) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.LoadForm
        Try
            Me.StartPosition = CType(iFormStartPosition, Windows.Forms.FormStartPosition)
            If showDialog Then
                Me.ShowDialog()
            Else
                Me.Show()
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the user picks Yes; closing the box any other way counts as No.
    ''' </summary>
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements PriceBook.IAddRemoveSellingPriceBookProductsView.Confirm
        Try
            Return (MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Setting this property shows the text at once in a modal box with an error icon; there is
    ''' nothing to read back.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    ''' <summary>
    ''' Setting this property shows the text in an information box.
    ''' </summary>
    Public WriteOnly Property ShowMessage() As String Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    ''' <summary>
    ''' Setting this property shows the text in a warning box.
    ''' </summary>
    Public WriteOnly Property ValidationMessage() As String Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property


    ''' <summary>
    ''' Set by the caller before the form loads: Initialize reads the first value for the label, and
    ''' PriceBookID reads the first key.
    ''' </summary>
    Public Property PriceBook() As System.Collections.Generic.Dictionary(Of Integer, String) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.PriceBook
        Get
            Return mPriceBook
        End Get
        Set(ByVal Value As System.Collections.Generic.Dictionary(Of Integer, String))
            mPriceBook = Value
        End Set
    End Property

    Public Property PriceBookCategory() As System.Collections.Generic.Dictionary(Of Integer, String) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.PriceBookCategory
        Get
            Return mPriceBookCategory
        End Get
        Set(ByVal Value As System.Collections.Generic.Dictionary(Of Integer, String))
            mPriceBookCategory = Value
        End Set
    End Property

    Public Property EffectiveFrom() As Date Implements PriceBook.IAddRemoveSellingPriceBookProductsView.EffectiveFrom
        Get
            Return mEffectiveFrom
        End Get
        Set(ByVal Value As Date)
            mEffectiveFrom = Value
        End Set
    End Property

    ''' <summary>
    ''' Key of the first PriceBook entry, or 0 when the dictionary is empty. PriceBook must be set
    ''' before this is read. Values assigned to this property are ignored.
    ''' </summary>
    Public Property PriceBookID() As Integer Implements PriceBook.IAddRemoveSellingPriceBookProductsView.PriceBookID
        Get
            Return mPriceBook.Keys.ElementAtOrDefault(0)
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property


    ''' <summary>
    ''' The filter getters here and below return the combo's SelectedValue, which is the "ID" member
    ''' set by the matching list setter, converted to Integer. Their setters ignore the value.
    ''' </summary>
    Public Property ProductsInAddedIDFiler() As Integer Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsInAddedIDFiler
        Get
            Return cboProductInPriceBookProductsAdded.SelectedValue
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    Public Property ProductsInCategoryIDFiler() As Integer Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsInCategoryIDFiler
        Get
            Return cboProductInPriceBookProductCategory.SelectedValue
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    Public Property ProductsInDepartmentIDFiler() As Integer Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsInDepartmentIDFiler
        Get
            Return cboProductInPriceBookProductDepartment.SelectedValue
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Reads the "only active" tick box directly.
    ''' </summary>
    Public Property IsProductsInIsOnlyActiveFiler() As Boolean Implements PriceBook.IAddRemoveSellingPriceBookProductsView.IsProductsInIsOnlyActiveFiler
        Get
            Return chkProductsInPriceBookOnlyActive.Checked
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Returns the text box contents as typed, without trimming.
    ''' </summary>
    Public Property ProductsInNameFiler() As String Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsInNameFiler
        Get
            Return txtProductInPriceBookProduct.Text
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned unchanged; it is not bound to any grid.
    ''' </summary>
    Public Property ProductsInPriceBookSearchList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsInPriceBookSearchList
        Get
            Return mProductsInPriceBookSearchList
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure))
            mProductsInPriceBookSearchList = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter rebuilds a list from the in-book table, with IDs only. The setter rebuilds that
    ''' table with every row unticked and binds it to the in-book grid.
    ''' </summary>
    Public Property ProductsInPriceBookViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsInPriceBookViewList
        Get
            Return SellingPriceBookProductList(cProductsInTable)
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure))
            dgvProductsInPriceBook.DataSource = GenerateGridDataSource(Value, cProductsInTable, False)
        End Set
    End Property

    Public Property ProductsNotInAddedIDFiler() As Integer Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsNotInAddedIDFiler
        Get
            Return cboProductNotInPriceBookProductsAdded.SelectedValue
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    Public Property ProductsNotInCategoryIDFiler() As Integer Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsNotInCategoryIDFiler
        Get
            Return cboProductNotInPriceBookProductCategory.SelectedValue
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    Public Property ProductsNotInDepartmentIDFiler() As Integer Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsNotInDepartmentIDFiler
        Get
            Return cboProductNotInPriceBookProductDepartment.SelectedValue
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    Public Property ProductsInSupplierIDFiler() As Integer Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsInSupplierIDFiler
        Get
            Return cboProductInPriceBookProductSupplier.SelectedValue
        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    Public Property ProductsNotInSupplierIDFiler() As Integer Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsNotInSupplierIDFiler
        Get
            Return cboProductNotInPriceBookProductSupplier.SelectedValue
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    Public Property IsProductsNotInIsOnlyActiveFiler() As Boolean Implements PriceBook.IAddRemoveSellingPriceBookProductsView.IsProductsNotInIsOnlyActiveFiler
        Get
            Return chkProductsNotInPriceBookOnlyActive.Checked
        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public Property ProductsNotInNameFiler() As String Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsNotInNameFiler
        Get
            Return txtProductNotInPriceBookProduct.Text
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned unchanged; it is not bound to any grid.
    ''' </summary>
    Public Property ProductsNotInPriceBookSearchList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsNotInPriceBookSearchList
        Get
            Return mProductsNotInPriceBookSearchList
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure))
            mProductsNotInPriceBookSearchList = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter rebuilds a list from the not-in-book table, with IDs only. The setter rebuilds
    ''' that table with every row unticked and binds it to the not-in-book grid.
    ''' </summary>
    Public Property ProductsNotInPriceBookViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsNotInPriceBookViewList
        Get
            Return SellingPriceBookProductList(cProductsNotInTable)
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure))
            dgvProductsNotInPriceBook.DataSource = GenerateGridDataSource(Value, cProductsNotInTable, False)
        End Set
    End Property


    ''' <summary>
    ''' The three LookUpList properties only store and return the presenter's lists.
    ''' </summary>
    Public Property ProductCategoryLookUpList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductCategoryLookUpList
        Get
            Return mProductCategoryLookUpList
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            mProductCategoryLookUpList = Value
        End Set
    End Property

    Public Property ProductDepartmentLookUpList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductDepartmentLookUpList
        Get
            Return mProductDepartmentLookUpList
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            mProductDepartmentLookUpList = Value
        End Set
    End Property

    Public Property ProductSupplierLookUpList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductSupplierLookUpList
        Get
            Return mProductSupplierLookUpList
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            mProductSupplierLookUpList = Value
        End Set
    End Property

    ''' <summary>
    ''' The combo setters here and below bind the list, then point ValueMember at "ID" and
    ''' DisplayMember at "Name". The Filer getters then return the chosen item's ID while the combo
    ''' shows its name. Each getter returns the bound list as given.
    ''' </summary>
    Public Property ProductsInAddedFrom() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsInAddedFrom
        Get
            Return cboProductInPriceBookProductsAdded.DataSource
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboProductInPriceBookProductsAdded.DataSource = Value
            cboProductInPriceBookProductsAdded.ValueMember = "ID"
            cboProductInPriceBookProductsAdded.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductNotInSupplierViewList() As List(Of wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductNotInSupplierViewList
        Get
            Return cboProductNotInPriceBookProductSupplier.DataSource
        End Get
        Set(ByVal value As List(Of wsUtilityAPI.ReferenceData))
            cboProductNotInPriceBookProductSupplier.DataSource = value
            cboProductNotInPriceBookProductSupplier.ValueMember = "ID"
            cboProductNotInPriceBookProductSupplier.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductsNotInAddedFrom() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductsNotInAddedFrom
        Get
            Return cboProductNotInPriceBookProductsAdded.DataSource
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboProductNotInPriceBookProductsAdded.DataSource = Value
            cboProductNotInPriceBookProductsAdded.ValueMember = "ID"
            cboProductNotInPriceBookProductsAdded.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductInCategoryViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductInCategoryViewList
        Get
            Return cboProductInPriceBookProductCategory.DataSource
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboProductInPriceBookProductCategory.DataSource = Value
            cboProductInPriceBookProductCategory.ValueMember = "ID"
            cboProductInPriceBookProductCategory.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductInSupplierViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductInSupplierViewList
        Get
            Return cboProductInPriceBookProductSupplier.DataSource
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboProductInPriceBookProductSupplier.DataSource = Value
            cboProductInPriceBookProductSupplier.ValueMember = "ID"
            cboProductInPriceBookProductSupplier.DisplayMember = "Name"
        End Set
    End Property


    Public Property ProductInDepartmentViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductInDepartmentViewList
        Get
            Return cboProductInPriceBookProductDepartment.DataSource
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboProductInPriceBookProductDepartment.DataSource = Value
            cboProductInPriceBookProductDepartment.ValueMember = "ID"
            cboProductInPriceBookProductDepartment.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductNotInCategoryViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductNotInCategoryViewList
        Get
            Return cboProductNotInPriceBookProductCategory.DataSource
        End Get
        Set(ByVal Value As List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboProductNotInPriceBookProductCategory.DataSource = Value
            cboProductNotInPriceBookProductCategory.ValueMember = "ID"
            cboProductNotInPriceBookProductCategory.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductNotInDepartmentViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.ProductNotInDepartmentViewList
        Get
            Return cboProductNotInPriceBookProductDepartment.DataSource
        End Get
        Set(ByVal Value As List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboProductNotInPriceBookProductDepartment.DataSource = Value
            cboProductNotInPriceBookProductDepartment.ValueMember = "ID"
            cboProductNotInPriceBookProductDepartment.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Returns the ProductID from column 0 of the row holding the first selected cell in the
    ''' in-book grid. Because single-cell selection is in force, there is at most one such cell.
    ''' With no selection the getter returns Nothing, which reads as 0 for an Integer. Values
    ''' assigned to this property are ignored.
    ''' </summary>
    Public Property SelectedProductID() As Integer Implements PriceBook.IAddRemoveSellingPriceBookProductsView.SelectedProductID
        Get
            If Not Nothing Is dgvProductsInPriceBook.SelectedCells AndAlso dgvProductsInPriceBook.SelectedCells.Count > 0 Then
                For Each element As DataGridViewCell In dgvProductsInPriceBook.SelectedCells
                    ' The cell value goes through ToString and Integer.Parse, so a row with
                    ' ProductID 42 yields 42.
                    mSelectedProductID = Integer.Parse(dgvProductsInPriceBook.Rows(element.RowIndex).Cells(0).Value.ToString)
                    Return mSelectedProductID
                Next
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Recomputed from the ticks on every read; assigned values are ignored.
    ''' </summary>
    Public Property AddedProductList() As System.Collections.Generic.List(Of Integer) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.AddedProductList
        Get
            Return GetAddedProductList()
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Integer))
        End Set
    End Property

    ''' <summary>
    ''' Recomputed from the ticks on every read; assigned values are ignored.
    ''' </summary>
    Public Property RemovedProductList() As System.Collections.Generic.List(Of Integer) Implements PriceBook.IAddRemoveSellingPriceBookProductsView.RemovedProductList
        Get
            Return GetRemovedProductList()
        End Get
        Set(ByVal Value As System.Collections.Generic.List(Of Integer))
        End Set
    End Property

    ''' <summary>
    ''' Initialize sets this to False; any later change comes from whoever sets it.
    ''' </summary>
    Public Property IsProductsSaved() As Boolean Implements PriceBook.IAddRemoveSellingPriceBookProductsView.IsProductsSaved
        Get
            Return mIsProductsSaved
        End Get
        Set(ByVal Value As Boolean)
            mIsProductsSaved = Value
        End Set
    End Property

#End Region

End Class
