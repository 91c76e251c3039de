' Relays the user's actions on a price book screen to a Presenter and shows its replies through
' message boxes. The screen holds two product grids (not in the price book and in it) and a grid
' of handsets for a tariff. Buttons, links and grid events call Presenter methods, then call
' ProductsAddRemove to refresh the screen. The interface properties give the Presenter the current
' values of the filter controls and grids, and they take its lists and lookups. The handset grid
' and its panel only take part while chkShowCombinations is checked.
Imports Calritro.View.Common

Partial Public Class frmAddRemovePriceBookProducts
    Inherits frmBase
    Implements PriceBook.IAddRemovePriceBookProductsView


#Region "Event Handlers"
    'Link Label Events
    Private Sub lnkProductsNotSelectNone_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProductsNotSelectNone.LinkClicked
        Try
            ' Passes the not-in grid and False to SelectUnselectAll. Each of the six link handlers
            ' pairs one grid with True for "select all" or False for "select none".
            SelectUnselectAll(dgvProductsNotInPriceBook, False)
        Catch ex As Exception
            ' Errors are shown in a message box and not passed up. All the event handlers here do
            ' this, except the generate-all button.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub lnkProductsInSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProductsInSelectAll.LinkClicked
        Try
            SelectUnselectAll(dgvProductsInPriceBook, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub lnkProductsInSelectNone_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProductsInSelectNone.LinkClicked
        Try
            SelectUnselectAll(dgvProductsInPriceBook, False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub lnkHandsetsSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHandsetsSelectAll.LinkClicked
        Try
            SelectUnselectAll(dgvHandsetForTariff, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub lnkHandsetsSelectNone_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHandsetsSelectNone.LinkClicked
        Try
            SelectUnselectAll(dgvHandsetForTariff, False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub lnkProductsNotSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProductsNotSelectAll.LinkClicked
        Try
            SelectUnselectAll(dgvProductsNotInPriceBook, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    'Button Click Events
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            ' The Finally block puts the cursor back, so the busy pointer never stays on after the
            ' Presenter throws.
            Cursor = cSession.BusyMousePointer

            ' False adds only the marked rows. btnAddAll passes True for the same call.
            Presenter.OnAddItems(False)

            ' Runs after the Presenter call, so the refresh sees the lists as the add left them.
            ProductsAddRemove()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            Cursor = cSession.BusyMousePointer

            ' False removes only the marked rows. btnRemoveAll passes True instead.
            Presenter.OnRemoveItems(False)

            ProductsAddRemove()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        Try
            Cursor = cSession.BusyMousePointer

            ' True asks the Presenter to add every row rather than only the marked ones.
            Presenter.OnAddItems(True)

            ProductsAddRemove()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        Try
            Cursor = cSession.BusyMousePointer

            ' True is the remove-everything form of the call that btnRemove makes with False.
            Presenter.OnRemoveItems(True)

            ProductsAddRemove()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    'Datagridview Events
    Private Sub dgvProductsNotInPriceBook_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles dgvProductsNotInPriceBook.CellStateChanged
        Try
            ' Clicking a cell in the IsSelect checkbox column never leaves it selected, so row
            ' selection comes only from the other columns. The in-price-book and handset grids use
            ' the same rule.
            If dgvProductsNotInPriceBook.Columns(e.Cell.ColumnIndex).Name = "IsSelect" Then
                e.Cell.Selected = False
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub dgvProductsInPriceBook_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProductsInPriceBook.CellClick
        Try
            ' Any click in the in-price-book grid resets the combination selection state first.
            ' CellEnter may then set it again for handset-type rows.
            ClearCombinationSelectParams()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub dgvProductsInPriceBook_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProductsInPriceBook.CellEnter
        Try
            ' Only entering the ProductName column with combinations shown does anything. The
            ' bInvalidFocus check stops this handler from running again while it moves the current
            ' cell itself.
            If dgvProductsInPriceBook.Columns(e.ColumnIndex).Name = "ProductName" _
                AndAlso Me.chkShowCombinations.Checked _
                    = True AndAlso Me.bInvalidFocus = False Then

                ' Product types 2 and 3 get a handset lookup. Any other type clears the handset
                ' grid instead. For example, a row with ProductTypeID 1 goes to the Else branch.
                If dgvProductsInPriceBook.Rows(e.RowIndex).Cells("ProductTypeID").Value = 2 _
            OrElse dgvProductsInPriceBook.Rows(e.RowIndex).Cells("ProductTypeID").Value = 3 Then

                    ' Runs the same search code 3 as the handset search button, but without first
                    ' removing cHandsetTable from mDS.
                    Presenter.OnSearch(3)


                    ' Setting CurrentCell raises CellEnter again. The flag is set first so that
                    ' nested call fails the outer check and does not search a second time.
                    bInvalidFocus = True
                    dgvProductsInPriceBook.Focus()
                    dgvProductsInPriceBook.CurrentCell = Me.dgvProductsInPriceBook.Rows( _
                    e.RowIndex).Cells(e.ColumnIndex)
                    ' Cleared only after focus and the current cell are back on the entered cell,
                    ' so later cell entries are handled again.
                    bInvalidFocus = False
                Else
                    ' Rows of other product types have no handset combinations, so the selection
                    ' state is reset and the handset grid is unbound.
                    ClearCombinationSelectParams()
                    dgvHandsetForTariff.DataSource = Nothing
                End If
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub dgvProductsInPriceBook_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles dgvProductsInPriceBook.CellStateChanged
        Try
            If dgvProductsInPriceBook.Columns(e.Cell.ColumnIndex).Name = "IsSelect" Then
                e.Cell.Selected = False
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub dgvHandsetForTariff_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHandsetForTariff.CellValidated
        Try
            ' Acts only after a checkbox cell has passed validation, only while combinations are
            ' shown, and only while bInvalidCheck is False.
            If bInvalidCheck = False _
                    AndAlso dgvHandsetForTariff.Columns(e.ColumnIndex).Name = "IsSelect" _
                    AndAlso Me.chkShowCombinations.Checked = True _
                    Then

                ' The three cell values are read as Object and converted in the call below. A
                ' DBNull in any of them makes CInt or CBool throw, and the catch below reports it.
                Dim IsSelect As Object = dgvHandsetForTariff.Rows(e.RowIndex).Cells("IsSelect").Value
                Dim ProductID As Object = dgvHandsetForTariff.Rows(e.RowIndex).Cells("ProductID").Value
                Dim TariffID As Object = dgvHandsetForTariff.Rows(e.RowIndex).Cells("TariffID").Value

                ' Passes one handset-tariff pair and its new checked state to the Presenter. Each
                ' checkbox change is sent on its own.
                Me.Presenter.OnTariffHandsetCheckUnCheck(CInt(ProductID), CInt(TariffID), CBool(IsSelect))
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub dgvHandsetForTariff_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles dgvHandsetForTariff.CellStateChanged
        Try
            If dgvHandsetForTariff.Columns(e.Cell.ColumnIndex).Name = "IsSelect" Then
                e.Cell.Selected = False
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub chkShowCombinations_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowCombinations.CheckedChanged
        Try
            Cursor = cSession.BusyMousePointer

            ' Checking the box shows the generate-all panel and the handset split panel.
            ' Unchecking it hides both and collapses Panel2.
            If chkShowCombinations.Checked Then
                ' bLoaded keeps the Presenter out of changes to the checkbox made before the form
                ' has finished loading.
                If bLoaded Then
                    Me.Presenter.OnCheckHandsetTariffCombinations()
                End If

                pnlGenerateAllCombinations.Visible = True
                SplitContainer2.Panel2Collapsed = False
                ShowHideCombinationPanel(True)

                ' Refreshes only on the checked path. Unchecking just hides the combination
                ' controls.
                ProductsAddRemove()
            Else
                pnlGenerateAllCombinations.Visible = False
                SplitContainer2.Panel2Collapsed = True
                ShowHideCombinationPanel(False)

            End If
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnGenerateAllCombinations_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGenerateAllCombinations.Click
        Try
            Cursor = cSession.BusyMousePointer

            ' Unlike the other handlers, this one passes exceptions on to the caller rather than
            ' showing them, though the cursor is still reset in Finally.
            Presenter.OnGenerateAllCombinations()
            ProductsAddRemove()
        Catch ex As System.Exception
            Throw ex
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnProductsNotInPriceBookSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProductsNotInPriceBookSearch.Click
        Try
            Cursor = cSession.BusyMousePointer

            ' The search code picks the list: 1 for this not-in grid, 2 for the in grid, 3 for
            ' handsets, as passed by the three search buttons.
            Presenter.OnSearch(1)
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnProductsInPriceBookSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProductsInPriceBookSearch.Click
        Try
            Cursor = cSession.BusyMousePointer

            ' Searching the in-price-book list is followed by a refresh, which the not-in search
            ' above does not do.
            Presenter.OnSearch(2)

            ProductsAddRemove()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnHandsetsForTariffSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHandsetsForTariffSearch.Click
        Try
            Cursor = cSession.BusyMousePointer

            ' Removing the table first means cHandsetTable is never in mDS when this button's
            ' search runs.
            If Me.mDS.Tables.Contains(cHandsetTable) Then
                Me.mDS.Tables.Remove(cHandsetTable)
            End If

            Presenter.OnSearch(3)

            ProductsAddRemove()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Close runs any closing handlers of the form or its base. An error from them is shown
            ' like the other handler errors.
            Close()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Cursor = cSession.BusyMousePointer
            ' Saving is left entirely to the Presenter. It reports results through the message
            ' properties below.
            Presenter.OnSave()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = cSession.NormalMousePointer
        End Try
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' The Presenter picks modal or modeless display. iFormStartPosition is assigned directly to
    ''' StartPosition, so the default 1 is FormStartPosition.CenterScreen.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements PriceBook.IAddRemovePriceBookProductsView.LoadForm
        Try
            StartPosition = iFormStartPosition

            If showDialog = True Then
                ' ShowDialog blocks until the form closes, and Show returns at once. A caller that
                ' reads results after LoadForm only sees final values in the modal case.
                Me.ShowDialog()
            Else
                Show()
            End If
        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements PriceBook.IAddRemovePriceBookProductsView.Confirm
        Try
            ' Returns True only for Yes. Closing the box in any other way counts as No.
            Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' These three write-only properties turn an assignment into a message box. They differ only in
    ''' icon: Stop for errors, Information for notices and Warning for validation.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements PriceBook.IAddRemovePriceBookProductsView.ErrorMessage
        Set(ByVal value As String)
            System.Windows.Forms.MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements PriceBook.IAddRemovePriceBookProductsView.ShowMessage
        Set(ByVal value As String)
            System.Windows.Forms.MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements PriceBook.IAddRemovePriceBookProductsView.ValidationMessage
        Set(ByVal value As String)
            System.Windows.Forms.MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' The dictionary is stored as given. PriceBookID reads its first key, so this must be set
    ''' before the Presenter asks for the ID.
    ''' </summary>
    Public Property PriceBook() As System.Collections.Generic.Dictionary(Of Integer, String) Implements PriceBook.IAddRemovePriceBookProductsView.PriceBook
        Get
            Return mPriceBook
        End Get
        Set(ByVal value As Dictionary(Of Integer, String))
            mPriceBook = value
        End Set
    End Property

    Public Property PriceBookCategory() As System.Collections.Generic.Dictionary(Of Integer, String) Implements PriceBook.IAddRemovePriceBookProductsView.PriceBookCategory
        Get
            Return mPriceBookCategory
        End Get
        Set(ByVal value As Dictionary(Of Integer, String))
            mPriceBookCategory = value
        End Set
    End Property

    Public Property Network() As System.Collections.Generic.Dictionary(Of Integer, String) Implements PriceBook.IAddRemovePriceBookProductsView.Network
        Get
            Return mNetwork
        End Get
        Set(ByVal value As Dictionary(Of Integer, String))
            mNetwork = value
        End Set
    End Property

    Public Property EffectiveFrom() As Date Implements PriceBook.IAddRemovePriceBookProductsView.EffectiveFrom
        Get
            Return mEffectiveFrom
        End Get
        Set(ByVal value As Date)
            mEffectiveFrom = value
        End Set
    End Property

    ''' <summary>
    ''' The filter getters read the controls at the time of the call, so the Presenter always sees
    ''' what is currently on screen. SelectedValue is an Object converted to Int32, and Nothing (no
    ''' selection) becomes 0.
    ''' </summary>
    Public Property HandsetAddedIDFilter() As System.Int32 Implements PriceBook.IAddRemovePriceBookProductsView.HandsetAddedIDFilter
        Get
            Return Me.cboHandsetsAdded.SelectedValue
        End Get
        Set(ByVal value As System.Int32)
            'NOT USED HERE
        End Set
    End Property

    Public Property HandsetCategoryIDFilter() As System.Int32 Implements PriceBook.IAddRemovePriceBookProductsView.HandsetCategoryIDFilter
        Get
            Return Me.cboHandsetCategory.SelectedValue
        End Get
        Set(ByVal value As System.Int32)
            'NOT USED HERE
        End Set
    End Property

    Public Property HandsetDepartmentIDFilter() As System.Int32 Implements PriceBook.IAddRemovePriceBookProductsView.HandsetDepartmentIDFilter
        Get
            Return Me.cboHandsetDepartment.SelectedValue
        End Get
        Set(ByVal value As System.Int32)
            'NOT USED HERE
        End Set
    End Property

    ''' <summary>
    ''' This returns the raw text box contents, so an empty box gives an empty string rather than
    ''' Nothing.
    ''' </summary>
    Public Property HandsetNameFiler() As System.String Implements PriceBook.IAddRemovePriceBookProductsView.HandsetNameFiler
        Get
            Return Me.txtHandsetName.Text
        End Get
        Set(ByVal value As System.String)
            'NOT USED HERE
        End Set
    End Property

    Public Property IsHandsetOnlyActiveFilter() As System.Boolean Implements PriceBook.IAddRemovePriceBookProductsView.IsHandsetOnlyActiveFilter
        Get
            Return Me.chkHandsetsOnlyActive.Checked
        End Get
        Set(ByVal value As System.Boolean)
            'NOT USED HERE
        End Set
    End Property

    Public Property PriceBookID() As Integer Implements PriceBook.IAddRemovePriceBookProductsView.PriceBookID
        Get
            ' Comes from the first key of mPriceBook. It throws if PriceBook was never set, and an
            ' empty dictionary has no first key.
            Return mPriceBook.Keys(0)
        End Get
        Set(ByVal value As Integer)
            'NOT USED HERE
        End Set
    End Property

    Public Property ProductsInAddedIDFiler() As Integer Implements PriceBook.IAddRemovePriceBookProductsView.ProductsInAddedIDFiler
        Get
            Return Me.cboProductInPriceBookProductsAdded.SelectedValue
        End Get
        Set(ByVal value As Integer)
            'NOT USED HERE
        End Set
    End Property

    Public Property ProductsInCategoryIDFiler() As Integer Implements PriceBook.IAddRemovePriceBookProductsView.ProductsInCategoryIDFiler
        Get
            Return Me.cboProductInPriceBookProductCategory.SelectedValue
        End Get
        Set(ByVal value As Integer)
            'NOT USED HERE
        End Set
    End Property

    Public Property ProductsInDepartmentIDFiler() As Integer Implements PriceBook.IAddRemovePriceBookProductsView.ProductsInDepartmentIDFiler
        Get
            Return Me.cboProductInPriceBookProductDepartment.SelectedValue
        End Get
        Set(ByVal value As Integer)
            'NOT USED HERE
        End Set
    End Property

    Public Property IsProductsInIsOnlyActiveFiler() As Boolean Implements PriceBook.IAddRemovePriceBookProductsView.IsProductsInIsOnlyActiveFiler
        Get
            Return Me.chkProductsInPriceBookOnlyActive.Checked
        End Get
        Set(ByVal value As Boolean)
            'NOT USED HERE
        End Set
    End Property

    Public Property ProductsInNameFiler() As String Implements PriceBook.IAddRemovePriceBookProductsView.ProductsInNameFiler
        Get
            Return Me.txtProductInPriceBookProduct.Text
        End Get
        Set(ByVal value As String)
            'NOT USED HERE
        End Set
    End Property

    Public Property ProductsInCodeFiler() As String Implements PriceBook.IAddRemovePriceBookProductsView.ProductsInCodeFiler
        Get
            Return Me.txtProductInPriceBookProductCode.Text
        End Get
        Set(ByVal value As String)
            'NOT USED HERE
        End Set
    End Property

    ''' <summary>
    ''' The search lists are only stored for the Presenter. The view lists below go through the
    ''' grids instead.
    ''' </summary>
    Public Property ProductsInPriceBookSearchList() As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission) Implements PriceBook.IAddRemovePriceBookProductsView.ProductsInPriceBookSearchList
        Get
            Return mProductsInPriceBookSearchList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission))
            mProductsInPriceBookSearchList = value
        End Set
    End Property

    Public Property ProductsInPriceBookViewList() As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission) Implements PriceBook.IAddRemovePriceBookProductsView.ProductsInPriceBookViewList
        Get
            ' Reading the list rebuilds it from the grid's table named cProductsInTable. It
            ' reflects any edits made in the grid rather than the list last assigned.
            Return PriceBookCommissionProductList(cProductsInTable)
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission))
            ' Assigning a list rebinds the grid to a table built from it under the fixed name
            ' cProductsInTable. That is the same name the getter reads back.
            Me.dgvProductsInPriceBook.DataSource = GenerateGridDataSource(value, cProductsInTable, False, False)
        End Set
    End Property

    Public Property ProductsNotInAddedIDFiler() As Integer Implements PriceBook.IAddRemovePriceBookProductsView.ProductsNotInAddedIDFiler
        Get
            Return Me.cboProductNotInPriceBookProductsAdded.SelectedValue
        End Get
        Set(ByVal value As Integer)
            'NOT USED HERE
        End Set
    End Property

    Public Property ProductsNotInCategoryIDFiler() As Integer Implements PriceBook.IAddRemovePriceBookProductsView.ProductsNotInCategoryIDFiler
        Get
            Return Me.cboProductNotInPriceBookProductCategory.SelectedValue
        End Get
        Set(ByVal value As Integer)
            'NOT USED HERE
        End Set
    End Property

    Public Property ProductsNotInDepartmentIDFiler() As Integer Implements PriceBook.IAddRemovePriceBookProductsView.ProductsNotInDepartmentIDFiler
        Get
            Return Me.cboProductNotInPriceBookProductDepartment.SelectedValue
        End Get
        Set(ByVal value As Integer)
            'NOT USED HERE
        End Set
    End Property

    Public Property IsProductsNotInIsOnlyActiveFiler() As Boolean Implements PriceBook.IAddRemovePriceBookProductsView.IsProductsNotInIsOnlyActiveFiler
        Get
            Return Me.chkProductsNotInPriceBookOnlyActive.Checked
        End Get
        Set(ByVal value As Boolean)
            'NOT USED HERE
        End Set
    End Property

    Public Property ProductsNotInNameFiler() As String Implements PriceBook.IAddRemovePriceBookProductsView.ProductsNotInNameFiler
        Get
            Return Me.txtProductNotInPriceBookProduct.Text
        End Get
        Set(ByVal value As String)
            'NOT USED HERE
        End Set
    End Property

    Public Property ProductsNotInCodeFiler() As String Implements PriceBook.IAddRemovePriceBookProductsView.ProductsNotInCodeFiler
        Get
            Return Me.txtProductNotInPriceBookProductCode.Text
        End Get
        Set(ByVal value As String)
            'NOT USED HERE
        End Set
    End Property

    Public Property ProductsNotInPriceBookSearchList() As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission) Implements PriceBook.IAddRemovePriceBookProductsView.ProductsNotInPriceBookSearchList
        Get
            Return mProductsNotInPriceBookSearchList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission))
            mProductsNotInPriceBookSearchList = value
        End Set
    End Property

    Public Property ProductsNotInPriceBookViewList() As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission) Implements PriceBook.IAddRemovePriceBookProductsView.ProductsNotInPriceBookViewList
        Get
            Return PriceBookCommissionProductList(cProductsNotInTable)
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsPriceBookAPI.PriceBookCommission))
            ' Works like the in-price-book view list, but uses cProductsNotInTable and the not-in
            ' grid.
            dgvProductsNotInPriceBook.DataSource = GenerateGridDataSource(value, cProductsNotInTable, False, False)
        End Set
    End Property

    ''' <summary>
    ''' The lookup lists are kept as given for the Presenter. Nothing in these members binds them to
    ''' the filter combo boxes.
    ''' </summary>
    Public Property ProductCategoryLookUpList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemovePriceBookProductsView.ProductCategoryLookUpList
        Get
            Return mProductCategoryLookUpList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            mProductCategoryLookUpList = value
        End Set
    End Property

    Public Property ProductDepartmentLookUpList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IAddRemovePriceBookProductsView.ProductDepartmentLookUpList
        Get
            Return mProductDepartmentLookUpList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            mProductDepartmentLookUpList = value
        End Set
    End Property
#End Region

End Class
