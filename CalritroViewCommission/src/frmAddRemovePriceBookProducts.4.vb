' Binds the price-book product form to its presenter through the view interface it implements. The
' presenter pushes reference lists into properties that bind them to filter combo boxes, and
' pushes combination lists that are either kept in fields or rendered into the handset grid. When
' a department combo changes, the form calls back into the presenter with a code naming which
' filter set to reload. In the other direction, the presenter pulls the selected product ID and
' the added and removed product lists, which are rebuilt on each read.
#Region " Imports "

Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.Presenter.PriceBook
Imports Calritro.View.PriceBook

#End Region

Partial Public Class frmAddRemovePriceBookProducts
    Inherits Common.frmBase
    Implements IAddRemovePriceBookProductsView

#Region " Declarations "

    ' store relationships between price book and combinations

#End Region

#Region " Interface Implementations "

    ''' <summary>
    ''' Each list property below follows the same pattern: the setter binds the list with ID as the
    ''' value and Name as the display text, and the getter casts the combo's current DataSource back
    ''' to the list type.
    ''' </summary>
    Public Property HandsetsAddedFrom() As List(Of ReferenceData) Implements IAddRemovePriceBookProductsView.HandsetsAddedFrom
        Get
            ' Returns Nothing if nothing has been bound yet; a DataSource of any other type would
            ' make CType throw.
            Return CType(cboHandsetsAdded.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            ' DataSource is assigned before the members are named, so the binding can briefly show
            ' the items' default text; assigning it may also raise SelectedIndexChanged on the
            ' combo.
            cboHandsetsAdded.DataSource = value
            cboHandsetsAdded.ValueMember = "ID"
            cboHandsetsAdded.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductsInAddedFrom() As List(Of ReferenceData) Implements IAddRemovePriceBookProductsView.ProductsInAddedFrom
        Get
            Return CType(Me.cboProductInPriceBookProductsAdded.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboProductInPriceBookProductsAdded.DataSource = value
            cboProductInPriceBookProductsAdded.ValueMember = "ID"
            cboProductInPriceBookProductsAdded.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductsNotInAddedFrom() As List(Of ReferenceData) Implements IAddRemovePriceBookProductsView.ProductsNotInAddedFrom
        Get
            Return CType(Me.cboProductNotInPriceBookProductsAdded.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboProductNotInPriceBookProductsAdded.DataSource = value
            cboProductNotInPriceBookProductsAdded.ValueMember = "ID"
            cboProductNotInPriceBookProductsAdded.DisplayMember = "Name"
        End Set
    End Property

    Public Property HandsetCategoryViewList() As List(Of ReferenceData) Implements IAddRemovePriceBookProductsView.HandsetCategoryViewList
        Get
            Return CType(cboHandsetCategory.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboHandsetCategory.DataSource = value
            cboHandsetCategory.ValueMember = "ID"
            cboHandsetCategory.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Changing the selection in this combo triggers the handset department handler below, so
    ''' rebinding it can start a presenter reload.
    ''' </summary>
    Public Property HandsetDepartmentViewList() As List(Of ReferenceData) Implements IAddRemovePriceBookProductsView.HandsetDepartmentViewList
        Get
            Return CType(cboHandsetDepartment.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboHandsetDepartment.DataSource = value
            cboHandsetDepartment.ValueMember = "ID"
            cboHandsetDepartment.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductInCategoryViewList() As List(Of ReferenceData) Implements IAddRemovePriceBookProductsView.ProductInCategoryViewList
        Get
            Return CType(Me.cboProductInPriceBookProductCategory.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            Me.cboProductInPriceBookProductCategory.DataSource = value
            Me.cboProductInPriceBookProductCategory.ValueMember = "ID"
            Me.cboProductInPriceBookProductCategory.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Paired with ProductInCategoryViewList: a change here makes the presenter reload the category
    ''' list through code 2.
    ''' </summary>
    Public Property ProductInDepartmentViewList() As List(Of ReferenceData) Implements IAddRemovePriceBookProductsView.ProductInDepartmentViewList
        Get
            Return CType(Me.cboProductInPriceBookProductDepartment.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            Me.cboProductInPriceBookProductDepartment.DataSource = value
            Me.cboProductInPriceBookProductDepartment.ValueMember = "ID"
            Me.cboProductInPriceBookProductDepartment.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductNotInCategoryViewList() As List(Of ReferenceData) Implements IAddRemovePriceBookProductsView.ProductNotInCategoryViewList
        Get
            Return CType(Me.cboProductNotInPriceBookProductCategory.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            Me.cboProductNotInPriceBookProductCategory.DataSource = value
            Me.cboProductNotInPriceBookProductCategory.ValueMember = "ID"
            Me.cboProductNotInPriceBookProductCategory.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Paired with ProductNotInCategoryViewList: a change here makes the presenter reload the
    ''' category list through code 1.
    ''' </summary>
    Public Property ProductNotInDepartmentViewList() As List(Of ReferenceData) Implements IAddRemovePriceBookProductsView.ProductNotInDepartmentViewList
        Get
            Return CType(Me.cboProductNotInPriceBookProductDepartment.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            Me.cboProductNotInPriceBookProductDepartment.DataSource = value
            Me.cboProductNotInPriceBookProductDepartment.ValueMember = "ID"
            Me.cboProductNotInPriceBookProductDepartment.DisplayMember = "Name"
        End Set
    End Property


    ''' <summary>
    ''' Read-only in practice, because the setter ignores its value; the presenter reads this to
    ''' find which product row the user picked.
    ''' </summary>
    Public Property SelectedProductID() As Integer Implements IAddRemovePriceBookProductsView.SelectedProductID
        Get
            Dim lSelectedCell As DataGridViewCell

            ' Guards against an empty selection so the loop below is only entered when there is at
            ' least one cell.
            If Not dgvProductsInPriceBook.SelectedCells Is Nothing AndAlso _
            dgvProductsInPriceBook.SelectedCells.Count > 0 Then

                ' Only the first cell the enumeration yields is used, because the loop returns on
                ' its first pass; selecting several rows still yields a single ID.
                For Each lSelectedCell In dgvProductsInPriceBook.SelectedCells

                    ' Column 0 of the selected cell's row is expected to hold the product ID as
                    ' text that parses to an Integer, for example "42" gives 42. The result is
                    ' also cached in mSelectedProductID.
                    mSelectedProductID = Integer.Parse(dgvProductsInPriceBook.Rows(lSelectedCell.RowIndex).Cells(0).Value.ToString)

                    Return mSelectedProductID

                Next

            End If

            ' With no selected cells the property returns 0, which callers must treat as "no
            ' product selected".
            Return 0

        End Get
        Set(ByVal value As Integer)

            'do nothing

        End Set
    End Property

    ''' <summary>
    ''' Search and filter lists are only stored and returned; the view does not display or change
    ''' them.
    ''' </summary>
    Public Property CombinationsInPriceBookSearchList() As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission) Implements IAddRemovePriceBookProductsView.CombinationsInPriceBookSearchList
        Get
            Return mCombinationsInPriceBookSearchList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission))
            mCombinationsInPriceBookSearchList = value
        End Set
    End Property

    ''' <summary>
    ''' Effectively write-only: reading always gives Nothing, and setting it renders the list into
    ''' the handset grid.
    ''' </summary>
    Public Property CombinationsInPriceBookViewList() As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission) Implements IAddRemovePriceBookProductsView.CombinationsInPriceBookViewList
        Get

            Return Nothing

        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission))

            ' Builds the grid source from the combinations with the handset table setting and both
            ' flags True. The last flag is the only difference from the not-in-price-book setter
            ' below.
            dgvHandsetForTariff.DataSource = GenerateGridDataSource(value, cHandsetTable, True, True)
        End Set
    End Property

    Public Property CombinationsNotInPriceBookSearchList() As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission) Implements IAddRemovePriceBookProductsView.CombinationsNotInPriceBookSearchList
        Get
            Return mCombinationsNotInPriceBookSearchList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission))
            mCombinationsNotInPriceBookSearchList = value
        End Set
    End Property

    ''' <summary>
    ''' Shares dgvHandsetForTariff with CombinationsInPriceBookViewList, so the grid shows whichever
    ''' of the two lists was set last.
    ''' </summary>
    Public Property CombinationsNotInPriceBookViewList() As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission) Implements IAddRemovePriceBookProductsView.CombinationsNotInPriceBookViewList
        Get

            Return Nothing

        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission))

            ' Same call as the in-price-book setter except that the last argument is False.
            dgvHandsetForTariff.DataSource = GenerateGridDataSource(value, cHandsetTable, True, False)
        End Set
    End Property

    Public Property CombinationsInPriceBookFilterList() As List(Of Common.wsPriceBookAPI.PriceBookCommission) Implements PriceBook.IAddRemovePriceBookProductsView.CombinationsInPriceBookFilterList
        Get
            Return mCombinationsInPriceBookFilterList
        End Get
        Set(ByVal value As List(Of Common.wsPriceBookAPI.PriceBookCommission))
            mCombinationsInPriceBookFilterList = value
        End Set
    End Property

    Public Property CombinationsNotInPriceBookFilterList() As List(Of Common.wsPriceBookAPI.PriceBookCommission) Implements PriceBook.IAddRemovePriceBookProductsView.CombinationsNotInPriceBookFilterList
        Get
            Return mCombinationsNotInPriceBookFilterList
        End Get
        Set(ByVal value As List(Of Common.wsPriceBookAPI.PriceBookCommission))
            mCombinationsNotInPriceBookFilterList = value
        End Set
    End Property

    ''' <summary>
    ''' Recomputed by GetAddedProductList on every read, so each access reflects the current state
    ''' of the form; assignments are ignored.
    ''' </summary>
    Public Property AddedProductList() As List(Of Integer) Implements PriceBook.IAddRemovePriceBookProductsView.AddedProductList
        Get
            Return GetAddedProductList()
        End Get
        Set(ByVal value As List(Of Integer))
            'do nothing
        End Set
    End Property

    ''' <summary>
    ''' Recomputed by GetRemovedProductList on every read; like AddedProductList, the setter
    ''' discards its value.
    ''' </summary>
    Public Property RemovedProductList() As List(Of Integer) Implements PriceBook.IAddRemovePriceBookProductsView.RemovedProductList
        Get
            Return GetRemovedProductList()
        End Get
        Set(ByVal value As List(Of Integer))
            'do nothing
        End Set
    End Property

    ''' <summary>
    ''' Plain flag stored for the presenter; the form itself does not read it in this code.
    ''' </summary>
    Public Property IsAllCombinationsLoaded() As Boolean Implements PriceBook.IAddRemovePriceBookProductsView.IsAllCombinationsLoaded
        Get
            Return mIsAllCombinationsLoaded
        End Get
        Set(ByVal value As Boolean)
            mIsAllCombinationsLoaded = value
        End Set
    End Property

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Each department handler passes a fixed code to the same presenter method: 1 for the
    ''' not-in-price-book department, 2 for the in-price-book department, 3 for the handset
    ''' department.
    ''' </summary>
    Private Sub cboProductNotInPriceBookProductDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProductNotInPriceBookProductDepartment.SelectedIndexChanged
        Try
            ' This call runs inside Try, so a failure while reloading categories is shown to the
            ' user in an error message box instead of propagating.
            Me.Presenter.LoadPriceBookProductCategoryFiltersByDepartment(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the handler above, this has no Try/Catch, so an exception from the presenter
    ''' propagates out of the event.
    ''' </summary>
    Private Sub cboProductInPriceBookProductDepartment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProductInPriceBookProductDepartment.SelectedIndexChanged

        Me.Presenter.LoadPriceBookProductCategoryFiltersByDepartment(2)

    End Sub

    ''' <summary>
    ''' Code 3 selects the handset filter set; as with code 2, exceptions are not caught here.
    ''' </summary>
    Private Sub cboHandsetDepartment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHandsetDepartment.SelectedIndexChanged

        Me.Presenter.LoadPriceBookProductCategoryFiltersByDepartment(3)

    End Sub

#End Region

End Class
