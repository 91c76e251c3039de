' Backs the price book setup screen. Public members pass save, copy and delete requests to the
' presenter and switch toolbar buttons on or off. Private helpers manage a grid of category header
' rows, each followed by child rows that share its ProductCategoryID. Expanding or collapsing a
' category writes bVisible into the grid's bound DataTable, and ShowHideRows then applies
' bVisible, bDeleted and bSearchHidden to each child row's visibility. Navigation moves
' mCurrentPriceBookIndex through a list of IDs, sets PriceBook.ObjectID, reloads through the
' presenter and enables buttons depending on whether mDS holds rows.
Imports System.ComponentModel
Imports Calritro.View.PriceBook
Imports Calritro.View.Common

Partial Public Class frmPriceBookSetUp
    Inherits frmBase
    Implements Calritro.View.PriceBook.IPriceBookSetUpView

#Region "Enums..."
#End Region

#Region "Declarations"

#Region "BackColors"
#End Region

#End Region

#Region "Methods..."

    ''' <summary>
    ''' Saves through Presenter.OnSave(False) and, on success, reloads so the grid shows the saved
    ''' state. It then enables the buttons that act on a saved price book, leaving btnSave and
    ''' btnPublish as they are. When the save fails it returns False and changes no buttons.
    ''' </summary>
    Public Function SavePriceBook() As Boolean Implements PriceBook.IPriceBookSetUpView.SavePriceBook
        Try
            If (Presenter.OnSave(False)) Then
                Presenter.OnLoad(False)

                btnHistory.Enabled = True
                btnProductCommission.Enabled = True
                btnCommissionMatrix.Enabled = True
                btnAddRemoveProducts.Enabled = True
                btnRecalCommValues.Enabled = True

                Return True
            End If
            Return False
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Does nothing when the grid is empty or when neither value is set, meaning a margin of 0 and
    ''' a rule ID of 0 or less. Each value is applied on its own, so a margin of 0 with rule ID 3
    ''' writes only CommissionRetentionRuleID. If the user declines the prompt, the expand or
    ''' collapse step is skipped too.
    ''' </summary>
    Public Sub ApplyCommonValues(iRetentionRuleID As Integer, dCommissionMargin As Double, bIsExpanded As Boolean, bShowConfirmation As Boolean) Implements PriceBook.IPriceBookSetUpView.ApplyCommonValues
        Try
            'If "Apply Entered Values" button had been pressed
            If dgvDetails.Rows.Count > 0 Then
                If (dCommissionMargin <> 0) OrElse (iRetentionRuleID > 0) Then
                    If Not bShowConfirmation OrElse Confirm(Common.mCommon.TranslateText("Do you wish to apply entered values?", "")) Then
                        For Each row As DataGridViewRow In dgvDetails.Rows
                            ' Header rows and rows hidden by a search are never changed, so values
                            ' reach only the visible child rows.
                            If row.Cells("bHeader").Value OrElse row.Cells("bSearchHidden").Value Then
                                Continue For
                            End If

                            If dCommissionMargin <> 0 Then
                                row.Cells("CommissionMargin").Value = dCommissionMargin
                            End If

                            If iRetentionRuleID > 0 Then
                                row.Cells("CommissionRetentionRuleID").Value = iRetentionRuleID
                            End If
                        Next

                        'expand/collapse rows
                        ExpandCollapse(bIsExpanded)
                    End If
                End If
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Allows copying existing and/or active PriceBook commission from other PriceBook to current one.
    ''' </summary>
    ''' <param name="IsCopyExistingCommission"> Indicates whether current commission must be copyed </param>
    ''' <returns> Boolean value, that informs if the commission was successfully copyied. Should be identical to
    ''' IsCopyExistingCommission. Otherwise error occured.
    ''' </returns>
    ''' <remarks></remarks>
    Public Function CopyPriceBookCommission(IsCopyExistingCommission As Boolean) As Boolean Implements PriceBook.IPriceBookSetUpView.CopyPriceBookCommission
        ' The presenter produces the result; the form adds nothing except rethrowing exceptions.
        Try
            Return Presenter.OnCopyPriceBookCommission(IsCopyExistingCommission)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' copies existing commission from other pricebook to current one.
    ''' </summary>
    ''' <param name="IsCopyExistingCommission"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CopyPriceBookExistingCommission(IsCopyExistingCommission As Boolean) As Integer Implements PriceBook.IPriceBookSetUpView.CopyPriceBookExistingCommission
        ' Returns the presenter's integer result unchanged.
        Try
            Return Presenter.OnCopyPriceBookExistingCommission(IsCopyExistingCommission)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function


    ''' <summary>
    ''' Deletion and its result come entirely from the presenter.
    ''' </summary>
    Public Function DeletePriceBook() As Boolean Implements PriceBook.IPriceBookSetUpView.DeletePriceBook
        Try
            Return Presenter.OnDeletePriceBook
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Hides the filter and disables every action button, Save and Publish included, before
    ''' controls are initialised and values reset. Nothing can be run until a load or save enables
    ''' the buttons again.
    ''' </summary>
    Public Sub Initialize() Implements PriceBook.IPriceBookSetUpView.Initialize
        Try
            pnlFilter.Visible = False
            btnHistory.Enabled = False
            btnPublish.Enabled = False
            btnProductCommission.Enabled = False
            btnCommissionMatrix.Enabled = False
            btnSave.Enabled = False
            btnAddRemoveProducts.Enabled = False
            btnRecalCommValues.Enabled = False
            InitializeControls(True)
            ResetValues()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

#End Region

#Region "Functions..."

#Region "DataGrid"

    ''' <summary>
    ''' Handles two independent cases. In the first, a click on a header row in one of the four flag
    ''' columns copies that checkbox's pending value to every child row of the same category, marks
    ''' those rows visible and expands the category. In the second, a click on a child row's
    ''' IsPayBeforeNetworkCommissionReceived checkbox may have its edit reverted.
    ''' EditingCellFormattedValue is used because the clicked cell's Value is not yet committed.
    ''' </summary>
    Private Sub DgvCellContentClick(ByVal e As DataGridViewCellEventArgs)
        Try
            Dim sColumnName As String = dgvDetails.Columns(e.ColumnIndex).Name

            If (e.RowIndex > -1) AndAlso (dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) AndAlso
                  ((sColumnName = "IsPayBeforeNetworkCommissionReceived") OrElse
                  (sColumnName = "IsPayRegardlessOfCommissionReceived") OrElse
                  (sColumnName = "IsClawbackWhenDisconnected") OrElse
                  (sColumnName = "IsIncludedToGP")) Then

                'if Is... checkbox cell is clicked set true or false value for all child rows
                Dim IsCheckBoxCell As DataGridViewCheckBoxCell = CType(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewCheckBoxCell)

                ' A CType that fails throws instead of producing Nothing, so this check only
                ' guards against a null cell.
                If IsCheckBoxCell IsNot Nothing Then
                    'go through all the rows
                    For Each row As DataGridViewRow In dgvDetails.Rows
                        'Check if row is child and has the same product category id as the header row
                        If (row.Cells("bHeader").Value) OrElse (row.Cells("ProductCategoryID").Value <> dgvDetails.Rows(e.RowIndex).Cells("ProductCategoryID").Value) Then
                            Continue For
                        End If

                        ' True only when IsPayBeforeNetworkCommissionReceived is being unchecked.
                        ' In that case, child rows with no network element (ID 0) and element type
                        ' 1 or 5 are kept checked. For example, a child with element ID 0 and type
                        ' 5 stays True, while one with element ID 7 becomes False.
                        Dim isCheckBoxInCommittee As Boolean = (Not IsCheckBoxCell.EditingCellFormattedValue AndAlso (sColumnName = "IsPayBeforeNetworkCommissionReceived"))
                        'for CheckBoxCell "IsPayBeforeNetworkCommissionReceived" invalidate changes
                        If isCheckBoxInCommittee Then
                            'NetworkProductCategoryCommissionElementID = 0 and CommissionElementTypeID = 1 or 5
                            If ((row.Cells("NetworkProductCategoryCommissionElementID").Value = 0) AndAlso ((row.Cells("CommissionElementTypeID").Value = 1) OrElse (row.Cells("CommissionElementTypeID").Value = 5))) Then
                                row.Cells(e.ColumnIndex).Value = True
                            Else
                                row.Cells(e.ColumnIndex).Value = IsCheckBoxCell.EditingCellFormattedValue
                            End If
                        Else
                            row.Cells(e.ColumnIndex).Value = IsCheckBoxCell.EditingCellFormattedValue
                        End If

                        'let it collaps for one click
                        row.Cells("bVisible").Value = True
                    Next
                    'Changing values of angle brackets and set it open
                    ToggleCategory(e.RowIndex, True)
                End If
            End If
            ' All other clicks end here, including every header click and any click on a child row
            ' outside IsPayBeforeNetworkCommissionReceived.
            If Not ((e.RowIndex > -1) AndAlso (Not dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) AndAlso (sColumnName = "IsPayBeforeNetworkCommissionReceived")) Then Exit Sub
            Dim IsCBCell As DataGridViewCheckBoxCell = CType(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewCheckBoxCell)

            ' Runs only while the child checkbox is being unchecked. A row with no network element
            ' and type 1 or 5 is forced back to checked, so it cannot be cleared from a header or
            ' one row at a time.
            If Not ((IsCBCell Is Nothing) OrElse (IsCBCell.EditingCellFormattedValue)) Then
                'NetworkProductCategoryCommissionElementID = 0 and CommissionElementTypeID = 1 or 5
                If ((dgvDetails.Rows(e.RowIndex).Cells("NetworkProductCategoryCommissionElementID").Value = 0) AndAlso ((dgvDetails.Rows(e.RowIndex).Cells("CommissionElementTypeID").Value = 1) OrElse (dgvDetails.Rows(e.RowIndex).Cells("CommissionElementTypeID").Value = 5))) Then
                    IsCBCell.EditingCellFormattedValue = True
                End If
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Calls ToggleCategory for each header row, and each call also runs ShowHideRows. The whole
    ''' grid's visibility is therefore recomputed once per category.
    ''' </summary>
    Private Sub ExpandCollapse(bIsExpanded As Boolean)
        Try
            If dgvDetails.Rows.Count > 0 Then
                For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                    If dgvRow.Cells("bHeader").Value Then ToggleCategory(dgvRow.Index, bIsExpanded)
                Next
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' PLUS in the Tag means collapsed and MINUS means expanded. The child rows' bVisible flags are
    ''' changed through the bound DataTable rather than the grid cells, and ShowHideRows then reads
    ''' them back from the cells.
    ''' </summary>
    Private Sub ToggleCategory(ByVal iRowIndex As Integer, ByVal bIsExpanded As Boolean)
        Try
            Dim cell As DataGridViewImageCell = CType(dgvDetails.Rows(iRowIndex).Cells("Collaps"), DataGridViewImageCell)

            If (Not bIsExpanded) Then
                cell.Value = mPLUS
                cell.Tag = "PLUS"
            Else
                cell.Value = mMINUS
                cell.Tag = "MINUS"
            End If

            'Changing values of angle brackets and expand\collapse/rows
            Dim dtGrid As DataTable = dgvDetails.DataSource
            If dtGrid IsNot Nothing Then
                ' The filter string joins the header's ID directly, for example "ProductCategoryID
                ' =12". The Select returns the header row too, which the next check skips.
                Dim drCategory() As DataRow = dtGrid.Select("ProductCategoryID =" & dgvDetails.Rows(iRowIndex).Cells("ProductCategoryID").Value)
                If (drCategory IsNot Nothing) AndAlso (drCategory.Length > 0) Then
                    For Each element As DataRow In drCategory
                        If element("bHeader") = False Then element("bVisible") = bIsExpanded
                    Next
                End If
            End If
            'Setting visibility of rows
            ShowHideRows()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Header rows are never hidden here. A child row is shown by its bVisible flag unless bDeleted
    ''' or bSearchHidden is set, either of which hides it. This relies on dgvDetails.CurrentCell
    ''' being set, because its column and row are read on every child row.
    ''' </summary>
    Private Sub ShowHideRows()
        Try

            'Setting visibility of rows
            For Each dgvRow As DataGridViewRow In dgvDetails.Rows
                If (dgvRow.Cells("bHeader").Value = False) Then
                    ' Moves the current cell onto the header of its category before changing
                    ' visibility, because a DataGridView cannot hide the row that holds the
                    ' current cell.
                    dgvDetails.CurrentCell = dgvDetails.Item(dgvDetails.CurrentCell.ColumnIndex, GetHeaderRowIndex(dgvDetails.CurrentCell.RowIndex))

                    dgvRow.Visible = dgvRow.Cells("bVisible").Value
                    If (dgvRow.Cells("bDeleted").Value) Then dgvRow.Visible = False

                    If (dgvRow.Cells("bSearchHidden").Value) Then dgvRow.Visible = False
                End If
            Next

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks upward from RowIndex to the nearest header at or above it. If it reaches row 0 without
    ''' finding one, it turns and walks downward. Example: header at 0 and children at 1–3, start at
    ''' 3: checks 3, 2, 1, 0 and returns 0. Example: children at 0–2 and header at 3, start at 1:
    ''' checks 1, 0, then 1, 2, 3 and returns 3. The loop ends only when it finds a header, so the
    ''' grid must contain one.
    ''' </summary>
    Private Function GetHeaderRowIndex(ByVal RowIndex As Integer) As Integer
        Try
            Dim bContinueAnaliz As Boolean = False
            Dim iRowIndex As Integer = 0
            Dim bStep As Boolean = True

            Do While Not bContinueAnaliz
                If (dgvDetails.Rows(RowIndex).Cells("bHeader").Value) Then
                    iRowIndex = RowIndex
                    bContinueAnaliz = True
                End If

                ' Once row 0 is reached the direction stays downward for the rest of the search.
                If (RowIndex = 0) Then
                    bStep = False
                End If

                If bStep Then
                    RowIndex -= 1
                Else
                    RowIndex += 1
                End If
            Loop

            Return iRowIndex

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function


#End Region

    ''' <summary>
    ''' Moves one step forward or back through PriceBookIDs, but does not move past either end. At
    ''' the last index a Next request reloads the same price book. Nothing happens when the list is
    ''' Nothing or empty. mCurrentPriceBookIndex is shared with LoadSeletedPriceBooks, so its
    ''' meaning depends on which list is being navigated.
    ''' </summary>
    Private Sub LoadPriceBook(ByVal IsNext As Boolean)
        Try
            If PriceBookIDs IsNot Nothing AndAlso PriceBookIDs.Count > 0 Then
                If PriceBook Is Nothing Then PriceBook = New Common.wsPriceBookAPI.PriceBook()
                If IsNext AndAlso (PriceBookIDs.Count - 1 > mCurrentPriceBookIndex) Then
                    mCurrentPriceBookIndex += 1
                End If

                If Not IsNext AndAlso mCurrentPriceBookIndex > 0 Then
                    mCurrentPriceBookIndex -= 1
                End If

                ' The presenter loads whatever price book PriceBook.ObjectID names, so the ID must
                ' be set before OnLoad.
                PriceBook.ObjectID = PriceBookIDs(mCurrentPriceBookIndex)

                Presenter.OnLoad(False)

                ' mDS is read after Presenter.OnLoad, so the buttons reflect whatever that load
                ' left in it. An empty first table disables every action, Save included.
                If (mDS IsNot Nothing) AndAlso (mDS.Tables.Count > 0) AndAlso (mDS.Tables(0).Rows.Count > 0) Then
                    btnSave.Enabled = True
                    btnHistory.Enabled = True
                    btnProductCommission.Enabled = True
                    btnCommissionMatrix.Enabled = True
                    btnAddRemoveProducts.Enabled = True
                    btnRecalCommValues.Enabled = True
                Else
                    btnSave.Enabled = False
                    btnHistory.Enabled = False
                    btnProductCommission.Enabled = False
                    btnCommissionMatrix.Enabled = False
                    btnAddRemoveProducts.Enabled = False
                    btnRecalCommValues.Enabled = False
                End If
                ' The four checks together enable Next only below the last index and Previous only
                ' above 0. With a single ID, both are disabled.
                If mCurrentPriceBookIndex = PriceBookIDs.Count - 1 Then btnNavigateNext.Enabled = False
                If mCurrentPriceBookIndex = 0 Then btnNavigatePrevious.Enabled = False
                If mCurrentPriceBookIndex < PriceBookIDs.Count - 1 Then btnNavigateNext.Enabled = True
                If mCurrentPriceBookIndex > 0 Then btnNavigatePrevious.Enabled = True
            End If

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same stepping and button rules as LoadPriceBook, applied to SelectedPriceBookIDs with the
    ''' shared index.
    ''' </summary>
    Private Sub LoadSeletedPriceBooks(ByVal isNext As Boolean)
        Try
            If SelectedPriceBookIDs IsNot Nothing AndAlso SelectedPriceBookIDs.Count > 0 Then
                If PriceBook Is Nothing Then PriceBook = New Common.wsPriceBookAPI.PriceBook()
                If isNext AndAlso (SelectedPriceBookIDs.Count - 1 > mCurrentPriceBookIndex) Then
                    mCurrentPriceBookIndex += 1
                End If

                If Not isNext AndAlso mCurrentPriceBookIndex > 0 Then
                    mCurrentPriceBookIndex -= 1
                End If

                ' A bounds error here is possible if mCurrentPriceBookIndex was last set while
                ' navigating the other, longer list.
                PriceBook.ObjectID = SelectedPriceBookIDs(mCurrentPriceBookIndex)

                Presenter.OnLoad(False)

                If (mDS IsNot Nothing) AndAlso (mDS.Tables.Count > 0) AndAlso (mDS.Tables(0).Rows.Count > 0) Then
                    btnSave.Enabled = True
                    btnHistory.Enabled = True
                    btnProductCommission.Enabled = True
                    btnCommissionMatrix.Enabled = True
                    btnAddRemoveProducts.Enabled = True
                    btnRecalCommValues.Enabled = True
                Else
                    btnSave.Enabled = False
                    btnHistory.Enabled = False
                    btnProductCommission.Enabled = False
                    btnCommissionMatrix.Enabled = False
                    btnAddRemoveProducts.Enabled = False
                    btnRecalCommValues.Enabled = False
                End If
                If mCurrentPriceBookIndex = SelectedPriceBookIDs.Count - 1 Then btnNavigateNext.Enabled = False
                If mCurrentPriceBookIndex = 0 Then btnNavigatePrevious.Enabled = False
                If mCurrentPriceBookIndex < SelectedPriceBookIDs.Count - 1 Then btnNavigateNext.Enabled = True
                If mCurrentPriceBookIndex > 0 Then btnNavigatePrevious.Enabled = True
            End If

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

#Region "Commission element control initialization"

    ''' <summary>
    ''' Acts on the first selected grid cell, not on the combo's owning cell. A missing, zero or
    ''' non-numeric SelectedValue is ignored, since TryParse leaves iID at 0. A header row's
    ''' retention rule is copied to every child of its category, which is then expanded. A child
    ''' row's network element choice is stored only when the ID is positive.
    ''' </summary>
    Private Sub EditingComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim combo As ComboBox = CType(sender, ComboBox)
            If combo.SelectedValue IsNot Nothing Then
                Dim iID As Integer
                Integer.TryParse(combo.SelectedValue.ToString, iID)
                If iID <> 0 Then
                    Dim selectedCells As DataGridViewSelectedCellCollection = dgvDetails.SelectedCells
                    If selectedCells IsNot Nothing AndAlso selectedCells.Count > 0 Then
                        If (dgvDetails.Columns(selectedCells.Item(0).ColumnIndex).Name() = "CommissionRetentionRuleID") AndAlso (dgvDetails.Rows(selectedCells.Item(0).RowIndex).Cells("bHeader").Value) Then
                            For Each row As DataGridViewRow In dgvDetails.Rows
                                If row.Cells("bHeader").Value OrElse (row.Cells("ProductCategoryID").Value <> dgvDetails.Rows(selectedCells.Item(0).RowIndex).Cells("ProductCategoryID").Value) Then
                                    Continue For
                                End If
                                row.Cells("CommissionRetentionRuleID").Value = iID
                                'let it collaps for one click
                                row.Cells("bVisible").Value = True
                            Next
                            'Changing values of angle brackets and set it open
                            ToggleCategory(selectedCells.Item(0).RowIndex, True)
                        Else
                            If (dgvDetails.Columns(selectedCells.Item(0).ColumnIndex).Name() = "NetworkProductCategoryCommissionElementID") AndAlso (Not dgvDetails.Rows(selectedCells.Item(0).RowIndex).Cells("bHeader").Value) Then
                                If iID > 0 Then
                                    dgvDetails.Rows(selectedCells.Item(0).RowIndex).Cells("NetworkProductCategoryCommissionElementID").Value = iID
                                    ' The element type is not picked by the user; it comes from
                                    ' the presenter for the chosen network element ID.
                                    dgvDetails.Rows(selectedCells.Item(0).RowIndex).Cells("CommissionElementTypeID").Value = Presenter.OnNetworkElementSelect(iID)
                                    ' Both cells become read-only once a network element is
                                    ' chosen, so the choice cannot be changed through this cell
                                    ' afterwards. GridColor is then called to repaint.
                                    dgvDetails.Rows(selectedCells.Item(0).RowIndex).Cells("NetworkProductCategoryCommissionElementID").ReadOnly = True
                                    dgvDetails.Rows(selectedCells.Item(0).RowIndex).Cells("CommissionElementTypeID").ReadOnly = True
                                    GridColor()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Binds a separate list to each child row's network element cell, loaded by that row's
    ''' ProductCategoryID, so each category offers its own elements. Header rows stay unbound. The
    ''' cell's value has to match one of the list's ID values.
    ''' </summary>
    Private Sub NetworkElementComboBoxValuesInitialize(iRowIndex As Integer)
        Try
            Dim cellCE As DataGridViewComboBoxCell = CType(dgvDetails.Rows(iRowIndex).Cells("NetworkProductCategoryCommissionElementID"), DataGridViewComboBoxCell)
            If Not dgvDetails.Rows(iRowIndex).Cells("bHeader").Value Then
                cellCE.DataSource = Presenter.OnLoadNetworkElements(CInt(dgvDetails.Rows(iRowIndex).Cells("ProductCategoryID").Value), True)
                cellCE.ValueMember = "ID"
                cellCE.DisplayMember = "Name"
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' GridInitialize is run before InitElementTypeList.
    ''' </summary>
    Private Sub CreateGridColumns()
        Try
            GridInitialize()
            InitElementTypeList()

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

#End Region

#End Region

End Class
