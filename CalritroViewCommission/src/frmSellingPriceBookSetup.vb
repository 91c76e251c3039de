' A form for editing a selling price book, acting as the view of SellingPriceBookSetupPresenter:
' the presenter reads and fills the form through the ISellingPriceBookSetupView properties, and
' the form's handlers call back into the presenter to load, save, publish, search, export and
' reload. Products are held in an in-memory DataSet table. Each product category gets a header
' row, with that category's product rows under it. Hidden Boolean columns (bHeader, bVisible,
' bDeleted, bChanged, bSearchHidden, bSaved) drive the expand/collapse state, soft deletes and
' change tracking. When saving, those flags are turned into SellingPriceBookStructure objects with
' an ObjectState. Navigation walks a list of price book IDs chosen in a search dialog.
Option Explicit On
Option Infer Off

Imports Calritro.View.PriceBook
Imports Calritro.View.Common
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Presenter.PriceBook
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.mCommon
Imports System.Drawing
Imports System.ComponentModel
Imports Calritro.View
Imports Calritro.View.Utility


''' <summary>
''' The grid is the only editor for product prices. Rows are grouped by ProductCategoryID, and every
''' handler tells header rows from product rows by the bHeader cell, so any new row written into the
''' table must set that flag.
''' </summary>
Public Class frmSellingPriceBookSetup : Inherits frmBase
    Implements ISellingPriceBookSetupView

    ''' <summary>
    ''' Stays Nothing until the Presenter property first reads it, so the presenter is built against
    ''' this form on first use.
    ''' </summary>
    Private objPresenter As SellingPriceBookSetupPresenter = Nothing
    ''' <summary>
    ''' Filled by the search dialog through PriceBookIDs. It is read only after that dialog returns
    ''' OK, and its order sets the order of Next/Previous navigation.
    ''' </summary>
    Private mSelectedPriceBookIDList As List(Of Integer)
    Private mCopyPriceBookEffectiveDate As Date
    Private mCopyPriceBookCategoryID As Integer
    Private mCopyPriceBookName As String
    Private mProductCategoryLookUpList As List(Of ReferenceData)
    Private mProductDepartmentLookUpList As List(Of ReferenceData)
    Private mProductSupplierLookUpList As List(Of ReferenceData)
    ''' <summary>
    ''' The book being edited. Only ObjectID is set here before a load; the presenter fills the
    ''' rest.
    ''' </summary>
    Private mPriceBook As wsPriceBookAPI.PriceBook
    Private mPriceBookSearched As wsPriceBookAPI.PriceBook
    ''' <summary>
    ''' Rebuilt by every CreateDataSet call. Its table "SellingPriceBookStructure" is the grid's
    ''' data source and the source of the lists sent for saving.
    ''' </summary>
    Private mDS As DataSet
    ''' <summary>
    ''' Expand and collapse icons for header rows. ToggleCategory pairs each image with a "PLUS" or
    ''' "MINUS" tag, and CellClick reads that tag to decide the next toggle.
    ''' </summary>
    Private mPLUS As New Drawing.Bitmap(CType(My.Resources.ResourceManager.GetObject("ss_sub_plus_16"), Image))
    Private mMINUS As New Drawing.Bitmap(CType(My.Resources.ResourceManager.GetObject("ss_sub_minus_16"), Image))
    Private mBLANK As New Drawing.Bitmap(CType(My.Resources.ResourceManager.GetObject("blank"), Image))
    Private mDELETE As New Drawing.Bitmap(CType(My.Resources.ResourceManager.GetObject("delete2"), Image))
    ''' <summary>
    ''' A single font object shared by every header row through BoldHeaderRowsFont.
    ''' </summary>
    Private mHeaderFont As New Font("Tahoma", 8, FontStyle.Bold)
    Private mIsAdvanced As Boolean = False
    Private mPublished As Boolean = False

    ''' <summary>
    ''' Index into PriceBookIDs of the book now shown. btnOpen sets it to -1 so that the first Next
    ''' step lands on index 0.
    ''' </summary>
    Private mCurrentPriceBookIndex As Integer = 0
    ''' <summary>
    ''' Starts True, and btnSave_Click sets it False before saving. It is exposed through
    ''' IsIgnoreSaveConfirmations for the presenter to read.
    ''' </summary>
    Private mIsIgnoreSaveConfirmations As Boolean = True

    ''' <summary>
    ''' True only while btnWithinResult_Click runs, because the Finally block always clears it
    ''' again.
    ''' </summary>
    Private bSearchWithin As Boolean = False
    Private strCurrency As String = String.Empty

    Dim acceptableKey As Boolean = False
    Dim sign As String = String.Empty

    Private Property Presenter() As SellingPriceBookSetupPresenter
        Get
            ' Lazy creation means the form can be built before any presenter exists, and one
            ' presenter is reused afterwards.
            If objPresenter Is Nothing Then objPresenter = New SellingPriceBookSetupPresenter(Me)
            Return objPresenter
        End Get
        Set(ByVal value As SellingPriceBookSetupPresenter)
            objPresenter = value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim fromPriceBooKSearch As frmPriceBookSearch
        Try
            fromPriceBooKSearch = New frmPriceBookSearch
            fromPriceBooKSearch.CalritroOwner = Me
            fromPriceBooKSearch.Owner = Me
            fromPriceBooKSearch.StartPosition = FormStartPosition.CenterParent
            fromPriceBooKSearch.IsCopySearch = False
            If fromPriceBooKSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Starting at -1 lets LoadPriceBook(True) step forward to index 0. For example,
                ' with three IDs, -1 is less than 2, so the index becomes 0.
                mCurrentPriceBookIndex = -1
                If Not PriceBookIDs Is Nothing AndAlso PriceBookIDs.Count > 0 Then
                    LoadPriceBook(True)
                End If
            End If
            fromPriceBooKSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Cursor = BusyMousePointer

            ' Clearing this flag before SavePriceBook marks the save as user-started rather than
            ' internal.
            IsIgnoreSaveConfirmations = False

            SavePriceBook(False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            Cursor = NormalMousePointer
        End Try
    End Sub

    Private Sub btnPublish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPublish.Click
        Try
            Cursor = BusyMousePointer

            ' The first argument is True here, while SavePriceBook passes False. On success the
            ' book is reloaded. On failure the book's IsPublished flag is set back to False.
            If Presenter.OnSave(True, False) Then
                Presenter.OnLoad(False, False)
            Else
                Me.PriceBook.IsPublished = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            Cursor = NormalMousePointer
        End Try
    End Sub
    Private Sub btnWithinResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWithinResult.Click
        Try
            Cursor = BusyMousePointer
            ' The flag is raised only for the length of the presenter call, so the presenter can
            ' check it while filtering within the current results.
            bSearchWithin = True
            Presenter.OnSearchWithinResults()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            Cursor = NormalMousePointer
            bSearchWithin = False
        End Try
    End Sub
    Private Sub tsNewCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsNewCopy.Click
        Dim fromPriceBookSearch As frmPriceBookSearch
        Dim fromPriceBookCopyOptions As frmPriceBookSetupCopyOptions
        Try
            fromPriceBookSearch = New frmPriceBookSearch
            fromPriceBookSearch.CalritroOwner = Me
            fromPriceBookSearch.Owner = Me
            fromPriceBookSearch.StartPosition = FormStartPosition.CenterParent
            fromPriceBookSearch.IsCopySearch = True
            If fromPriceBookSearch.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not PriceBookIDs Is Nothing AndAlso PriceBookIDs.Count > 0 Then
                    ' The form is cleared before the copy-options dialog opens. The first selected
                    ' ID and the CopyPriceBook* values set during the search seed that dialog.
                    ' Nothing further happens here when that dialog returns OK.
                    Initialize()

                    fromPriceBookCopyOptions = New frmPriceBookSetupCopyOptions
                    fromPriceBookCopyOptions.CalritroOwner = Me
                    fromPriceBookCopyOptions.Owner = Me
                    fromPriceBookCopyOptions.StartPosition = FormStartPosition.CenterParent
                    fromPriceBookCopyOptions.PriceBookID = PriceBookIDs.Item(0)
                    fromPriceBookCopyOptions.PriceBookCategoryID = CopyPriceBookCategoryID
                    fromPriceBookCopyOptions.EffectiveDate = CopyPriceBookEffectiveDate
                    fromPriceBookCopyOptions.PriceBookName = CopyPriceBookName


                    If fromPriceBookCopyOptions.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    End If

                    fromPriceBookCopyOptions.Dispose()
                End If
            End If
            fromPriceBookSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub tsNewBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsNewBlank.Click
        Try
            Initialize()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub llAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llAdvance.Click
        Try
            ' mIsAdvanced is flipped after the panel and link text are updated, so each click
            ' alternates between showing and hiding the filter panel.
            If mIsAdvanced = True Then
                pnlFilter.Visible = False
                llAdvance.Text = TranslateText("More>>", "")
            Else
                pnlFilter.Visible = True
                llAdvance.Text = TranslateText("<<Hide", "")
            End If
            mIsAdvanced = Not mIsAdvanced
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    Private Sub dgvDetails_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDetails.DataError
        Try
            ' Handling DataError shows the grid's conversion error through ErrorMessage in place
            ' of the DataGridView default error dialog.
            ErrorMessage = e.Exception.Message
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub dgvDetails_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellValueChanged
        Try
            If e.RowIndex >= 0 Then
                ' Only product-row price edits mark a row changed. PriceBookStructureList(True)
                ' then picks up rows with bChanged or bDeleted set. Header-row price edits are
                ' handled by CellEndEdit instead.
                If dgvDetails.Columns(e.ColumnIndex).Name = "ProductSellingPrice" AndAlso dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = False Then
                    dgvDetails.Rows(e.RowIndex).Cells("bChanged").Value = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    Private Sub dgvDetails_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellClick
        Dim dgvComboCell As DataGridViewComboBoxCell
        Dim dgvExpendCollapseCell As DataGridViewImageCell
        Dim bExpandGroup As Boolean
        Dim sellingPriceBookProductHistory As frmSellingPriceBookProductHistory
        Try
            If e.RowIndex >= 0 Then
                dgvComboCell = Nothing
                ' Clicking the icon or the category name toggles a header row's group. A "MINUS"
                ' tag means the group is shown, so the click collapses it; any other tag expands
                ' it.
                If dgvDetails.Columns(e.ColumnIndex).Name = "Collaps" Or dgvDetails.Columns(e.ColumnIndex).Name = "ProductCategoryName" Then
                    If dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = True Then
                        dgvExpendCollapseCell = CType(dgvDetails.Rows(e.RowIndex).Cells("Collaps"), DataGridViewImageCell)
                        bExpandGroup = True
                        If CStr(dgvExpendCollapseCell.Tag) = "MINUS" Then bExpandGroup = False
                        ToggleCategory(e.RowIndex, bExpandGroup)
                    End If
                ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "btnRemove" Then
                    ' DeleteRow works on both header rows (the whole category) and product rows,
                    ' and asks for confirmation itself.
                    DeleteRow(e.RowIndex)
                ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "Details" AndAlso dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = False Then

                    sellingPriceBookProductHistory = New frmSellingPriceBookProductHistory()
                    CType(sellingPriceBookProductHistory, Calritro.View.Common.frmBase).CalritroOwner = Me
                    sellingPriceBookProductHistory.StartPosition = FormStartPosition.CenterScreen

                    ' The product history dialog is opened only for product rows. It receives the
                    ' ProductID and the ProductCategoryName cell, which holds the product name on
                    ' product rows.
                    sellingPriceBookProductHistory.ProductID = CInt(dgvDetails.Rows(e.RowIndex).Cells("ProductID").Value)
                    sellingPriceBookProductHistory.Product = CStr(dgvDetails.Rows(e.RowIndex).Cells("ProductCategoryName").Value)

                    sellingPriceBookProductHistory.ShowDialog()
                    sellingPriceBookProductHistory.Dispose()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    Private Sub dgvDetails_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellEndEdit
        Dim strColumnName As String
        Dim dgvCurrentRow As DataGridViewRow
        Try
            strColumnName = dgvDetails.Columns(e.ColumnIndex).Name
            ' Typing a price on a header row is a bulk entry. The number is copied into every
            ' product row of the same ProductCategoryID, and those rows are made visible. A
            ' non-numeric entry exits and leaves the header cell as typed.
            If dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value AndAlso strColumnName = "ProductSellingPrice" Then
                If IsNumeric(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    For Each dgvCurrentRow In dgvDetails.Rows
                        If Not dgvCurrentRow.Cells("bHeader").Value AndAlso dgvCurrentRow.Cells("ProductCategoryID").Value = dgvDetails.Rows(e.RowIndex).Cells("ProductCategoryID").Value Then
                            ' Assigning the value through the grid raises CellValueChanged for
                            ' each product row, which sets bChanged and so includes the row in the
                            ' changed list.
                            dgvCurrentRow.Cells(e.ColumnIndex).Value = dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value()
                            dgvCurrentRow.Cells("bVisible").Value = True
                        End If
                    Next
                Else
                    Exit Sub
                End If
                ' The header's own price is cleared afterwards, so header rows never keep a price.
                ' The group is then expanded to show the updated products.
                dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value() = DBNull.Value
                ToggleCategory(e.RowIndex, True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    Private Sub dgvDetails_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellLeave

    End Sub
    Private Sub dgvDetails_CellStateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles dgvDetails.CellStateChanged
        Dim strColumnName As String
        Try
            ' Only the transition into the Selected state is handled. Every other state change
            ' exits at once.
            If Not e.Cell Is Nothing AndAlso e.StateChanged = DataGridViewElementStates.Selected Then
            Else
                Exit Sub
            End If

            strColumnName = dgvDetails.Columns(e.Cell.ColumnIndex).Name
            ' Any cell outside the selling-price column is deselected as soon as it is selected,
            ' so the price column is the only one that can stay selected.
            If Not strColumnName.Equals("ProductSellingPrice") Then
                e.Cell.Selected = False
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub dgvDetails_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try
            DgvCellContentClick(e)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    Private Sub dgvDetails_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentDoubleClick
        Try
            DgvCellContentClick(e)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    Private Sub dgvDetails_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvDetails.EditingControlShowing
        Try
            ' Only combo-box editors get the selection handler. Other editing controls are left
            ' alone.
            If Not e.Control Is Nothing AndAlso TypeOf (e.Control) Is ComboBox Then
                Dim editingComboBox As ComboBox = CType(e.Control, ComboBox)
                AddHandler editingComboBox.SelectedIndexChanged, AddressOf EditingComboBox_SelectedIndexChanged
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    Private Sub dgvDetails_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvDetails.CellValidating
        Dim dAmount As Decimal
        Try
            ' The empty branches exempt new rows, header rows, icon columns, and an empty entry
            ' over a DBNull cell from validation. Only a product price that Decimal.TryParse
            ' rejects reaches the cancel.
            If dgvDetails.Rows(e.RowIndex).IsNewRow Then
            ElseIf CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
            ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "Collaps" OrElse dgvDetails.Columns(e.ColumnIndex).Name = "btnRemove" Then
            ElseIf e.FormattedValue.GetType() Is GetType(String) AndAlso e.FormattedValue = String.Empty AndAlso IsDBNull(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value()) Then

            ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "ProductSellingPrice" AndAlso Not Decimal.TryParse(e.FormattedValue.ToString, dAmount) Then
                ' Cancelling keeps focus in the cell until the text parses. For example, "12.5x"
                ' is held in the cell, while "12.50" passes.
                e.Cancel = True

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnNavigateNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigateNext.Click
        Try
            ' Moving to another book discards edits, so the user must confirm when the presenter
            ' reports unsaved changes.
            If Presenter.CheckPriceBookChanged(True, True) Then
                If Not Confirm(TranslateText("Do you wish to proceed without saving changes?", "")) Then
                    Exit Sub
                End If
            End If

            LoadPriceBook(True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnNavigatePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigatePrevious.Click
        Try
            If Presenter.CheckPriceBookChanged(True, True) Then
                If Not Confirm(TranslateText("Do you wish to proceed without saving changes?", "")) Then
                    Exit Sub
                End If
            End If

            LoadPriceBook(False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            ' Export and import both need a saved state first. They stop with a message, without
            ' offering to continue, while changes are pending.
            If Presenter.CheckPriceBookChanged(True, True) Then
                ErrorMessage = TranslateText("Please save before proceeding further", "")
                Exit Sub
            End If
            Cursor = BusyMousePointer
            Presenter.OnExport()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            Cursor = NormalMousePointer
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim fromImportFile As frmImportFile

        Try
            ' The import dialog is given the book ID and the full current product list. After it
            ' returns OK, the products are reloaded from the presenter rather than merged here.
            If Presenter.CheckPriceBookChanged(True, True) Then
                ErrorMessage = TranslateText("Please save before proceeding further", "")
                Exit Sub
            End If

            fromImportFile = New frmImportFile()
            fromImportFile.Owner = Me
            fromImportFile.CalritroOwner = Me
            fromImportFile.ImportType = ImportExportTypes.SellingPriceBookProduct
            ' With no book loaded, ObjectID 0 is passed.
            fromImportFile.ObjectID = CInt(IIf(PriceBook IsNot Nothing, PriceBook.ObjectID, 0))
            fromImportFile.ExistingData = SellingPriceBookStructureList
            fromImportFile.StartPosition = FormStartPosition.CenterScreen

            If fromImportFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                Cursor = BusyMousePointer
                Presenter.OnReloadProducts()
            End If
            fromImportFile.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            Cursor = NormalMousePointer
        End Try
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Dim fromHistory As frmPriceBookHistory
        Dim dPriceBook As Dictionary(Of Integer, String)
        Try
            fromHistory = New frmPriceBookHistory()
            fromHistory.CalritroOwner = Me
            fromHistory.Owner = Me
            fromHistory.StartPosition = FormStartPosition.CenterParent
            ' The history dialog gets a one-entry ID-to-name map only for a book that has an
            ' ObjectID. Otherwise it opens without a book.
            If Not PriceBook Is Nothing AndAlso PriceBook.ObjectID > 0 Then
                dPriceBook = New Dictionary(Of System.Int32, System.String)
                dPriceBook.Add(CInt(PriceBook.ObjectID), PriceBook.PriceBookName)
                fromHistory.PriceBook = dPriceBook
            End If

            fromHistory.ShowDialog()
            fromHistory.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnAddRemoveProducts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddRemoveProducts.Click
        Dim formAddRemovePriceBookStructures As frmAddRemoveSellingPriceBookProducts
        Dim dPriceBook, dPriceBookCategory As Dictionary(Of Int32, String)

        Try
            ' This check passes False as its first argument, unlike navigation, export and import,
            ' which pass True.
            If Presenter.CheckPriceBookChanged(False, True) Then
                ErrorMessage = Common.mCommon.TranslateText("Please save before proceeding further", "")
                Exit Sub
            End If

            formAddRemovePriceBookStructures = New frmAddRemoveSellingPriceBookProducts()
            formAddRemovePriceBookStructures.CalritroOwner = Me
            formAddRemovePriceBookStructures.Owner = Me
            formAddRemovePriceBookStructures.StartPosition = FormStartPosition.CenterParent

            If Not PriceBook Is Nothing AndAlso PriceBook.ObjectID > 0 Then
                dPriceBook = New Dictionary(Of Int32, String)
                dPriceBook.Add(CInt(PriceBook.ObjectID), PriceBook.PriceBookName)
                dPriceBookCategory = New Dictionary(Of Int32, String)
                ' The category map uses the combo's SelectedValue and display text together with
                ' the effective date. The reload afterwards happens only when the dialog reports
                ' that products were saved.
                dPriceBookCategory.Add(CInt(cboPriceBookCategory.SelectedValue), cboPriceBookCategory.Text)
                formAddRemovePriceBookStructures.PriceBook = dPriceBook
                formAddRemovePriceBookStructures.PriceBookCategory = dPriceBookCategory
                formAddRemovePriceBookStructures.EffectiveFrom = dtpEffectiveDate.Value.Date
            End If

            formAddRemovePriceBookStructures.ShowDialog()
            If formAddRemovePriceBookStructures.IsProductsSaved Then
                Presenter.OnReloadProducts()
            End If
            formAddRemovePriceBookStructures.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    Private Sub llExpandAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llExpandAll.LinkClicked
        Try
            ExpandCollapse(True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub llCollapseAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCollapseAll.LinkClicked
        Try
            ExpandCollapse(False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
    Private Sub frmSellingPriceBookSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Closing is cancelled when there are unsaved changes and the user answers No.
            If Presenter.CheckPriceBookChanged(True, True) Then
                If Not Confirm(TranslateText("Do you wish to proceed without saving changes?", "")) Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub frmPriceBook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = BusyMousePointer

            lblSavePublishConfirmation.Text = "* " & TranslateText("Draft version will be saved when save action is performed", "") & ". " & TranslateText("Price book will only become effective after publishing", "") & "."

            ' The presenter's form-load step runs before the grid columns are built and the form
            ' is reset, and the reset calls Presenter.OnReset.
            Presenter.OnFormLoad()

            GridInitialize()
            Initialize()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        Finally
            Cursor = NormalMousePointer
        End Try
    End Sub

    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Int32 = FormStartPosition.CenterScreen) Implements ISellingPriceBookSetupView.LoadForm
        Try
            ' The start position arrives as an Int32 and is cast back to FormStartPosition. It is
            ' applied before Show or ShowDialog, which is when WinForms uses it.
            StartPosition = CType(iFormStartPosition, FormStartPosition)
            If showDialog Then
                Me.ShowDialog()
            Else
                Show()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Overloads Function Confirm(ByVal confirmationMsg As String) As Boolean Implements ISellingPriceBookSetupView.Confirm
        Try
            ' The DialogResult is compared with MsgBoxResult.Yes, whose underlying value matches
            ' DialogResult.Yes, so the function returns True only for Yes.
            Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = MsgBoxResult.Yes
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Sub LoadCopyPriceBook(ByVal iPriceBookID As Integer, Optional ByVal bIsLoadDefaultPrice As Boolean = False) Implements ISellingPriceBookSetupView.LoadCopyPriceBook
        Try
            ' A PriceBook object is created on demand, so only the source ID needs to be set
            ' before the presenter loads it in copy mode.
            If PriceBook Is Nothing Then PriceBook = New wsPriceBookAPI.PriceBook()
            PriceBook.ObjectID = iPriceBookID
            Presenter.OnLoad(True, bIsLoadDefaultPrice)
            btnSave.Enabled = True
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Function SavePriceBook(Optional ByVal IsCopySave As Boolean = False) As Boolean Implements ISellingPriceBookSetupView.SavePriceBook
        Try
            ' After a successful save the book is reloaded. The buttons that need a stored book
            ' are enabled only then.
            If Presenter.OnSave(False, IsCopySave) Then
                Presenter.OnLoad(False, False)
                btnHistory.Enabled = True
                btnExport.Enabled = True
                btnImport.Enabled = True
                btnAddRemoveProducts.Enabled = True

                Return True
            End If

            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub Initialize() Implements ISellingPriceBookSetupView.Initialize
        Try
            ' Returns the form to a blank new-book state. It disables actions that need a saved
            ' book and re-enables the header input controls before resetting the values.
            pnlFilter.Visible = False

            btnHistory.Enabled = False
            btnPublish.Enabled = False

            btnExport.Enabled = False
            btnImport.Enabled = False
            btnAddRemoveProducts.Enabled = False

            InitializeControls(True)

            ResetValues()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub ApplyCommonValues(ByVal iMarginType As Int32, ByVal dMargin As Decimal, ByVal bIsExpanded As Boolean, ByVal bShowConfirmation As Boolean) Implements ISellingPriceBookSetupView.ApplyCommonValues
        Dim dPrice, dNewPrice As Decimal
        Dim dgvCurrentRow As DataGridViewRow

        Try
            ' Nothing happens for an empty grid, a zero margin, or a margin type of 1 or less.
            ' Type 2 adds an amount, for example price 10 with margin 2.5 gives 12.5. Type 3
            ' applies a percentage, for example price 10 with margin 20 gives 10 × 120 / 100 = 12.
            If dgvDetails.Rows.Count > 0 AndAlso dMargin <> 0 AndAlso iMarginType > 1 Then

                If bShowConfirmation AndAlso Not Confirm(TranslateText("Do you wish to apply entered values?", "")) Then Exit Sub

                For Each dgvCurrentRow In dgvDetails.Rows

                    ' Header rows and rows hidden by a search are skipped, so a bulk change
                    ' applies only to products that a search has not hidden. A DBNull price counts
                    ' as 0.
                    If Not dgvCurrentRow.Cells("bHeader").Value AndAlso Not dgvCurrentRow.Cells("bSearchHidden").Value Then

                        dPrice = CDec(IIf(IsDBNull(dgvCurrentRow.Cells("ProductSellingPrice").Value), 0, dgvCurrentRow.Cells("ProductSellingPrice").Value))

                        If iMarginType = 2 Then
                            dNewPrice = dPrice + dMargin
                        ElseIf iMarginType = 3 Then
                            ' Percentages below -100 would give a negative multiplier, so they
                            ' force the price to 0. For example, -50 on 10 gives 5, while -150
                            ' gives 0.
                            If dMargin >= -100 Then
                                dNewPrice = dPrice * ((dMargin + 100) / 100)
                            Else
                                dNewPrice = 0
                            End If
                        End If

                        ' Results of zero or less are stored as 0. For example, price 3 with
                        ' margin -5 under type 2 gives -2, which is stored as 0.
                        If dNewPrice > 0 Then
                            dgvCurrentRow.Cells("ProductSellingPrice").Value = dNewPrice
                        Else
                            dgvCurrentRow.Cells("ProductSellingPrice").Value = 0
                        End If

                    End If

                Next

                ' Rebuilding the expand or collapse state restores row visibility after the values
                ' change.
                ExpandCollapse(bIsExpanded)

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Function DeletePriceBook() As Boolean Implements ISellingPriceBookSetupView.DeletePriceBook
        Try
            Return Presenter.OnDeletePriceBook()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function GetExportFileName() As String
        Dim saveDialog As Windows.Forms.SaveFileDialog
        Try
            saveDialog = New Windows.Forms.SaveFileDialog()
            saveDialog.Title = "Save excel file"
            saveDialog.Filter = "Excel Files (*.xls;*.xlsx;)|*.xls;*.xlsx;"
            saveDialog.FilterIndex = 0

            ' Returns an empty string when the dialog is cancelled, so callers can test for empty
            ' to detect a cancel.
            If saveDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                GetExportFileName = saveDialog.FileName
                saveDialog.RestoreDirectory = True
                saveDialog.Reset()
                saveDialog.Dispose()
            Else
                GetExportFileName = String.Empty
                saveDialog.Dispose()
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Sub DgvCellContentClick(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ExpandCollapse(ByVal bIsExpanded As Boolean)
        Try
            ' ToggleCategory runs once for each header row, and each call runs a full ShowHideRows
            ' pass.
            If dgvDetails.Rows.Count > 0 Then

                For Each drCurrentRow As DataGridViewRow In dgvDetails.Rows
                    If CBool(drCurrentRow.Cells("bHeader").Value) Then ToggleCategory(drCurrentRow.Index, bIsExpanded)
                Next

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub ToggleCategory(ByVal iRowIndex As Integer, ByVal bIsExpanded As Boolean)
        Dim dgvExpendCollapseCell As DataGridViewImageCell
        Dim dtGrid As DataTable
        Dim drRows() As DataRow
        Try
            ' The icon and tag are set first, so CellClick's next toggle reads the new state.
            dgvExpendCollapseCell = CType(dgvDetails.Rows(iRowIndex).Cells("Collaps"), DataGridViewImageCell)

            If bIsExpanded = False Then
                dgvExpendCollapseCell.Value = mPLUS
                dgvExpendCollapseCell.Tag = "PLUS"
            Else
                dgvExpendCollapseCell.Value = mMINUS
                dgvExpendCollapseCell.Tag = "MINUS"
            End If

            dtGrid = CType(dgvDetails.DataSource, DataTable)
            If Not dtGrid Is Nothing Then
                ' Visibility is changed on the bound DataTable rows, filtered by category, for
                ' example "ProductCategoryID =7". The grid rows read bVisible through the binding.
                ' Header rows keep their flag.
                drRows = dtGrid.Select("ProductCategoryID =" & dgvDetails.Rows(iRowIndex).Cells("ProductCategoryID").Value)

                If Not drRows Is Nothing AndAlso drRows.Length > 0 Then
                    For Each drTemp As DataRow In drRows
                        If drTemp.Item("bHeader") = False Then
                            drTemp.Item("bVisible") = bIsExpanded
                        End If
                    Next
                End If
            End If

            ' ShowHideRows turns the updated bVisible flags into actual row visibility.
            ShowHideRows()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub ShowHideRows()
        Try
            ' Only product rows are hidden or shown here. A product row is visible only when
            ' bVisible is True and both bDeleted and bSearchHidden are False. Any one of them can
            ' hide it.
            For Each dgvCurrentRow As DataGridViewRow In dgvDetails.Rows
                If CBool(Not dgvCurrentRow.Cells("bHeader").Value) Then
                    ' Before each product row changes, the current cell is moved to the header row
                    ' of its own group. WinForms refuses to hide the row that holds the current
                    ' cell, and header rows are never hidden here.
                    dgvDetails.CurrentCell = dgvDetails.Item(dgvDetails.CurrentCell.ColumnIndex, GetHeaderRowIndex(dgvDetails.CurrentCell.RowIndex))
                    dgvCurrentRow.Visible = CBool(dgvCurrentRow.Cells("bVisible").Value)
                    If CBool(dgvCurrentRow.Cells("bDeleted").Value) Then
                        dgvCurrentRow.Visible = False
                    End If
                    If CBool(dgvCurrentRow.Cells("bSearchHidden").Value) Then
                        dgvCurrentRow.Visible = False
                    End If
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Function GetHeaderRowIndex(ByVal RowIndex As Integer) As Integer
        Dim bHeaderFound, bTempIncrement As Boolean
        Dim intReturnIndex As Integer
        Try
            bHeaderFound = False
            intReturnIndex = 0
            bTempIncrement = True
            ' Searches upward from RowIndex for the nearest row with bHeader set. If the search
            ' reaches row 0 without a hit, it turns and searches downward. For example, with a
            ' header at 0 and products at 1 and 2, starting at 2 checks rows 2, 1 and 0, and
            ' returns 0.
            Do While bHeaderFound = False
                If CBool(dgvDetails.Rows(RowIndex).Cells("bHeader").Value) Then
                    intReturnIndex = RowIndex
                    bHeaderFound = True
                End If

                ' Once row 0 is reached, the direction switches permanently to downward for the
                ' rest of the loop.
                If RowIndex = 0 Then bTempIncrement = False

                If bTempIncrement Then
                    RowIndex = RowIndex - 1
                Else
                    RowIndex = RowIndex + 1
                End If
            Loop

            Return intReturnIndex
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Sub LoadPriceBook(ByVal IsNext As Boolean)
        Try
            If Not PriceBookIDs Is Nothing AndAlso PriceBookIDs.Count > 0 Then
                ' Nothing happens without selected IDs. A PriceBook object is created on demand so
                ' that only its ObjectID needs setting before the presenter loads it.
                If PriceBook Is Nothing Then PriceBook = New wsPriceBookAPI.PriceBook()

                ' The index is clamped to the list. With three IDs, Next moves 0, 1, 2 and then
                ' stays at 2, and Previous stops at 0.
                If IsNext AndAlso PriceBookIDs.Count - 1 > mCurrentPriceBookIndex Then mCurrentPriceBookIndex = mCurrentPriceBookIndex + 1
                If Not IsNext AndAlso mCurrentPriceBookIndex > 0 Then mCurrentPriceBookIndex = mCurrentPriceBookIndex - 1

                PriceBook.ObjectID = PriceBookIDs(mCurrentPriceBookIndex)

                Presenter.OnLoad(False, False)

                ' Export, import and publish depend on the loaded product table having rows.
                ' Publish is offered only when the loaded book is not yet published.
                If Not mDS Is Nothing AndAlso mDS.Tables.Count > 0 AndAlso mDS.Tables(0).Rows.Count > 0 Then
                    btnExport.Enabled = True
                    btnImport.Enabled = True

                    'If not published, enable publish
                    If IsPublished = True Then
                        btnPublish.Enabled = False
                    Else
                        btnPublish.Enabled = True
                    End If
                Else
                    btnExport.Enabled = False
                    btnImport.Enabled = False
                    btnPublish.Enabled = False
                End If

                btnSave.Enabled = True
                btnHistory.Enabled = True
                btnAddRemoveProducts.Enabled = True

                ' Navigation buttons follow the index. At the last ID, Next is disabled. At index
                ' 0, Previous is disabled. With a single ID, both are disabled.
                If mCurrentPriceBookIndex = PriceBookIDs.Count - 1 Then btnNavigateNext.Enabled = False
                If mCurrentPriceBookIndex = 0 Then btnNavigatePrevious.Enabled = False

                If mCurrentPriceBookIndex < PriceBookIDs.Count - 1 Then btnNavigateNext.Enabled = True
                If mCurrentPriceBookIndex > 0 Then btnNavigatePrevious.Enabled = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub EditingComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub CreateGridColumns()
        Try
            GridInitialize()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub GridInitialize()
        Dim TmpGridControl As DataGridViewColumnCollection
        Try
            ' Rows and columns are cleared before rebuilding, so the grid can be rebuilt for each
            ' product list without keeping old columns.
            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()
            GridStyling(dgvDetails)

            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.RowHeadersVisible = False
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            TmpGridControl = dgvDetails.Columns

            ' The Name given to each column is the key that every handler passes to Cells(...), so
            ' renaming a column means updating those lookups.
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("", ""), "Collaps", 25, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.Icon, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Price Book Structure ID", ""), "ObjectID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.ReadOnlyText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Product Category ID", ""), "ProductCategoryID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.ReadOnlyText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Product Category / Name", ""), "ProductCategoryName", 350, DataGridViewContentAlignment.NotSet, True, GridColumnType.ReadOnlyText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Product ID", ""), "ProductID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.ReadOnlyText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))

            ' The fifth argument is False only for ProductSellingPrice. That is also the only
            ' column CellStateChanged lets stay selected.
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Selling Price", ""), "ProductSellingPrice", 125, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.ReadOnlyText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Average Cost", ""), "ProductAvgCost", 125, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.ReadOnlyText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Last Purchased Price", ""), "ProductLastPurchasedPrice", 125, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.ReadOnlyText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing, False))

            ' The flag columns have zero width. They carry per-row state between CreateDataSet,
            ' the handlers and PriceBookStructureList.
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Header", ""), "bHeader", 0, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBoxText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("IsSaved", ""), "bSaved", 0, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBoxText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Visible", ""), "bVisible", 0, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBoxText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Deleted", ""), "bDeleted", 0, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBoxText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Changed", ""), "bChanged", 0, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBoxText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("SearchHidden", ""), "bSearchHidden", 0, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBoxText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Product Department", ""), "ProductDepartmentID", 0, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.ReadOnlyText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Product Supplier", ""), "ProductSupplierID", 0, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.ReadOnlyText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing, False))

            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("Del.", ""), "btnRemove", 50, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.Icon, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing, False))
            TmpGridControl.Add(AddDataGridViewColumn(TranslateText("History", ""), "Details", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.ImageText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing, False))
            TmpGridControl = Nothing
            GridStyling(dgvDetails)

            GridColor()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function PriceBookStructureList(ByVal bOnlyChanges As Boolean) As List(Of SellingPriceBookStructure)
        Dim priceBookStructure As SellingPriceBookStructure
        Dim drArray() As DataRow
        Dim dr As DataRow
        Dim sPTsList As List(Of SellingPriceBookStructure)

        Try
            sPTsList = New List(Of SellingPriceBookStructure)

            priceBookStructure = Nothing
            drArray = Nothing

            ' With bOnlyChanges, only product rows whose bChanged or bDeleted is set are taken.
            ' Otherwise every product row is taken. A missing DataSet or table gives an empty
            ' list, not Nothing.
            If bOnlyChanges Then
                If Not mDS Is Nothing AndAlso Not mDS.Tables("SellingPriceBookStructure") Is Nothing Then
                    drArray = mDS.Tables("SellingPriceBookStructure").Select("bHeader=false AND (bChanged=true OR bDeleted=true)")
                Else
                    drArray = Nothing
                End If
            Else
                If Not mDS Is Nothing AndAlso Not mDS.Tables("SellingPriceBookStructure") Is Nothing Then
                    drArray = mDS.Tables("SellingPriceBookStructure").Select("bHeader=false")
                End If
            End If

            If Not drArray Is Nothing AndAlso drArray.Length > 0 Then
                For Each dr In drArray
                    priceBookStructure = New SellingPriceBookStructure()

                    With priceBookStructure
                        .ObjectID = CLng(IIf(IsDBNull(dr.Item("ObjectID")), 0, dr.Item("ObjectID")))
                        .ProductCategoryID = CInt(IIf(IsDBNull(dr.Item("ProductCategoryID")), 0, dr.Item("ProductCategoryID")))
                        .ProductCode = CStr(IIf(IsDBNull(dr.Item("ProductCode")), String.Empty, dr.Item("ProductCode")))
                        .ProductID = CInt(IIf(IsDBNull(dr.Item("ProductID")), 0, dr.Item("ProductID")))
                        .ProductName = CStr(IIf(IsDBNull(dr.Item("ProductCategoryName")), String.Empty, dr.Item("ProductCategoryName")))
                        .ProductDepartmentID = CInt(IIf(IsDBNull(dr.Item("ProductDepartmentID")), 0, dr.Item("ProductDepartmentID")))
                        .ProductDefaultSupplierID = CInt(IIf(IsDBNull(dr.Item("ProductSupplierID")), 0, dr.Item("ProductSupplierID")))

                        .ProductSellingPrice = CDec(IIf(IsDBNull(dr.Item("ProductSellingPrice")), 0D, dr.Item("ProductSellingPrice")))
                        .ProductAvgCost = CDec(IIf(IsDBNull(dr.Item("ProductAvgCost")), 0D, dr.Item("ProductAvgCost")))
                        .ProductLastPurchasedPrice = CDec(IIf(IsDBNull(dr.Item("ProductLastPurchasedPrice")), 0D, dr.Item("ProductLastPurchasedPrice")))

                        .CreatedUserID = LogedInEmployeeID
                        ' A row with bSaved False is marked with OwnerTypeID -1. CreateDataSet
                        ' maps that value back to bSaved False and bSearchHidden True, so the flag
                        ' survives a round trip.
                        If IIf(IsDBNull(dr.Item("bSaved")), True, dr.Item("bSaved")) = False Then

                            .OwnerTypeID = -1
                        End If

                        ' The state comes from ObjectID and bDeleted. ID 0 kept becomes Add, ID 0
                        ' deleted becomes Clean, ID above 0 kept becomes Modified, and ID above 0
                        ' deleted becomes Delete.
                        If .ObjectID = 0 AndAlso Not dr.Item("bDeleted") Then
                            .ObjectState = wsPriceBookAPI.ObjectState.Add
                        ElseIf .ObjectID = 0 AndAlso dr.Item("bDeleted") Then
                            .ObjectState = wsPriceBookAPI.ObjectState.Clean
                        ElseIf .ObjectID > 0 AndAlso Not dr.Item("bDeleted") Then
                            .ObjectState = wsPriceBookAPI.ObjectState.Modified
                        ElseIf .ObjectID > 0 AndAlso dr.Item("bDeleted") Then
                            .ObjectState = wsPriceBookAPI.ObjectState.Delete

                        End If

                        If .ObjectState = wsPriceBookAPI.ObjectState.Add Then
                            .CreatedUserID = LogedInEmployeeID
                        ElseIf .ObjectState = wsPriceBookAPI.ObjectState.Modified Then
                            .LastUpdatedUserID = LogedInEmployeeID
                        End If
                    End With
                    ' Clean rows are left out, so a product added and then deleted before saving
                    ' is never sent.
                    If Not priceBookStructure.ObjectState = wsPriceBookAPI.ObjectState.Clean Then
                        sPTsList.Add(priceBookStructure)
                    End If
                Next
            End If

            Return sPTsList

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub DeleteRow(ByVal rowIndex As Integer)
        Dim dgvDataTable As DataTable
        Dim drArray() As DataRow
        Dim dr As DataRow

        Try
            If Not mDS Is Nothing AndAlso Not mDS.Tables("SellingPriceBookStructure") Is Nothing Then
                ' On a header row, every product in the category is affected after one
                ' confirmation, while the header stays. On a product row, only that row is
                ' affected.
                If CBool(dgvDetails.Rows(rowIndex).Cells("bHeader").Value) Then
                    If Confirm(TranslateText("Do you wish to delete all the products belong to the selected product category?", "")) Then
                        dgvDataTable = DirectCast(dgvDetails.DataSource, DataTable)
                        If Not dgvDataTable Is Nothing Then
                            drArray = dgvDataTable.Select("ProductCategoryID =" & dgvDetails.Rows(rowIndex).Cells("ProductCategoryID").Value)

                            If Not drArray Is Nothing AndAlso drArray.Length > 0 Then

                                For Each dr In drArray
                                    If Not dr.Item("bHeader") Then

                                        ' Rows never stored (ObjectID 0) are deleted from the
                                        ' table outright. Stored rows are only flagged deleted and
                                        ' hidden, so PriceBookStructureList turns them into Delete
                                        ' states.
                                        If dr.Item("objectid") = 0 Then
                                            dr.Delete()
                                        Else
                                            dr.Item("bDeleted") = True
                                            dr.Item("bVisible") = False
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                Else
                    If Confirm(TranslateText("Do you wish to delete the selected product?", "")) Then
                        ' A product row with ObjectID 0 is removed from the grid, and so from the
                        ' bound table. Stored rows are soft-deleted in the same way as in the
                        ' category branch.
                        If dgvDetails.Rows(rowIndex).Cells("objectid").Value = 0 Then
                            dgvDetails.Rows.RemoveAt(rowIndex)
                        Else
                            dgvDetails.Rows(rowIndex).Cells("bDeleted").Value = True
                            dgvDetails.Rows(rowIndex).Cells("bVisible").Value = False
                        End If
                    End If
                End If

                ' Visibility is refreshed afterwards, so rows newly flagged bDeleted disappear
                ' from view.
                ShowHideRows()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ' creating datasource
    Private Function CreateDataSet(ByVal SellingPriceBookStructureList As List(Of SellingPriceBookStructure)) As DataTable
        ' Builds the grid's table from the presenter's list. It adds one header row per distinct
        ' category of active items whose TypeID is not -99, then adds product rows. It returns
        ' Nothing when the input is Nothing or when no category qualifies.
        Dim bAcceptChanges As Boolean
        Dim lGrouped As List(Of Integer)
        Try
            bAcceptChanges = True

            ' mDS is replaced on every call, so earlier edits are dropped unless they were saved
            ' first.
            mDS = New DataSet()

            If Not SellingPriceBookStructureList Is Nothing Then

                mDS.Tables.Add("SellingPriceBookStructure")
                mDS.Tables("SellingPriceBookStructure").Columns.Add("ObjectID", GetType(Integer))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("ProductID", GetType(Integer))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("ProductCode", GetType(String))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("ProductCategoryName", GetType(String))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("ProductCategoryID", GetType(Integer))

                mDS.Tables("SellingPriceBookStructure").Columns.Add("ProductDepartmentID", GetType(Integer))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("ProductSupplierID", GetType(Integer))

                mDS.Tables("SellingPriceBookStructure").Columns.Add("ProductSellingPrice", GetType(Decimal))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("ProductAvgCost", GetType(Decimal))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("ProductLastPurchasedPrice", GetType(Decimal))

                mDS.Tables("SellingPriceBookStructure").Columns.Add("bHeader", GetType(Boolean))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("bVisible", GetType(Boolean))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("bDeleted", GetType(Boolean))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("bChanged", GetType(Boolean))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("bSearchHidden", GetType(Boolean))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("bSaved", GetType(Boolean))
                mDS.Tables("SellingPriceBookStructure").Columns.Add("Details", GetType(String))

                mDS.Tables(0).DefaultView.RowFilter = Nothing
                ' Inactive items and items with TypeID -99 do not create headers on their own. A
                ' category whose items are all like that gets no header row.
                lGrouped = SellingPriceBookStructureList.FindAll(Function(y) Not ((y.Status IsNot Nothing AndAlso y.Status.ID = ObjectStatus.Inactive) OrElse y.TypeID = -99)).Select(Function(x) x.ProductCategoryID).Distinct().ToList()

                lGrouped.ForEach(Sub(i)
                                     Dim drCategoryRow As DataRow = mDS.Tables("SellingPriceBookStructure").NewRow()

                                     drCategoryRow("ObjectID") = 0
                                     drCategoryRow("ProductCategoryID") = i

                                     ' Header names come from ProductCategoryLookUpList, which
                                     ' must be assigned before this runs. An unknown category ID
                                     ' gets an empty name.
                                     Dim objProductCategory As ReferenceData = mProductCategoryLookUpList.Find(Function(x) x.ID = i)
                                     If Not objProductCategory Is Nothing Then
                                         drCategoryRow("ProductCategoryName") = objProductCategory.Name
                                     Else
                                         drCategoryRow("ProductCategoryName") = String.Empty
                                     End If
                                     ' Header rows start visible, undeleted and unchanged. They
                                     ' never reach the save list, because PriceBookStructureList
                                     ' filters on bHeader.
                                     drCategoryRow("bHeader") = True
                                     drCategoryRow("bVisible") = True
                                     drCategoryRow("bDeleted") = False
                                     drCategoryRow("bChanged") = False
                                     drCategoryRow("bSearchHidden") = False
                                     drCategoryRow("bSaved") = False
                                     drCategoryRow("Details") = TranslateText("", "")

                                     mDS.Tables("SellingPriceBookStructure").Rows.Add(drCategoryRow)
                                 End Sub)

                ' loading priceBookStructure
                SellingPriceBookStructureList.FindAll(Function(x) x.ProductID <> 0 Or Not x.ProductName Is Nothing).ForEach(
                    Sub(item)
                        mDS.Tables(0).DefaultView.RowFilter = Nothing
                        Dim drPTS As DataRow

                        ' Any new, type -99 or inactive item keeps the whole table in its Added
                        ' state, because AcceptChanges is then skipped at the end.
                        If item.ObjectID = 0 Then
                            bAcceptChanges = False
                        End If

                        If item.TypeID = -99 Then

                            bAcceptChanges = False
                        End If
                        If Not item.Status Is Nothing AndAlso item.Status.ID = ObjectStatus.Inactive Then

                            bAcceptChanges = False
                        End If

                        drPTS = mDS.Tables("SellingPriceBookStructure").NewRow()
                        drPTS("ObjectID") = item.ObjectID
                        drPTS("ProductID") = item.ProductID
                        drPTS("ProductCategoryID") = item.ProductCategoryID
                        drPTS("ProductDepartmentID") = item.ProductDepartmentID
                        drPTS("ProductSupplierID") = item.ProductDefaultSupplierID
                        drPTS("ProductCategoryName") = item.ProductName
                        drPTS("ProductCode") = item.ProductCode
                        ' Values are rounded to two places with halves rounded away from zero,
                        ' then formatted and stored back into the Decimal columns. For example,
                        ' 5.455 becomes 5.46.
                        drPTS("ProductSellingPrice") = String.Format("{0:00.00}", Math.Round(item.ProductSellingPrice, 2, MidpointRounding.AwayFromZero))
                        drPTS("ProductAvgCost") = String.Format("{0:00.00}", Math.Round(item.ProductAvgCost, 2, MidpointRounding.AwayFromZero))
                        drPTS("ProductLastPurchasedPrice") = String.Format("{0:00.00}", Math.Round(item.ProductLastPurchasedPrice, 2, MidpointRounding.AwayFromZero))

                        ' Inactive items load as deleted. A stored inactive item is therefore
                        ' hidden, and it is sent with the Delete state when the full list is
                        ' built.
                        If Not item.Status Is Nothing AndAlso item.Status.ID = ObjectStatus.Inactive Then

                            drPTS("bDeleted") = True
                        Else
                            drPTS("bDeleted") = False
                        End If
                        ' Items with TypeID -99 or OwnerTypeID -1 start hidden by search, and
                        ' OwnerTypeID -1 also marks the row as unsaved.
                        If item.TypeID = -99 OrElse item.OwnerTypeID = -1 Then
                            drPTS("bSearchHidden") = True
                        Else
                            drPTS("bSearchHidden") = False
                        End If
                        If item.OwnerTypeID = -1 Then

                            drPTS("bSaved") = False
                        Else
                            drPTS("bSaved") = True
                        End If
                        drPTS("bHeader") = False
                        ' Product rows start hidden, which matches the PLUS icon SetGridDetails
                        ' puts on every header. Each group therefore opens collapsed.
                        drPTS("bVisible") = False
                        drPTS("bChanged") = False
                        drPTS("Details") = TranslateText("Show", "")

                        mDS.Tables("SellingPriceBookStructure").Rows.Add(drPTS)

                    End Sub)
                ' Sorting by category and then bHeader descending puts each header above its own
                ' products, which are ordered by name.
                mDS.Tables(0).DefaultView.Sort = "ProductCategoryID, bHeader desc, ProductCategoryName"
                ' Without any header row the method returns Nothing, so the grid is left unbound
                ' even if product rows were added.
                If lGrouped Is Nothing OrElse lGrouped.Count = 0 Then Return Nothing

                ' Changes are accepted only when every item was stored, active and of a normal
                ' type.
                If bAcceptChanges Then
                    mDS.AcceptChanges()
                End If

                Return mDS.Tables(0)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub BoldHeaderRowsFont()
        Try
            ' Every header row gets the same bold font. Product rows keep the grid default.
            If Not dgvDetails Is Nothing AndAlso dgvDetails.Rows.Count > 0 Then
                For Each dgvCurrentRow As DataGridViewRow In dgvDetails.Rows
                    If CBool(dgvCurrentRow.Cells("bHeader").Value) Then
                        dgvCurrentRow.DefaultCellStyle.Font = mHeaderFont
                    End If
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub SetGridDetails(Optional ByVal SetExpandHeaderImage As Boolean = True)
        Dim dgvExpendCollapseCell As DataGridViewImageCell
        Dim dgvDeleteCell As DataGridViewImageCell
        Dim dgvComboCell As DataGridViewComboBoxCell
        Try
            For Each dgvCurrentRow As DataGridViewRow In dgvDetails.Rows
                dgvExpendCollapseCell = CType(dgvCurrentRow.Cells("Collaps"), DataGridViewImageCell)
                dgvDeleteCell = CType(dgvCurrentRow.Cells("btnRemove"), DataGridViewImageCell)

                dgvComboCell = Nothing

                ' Every row, headers included, gets the delete icon. Product rows get a blank
                ' image in the expand column, so only headers show an expand icon.
                dgvDeleteCell.Value = mDELETE

                If CBool(dgvCurrentRow.Cells("bHeader").Value) Then
                    If SetExpandHeaderImage Then
                        dgvExpendCollapseCell.Value = mPLUS
                        dgvExpendCollapseCell.Tag = "PLUS"
                    End If

                Else
                    dgvExpendCollapseCell.Value = mBLANK
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub FormatGridViewDisplay(ByVal IsGroupCollapsed As Boolean)
        Try

            ' The order is icons, then fonts, then colours, then visibility. Visibility comes last
            ' so that hidden product rows stay collapsed under headers that show PLUS.
            SetGridDetails()

            BoldHeaderRowsFont()

            GridColor()

            ShowHideRows()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub GridColor()
        Dim cellStyle As DataGridViewCellStyle
        Try
            ' Only product rows are coloured. Editable cells get EditableGridColumnColour, and
            ' read-only cells get the default control background.
            For Each gvRow As DataGridViewRow In dgvDetails.Rows
                If CBool(Not gvRow.Cells("bHeader").Value) Then
                    For Each gvCell As DataGridViewCell In gvRow.Cells
                        ' Each cell works on a cloned style, so the change does not reach the
                        ' style object it was taken from.
                        cellStyle = gvCell.Style.Clone
                        If gvCell.ReadOnly = False Then
                            cellStyle.BackColor = EditableGridColumnColour
                        Else
                            cellStyle.BackColor = Control.DefaultBackColor
                        End If
                        gvCell.Style.ApplyStyle(cellStyle)
                    Next
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub InitializeControls(ByVal bActive As Boolean)
        Try
            ' A single flag enables or disables all header and filter inputs together. Initialize
            ' passes True.
            cboPriceBookCategory.Enabled = bActive
            cboProductCategory.Enabled = bActive
            cboProductDepartment.Enabled = bActive
            cboProductSupplier.Enabled = bActive
            dtpEffectiveDate.Enabled = bActive
            chkActive.Enabled = bActive
            txtPriceBookName.Enabled = bActive
            btnWithinResult.Enabled = bActive

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub ResetValues()
        Try
            ' The presenter resets its data first, and then the filter panel, link text and status
            ' label return to their defaults.
            Presenter.OnReset()
            'reset search panel
            pnlFilter.Visible = False
            llAdvance.Text = TranslateText("More>>", "")

            'reset additional data
            lblStatus.Text = ""

            ' The effective date defaults to the first day of the next month. In December,
            ' AddMonths rolls over into January of the following year.
            dtpEffectiveDate.Value = New DateTime(DateTime.Today.Year, DateTime.Today.Month, 1).AddMonths(1)
        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    Private Sub InitElementTypeList()
        Try
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Property PriceBookIDs() As List(Of Integer) Implements ISellingPriceBookSetupView.PriceBookIDs
        Get
            ' Returns the stored list as is. It may be Nothing before any search, which every
            ' caller checks.
            Return mSelectedPriceBookIDList
        End Get
        Set(ByVal value As List(Of Integer))
            mSelectedPriceBookIDList = value
        End Set
    End Property

    Public WriteOnly Property ErrorMessage() As String Implements ISellingPriceBookSetupView.ErrorMessage
        Set(ByVal value As String)
            ' Setting these write-only properties shows a message box at once, with the icon
            ' matching the kind of message, and stores nothing.
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property


    Public WriteOnly Property ShowMessage() As String Implements ISellingPriceBookSetupView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements ISellingPriceBookSetupView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Set
    End Property

    Public Property ProductCategoryViewList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements ISellingPriceBookSetupView.ProductCategoryViewList
        Get
            Return CType(cboProductCategory.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            ' Each filter or lookup combo binds a ReferenceData list, using ID as the value and
            ' Name as the display text.
            cboProductCategory.DataSource = value
            cboProductCategory.ValueMember = "ID"
            cboProductCategory.DisplayMember = "Name"
        End Set
    End Property
    Public Property PriceBook() As Common.wsPriceBookAPI.PriceBook Implements ISellingPriceBookSetupView.PriceBook
        Get
            Return mPriceBook
        End Get
        Set(ByVal value As Common.wsPriceBookAPI.PriceBook)
            mPriceBook = value
        End Set
    End Property
    Public Property PriceBookCategoryList() As List(Of ReferenceData) Implements ISellingPriceBookSetupView.PriceBookCategoryList
        Get
            Return CType(cboPriceBookCategory.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboPriceBookCategory.DataSource = value
            cboPriceBookCategory.ValueMember = "ID"
            cboPriceBookCategory.DisplayMember = "Name"
        End Set
    End Property
    Public Property ProductDepartmentViewList() As List(Of wsUtilityAPI.ReferenceData) Implements ISellingPriceBookSetupView.ProductDepartmentViewList
        Get
            Return CType(cboProductDepartment.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboProductDepartment.DataSource = value
            cboProductDepartment.ValueMember = "ID"
            cboProductDepartment.DisplayMember = "Name"
        End Set
    End Property

    Public Property EffectiveDate() As Date Implements ISellingPriceBookSetupView.EffectiveDate
        Get
            Return dtpEffectiveDate.Value
        End Get
        Set(ByVal value As Date)
            dtpEffectiveDate.Value = value
        End Set
    End Property
    Public Property SellingPriceBookStructureList() As List(Of wsPriceBookAPI.SellingPriceBookStructure) Implements ISellingPriceBookSetupView.SellingPriceBookStructureList
        Get
            ' Reading this builds a fresh list of every product row from mDS, marked with
            ' ObjectStates as described in PriceBookStructureList.
            Return PriceBookStructureList(False)
        End Get
        Set(ByVal value As List(Of wsPriceBookAPI.SellingPriceBookStructure))
            ' The setter unbinds, clears, rebuilds the columns and binds the new table, then
            ' formats it. The columns must exist before the table is bound.
            dgvDetails.DataSource = Nothing
            dgvDetails.Rows.Clear()
            CreateGridColumns()
            dgvDetails.DataSource = CreateDataSet(value)
            FormatGridViewDisplay(True)
        End Set
    End Property
    Public Property ProductCategoryLookUpList() As List(Of ReferenceData) Implements ISellingPriceBookSetupView.ProductCategoryLookUpList
        Get
            Return mProductCategoryLookUpList
        End Get
        Set(ByVal value As List(Of ReferenceData))
            mProductCategoryLookUpList = value
        End Set
    End Property
    Public Property ProductDepartmentLookUpList() As List(Of ReferenceData) Implements ISellingPriceBookSetupView.ProductDepartmentLookUpList
        Get
            Return mProductDepartmentLookUpList
        End Get
        Set(ByVal value As List(Of ReferenceData))
            mProductDepartmentLookUpList = value
        End Set
    End Property
    Public Property ProductSupplierViewList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements ISellingPriceBookSetupView.ProductSupplierViewList
        Get
            Return CType(cboProductSupplier.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            cboProductSupplier.DataSource = value
            cboProductSupplier.ValueMember = "ID"
            cboProductSupplier.DisplayMember = "Name"
        End Set
    End Property
    Public Property ProductSupplierLookUpList() As List(Of ReferenceData) Implements ISellingPriceBookSetupView.ProductSupplierLookUpList
        Get
            Return mProductSupplierLookUpList
        End Get
        Set(ByVal value As List(Of ReferenceData))
            mProductSupplierLookUpList = value
        End Set
    End Property
    Public Property PriceBookCategoryID() As Integer Implements ISellingPriceBookSetupView.PriceBookCategoryID
        Get
            ' CInt of a Nothing SelectedValue gives 0, so an empty combo reads as category 0.
            Return CInt(cboPriceBookCategory.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            cboPriceBookCategory.SelectedValue = value
        End Set
    End Property
    Public Property PriceBookName() As String Implements ISellingPriceBookSetupView.PriceBookName
        Get
            Return txtPriceBookName.Text
        End Get
        Set(ByVal value As String)
            txtPriceBookName.Text = value
        End Set
    End Property
    Public Property IsActive() As Boolean Implements ISellingPriceBookSetupView.IsActive
        Get
            Return chkActive.Checked
        End Get
        Set(ByVal value As Boolean)
            chkActive.Checked = value
        End Set
    End Property
    Public Property IsPublished() As Boolean Implements ISellingPriceBookSetupView.IsPublished
        Get
            Return mPublished
        End Get
        Set(ByVal value As Boolean)
            ' Publishing locks the name, category, date and active inputs, and shows the Published
            ' label. Unpublishing hides the label and unlocks them.
            mPublished = value

            If value Then lblStatus.Text = TranslateText("Published", "")
            lblStatus.Visible = value

            txtPriceBookName.Enabled = Not value
            cboPriceBookCategory.Enabled = Not value
            dtpEffectiveDate.Enabled = Not value

            chkActive.Enabled = Not value

            ' Publish is offered only for a stored book, meaning a non-zero ObjectID, that is not
            ' yet published.
            If (Not Me.PriceBook Is Nothing AndAlso Me.PriceBook.ObjectID <> 0) Then
                If value Then btnPublish.Enabled = False Else btnPublish.Enabled = True
            Else
                btnPublish.Enabled = False
            End If
        End Set
    End Property
    Public Property ChangedPriceBookStructureList() As List(Of wsPriceBookAPI.SellingPriceBookStructure) Implements ISellingPriceBookSetupView.ChangedPriceBookStructureList
        Get
            ' Reading this returns only the changed or deleted product rows. The setter discards
            ' any value.
            Return PriceBookStructureList(True)
        End Get
        Set(ByVal value As List(Of wsPriceBookAPI.SellingPriceBookStructure))

        End Set
    End Property
    Public Property SearchProductCategoryID() As Integer Implements ISellingPriceBookSetupView.SearchProductCategoryID
        Get
            ' The Search*ID getters read the filter combos' selected values. Their setters ignore
            ' the value.
            Return CInt(cboProductCategory.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    Public Property SearchDepartmentID() As Integer Implements ISellingPriceBookSetupView.SearchDepartmentID
        Get
            Return CInt(cboProductDepartment.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    Public Property SearchSupplierID() As Integer Implements ISellingPriceBookSetupView.SearchSupplierID
        Get
            Return CInt(cboProductSupplier.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    Public Property CopyPriceBookEffectiveDate() As DateTime
        Get
            Return mCopyPriceBookEffectiveDate
        End Get
        Set(ByVal value As DateTime)
            mCopyPriceBookEffectiveDate = value
        End Set
    End Property
    Public Property CopyPriceBookCategoryID() As Int32
        Get
            Return mCopyPriceBookCategoryID
        End Get
        Set(ByVal value As Int32)
            mCopyPriceBookCategoryID = value
        End Set
    End Property
    Public Property CopyPriceBookName() As String
        Get
            Return mCopyPriceBookName
        End Get
        Set(ByVal value As String)
            mCopyPriceBookName = value
        End Set
    End Property
    Public Property IsIgnoreSaveConfirmations() As Boolean Implements ISellingPriceBookSetupView.IsIgnoreSaveConfirmations
        Get
            Return mIsIgnoreSaveConfirmations
        End Get
        Set(ByVal value As Boolean)
            mIsIgnoreSaveConfirmations = value
        End Set
    End Property
    Public Property SearchedCredentials() As wsPriceBookAPI.PriceBook Implements ISellingPriceBookSetupView.SearchedCredentials
        Get
            Return Me.mPriceBookSearched
        End Get
        Set(ByVal value As wsPriceBookAPI.PriceBook)
            mPriceBookSearched = value
        End Set
    End Property
    Public Property PriceBookCategoryName() As String Implements ISellingPriceBookSetupView.PriceBookCategoryName
        Get
            Return cboPriceBookCategory.Text
        End Get
        Set(ByVal value As String)

        End Set
    End Property
    Public Property ExportFileName() As String Implements ISellingPriceBookSetupView.ExportFileName
        Get
            ' Each read opens the save dialog again, so read this property once per export.
            Return GetExportFileName()
        End Get
        Set(ByVal value As String)

        End Set
    End Property

End Class
