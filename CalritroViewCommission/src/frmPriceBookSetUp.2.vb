' These are the event handlers of the price book setup form. Toolbar and button clicks open search
' and copy dialogs, run searches, and save or publish, mostly by delegating to a presenter that is
' created lazily with this form as its view. The details grid mixes header rows (bHeader True) and
' detail rows that share a ProductCategoryID. Header rows collapse or expand their category, and
' some header edits are pushed down to the category's detail rows. Shared flags such as
' IsFillterByOption, bSearchWithin, mIsAdvanced and mCurrentPriceBookIndex carry state between
' these handlers and the rest of the class.
Imports Calritro.View.Common
Imports Calritro.View.Presenter.PriceBook
Imports Calritro.View.PriceBook
Partial Public Class frmPriceBookSetUp
    Inherits Calritro.View.Common.frmBase
    Implements Calritro.View.PriceBook.IPriceBookSetUpView

#Region "Variables"

    Protected Friend WithEvents btnRecalCommValues As System.Windows.Forms.Button

#End Region


#Region "Setup events"

    ''' <summary>
    ''' Any error raised while closing is reported to the user rather than propagated, the same
    ''' pattern every handler below follows.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The search dialog runs in non-copy mode, and PriceBookIDs and SelectedPriceBookIDs are read
    ''' only after it returns OK. Either load, both loads or neither may run depending on which list
    ''' holds entries.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim frmSearch As New frmPriceBookSearch
            frmSearch.CalritroOwner = Me
            frmSearch.Owner = Me
            frmSearch.StartPosition = FormStartPosition.CenterParent
            frmSearch.IsCopySearch = False
            If frmSearch.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The current index is reset before any load so that navigation starts over for
                ' the newly chosen set rather than pointing into the previous one.
                mCurrentPriceBookIndex = -1
                If Not PriceBookIDs Is Nothing AndAlso PriceBookIDs.Count > 0 Then
                    LoadPriceBook(True)
                End If
                If Not SelectedPriceBookIDs Is Nothing AndAlso SelectedPriceBookIDs.Count > 0 Then
                    LoadSeletedPriceBooks(True)
                End If
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly here whether or not OK was chosen; an exception thrown earlier skips this
            ' call.
            frmSearch.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The presenter runs the search and the grid is reformatted. Save and Publish are enabled only
    ''' when the first table of mDS has at least one row; with no rows the buttons keep whatever
    ''' state they had.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            Me.Presenter.OnSearch()
            FormatGridViewDisplay(True)
            ' A plain search clears the filter flag, in contrast to btnWithinResult_Click, which
            ' sets it before searching within the current results.
            IsFillterByOption = False
            If Not mDS Is Nothing AndAlso mDS.Tables.Count > 0 AndAlso mDS.Tables(0).Rows.Count > 0 Then
                btnSave.Enabled = True
                ' Publish stays disabled for a price book that is already published, even when
                ' results exist.
                btnPublish.Enabled = Not IsPublished
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' The flag is reset before every user-initiated save so that a True left by another
            ' path does not carry into this save.
            IsIgnoreSaveConfirmations = False
            SavePriceBook()
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub


    Private Sub btnPublish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPublish.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' A successful save with True reloads the form through OnLoad(False). On failure the
            ' PriceBook's IsPublished flag is forced back to False.
            If Me.Presenter.OnSave(True) Then
                Me.Presenter.OnLoad(False)
            Else
                PriceBook.IsPublished = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnWithinResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWithinResult.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' bSearchWithin is True only for the duration of the presenter call, because the
            ' Finally block clears it even when the search throws.
            bSearchWithin = True
            IsFillterByOption = True
            Me.Presenter.OnSearchWithinResults()
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
            bSearchWithin = False
        End Try
    End Sub

    ''' <summary>
    ''' The search dialog runs in copy mode. When it returns OK with at least one ID, the form is
    ''' reinitialised and the copy options dialog is seeded from the first ID and the Copy* values.
    ''' The copy dialog's result does not change the flow: after it closes, the first ID is checked
    ''' again.
    ''' </summary>
    Private Sub tsNewCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsNewCopy.Click
        Try
            Dim frmSearch As New frmPriceBookSearch
            frmSearch.CalritroOwner = Me
            frmSearch.Owner = Me
            frmSearch.StartPosition = FormStartPosition.CenterParent
            frmSearch.IsCopySearch = True
            If frmSearch.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Not PriceBookIDs Is Nothing AndAlso PriceBookIDs.Count > 0 Then
                    Initialize()
                    Dim frmCopyOptions As New frmPriceBookSetupCopyOptions
                    frmCopyOptions.CalritroOwner = Me
                    frmCopyOptions.Owner = Me
                    frmCopyOptions.StartPosition = FormStartPosition.CenterParent
                    frmCopyOptions.PriceBookID = PriceBookIDs.Item(0)
                    frmCopyOptions.PriceBookCategoryID = CopyPriceBookCategoryID
                    frmCopyOptions.EffectiveDate = CopyPriceBookEffectiveDate
                    frmCopyOptions.PriceBookName = CopyPriceBookName
                    If frmCopyOptions.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    End If
                    frmCopyOptions.Dispose()
                    If Not PriceBookIDs Is Nothing AndAlso PriceBookIDs.Count > 0 Then
                        ' Only a positive first ID triggers a load. With zero or a negative value
                        ' the form stays in the state Initialize left it in.
                        If PriceBookIDs.Item(0) > 0 Then
                            LoadPriceBook(True)
                        Else

                        End If
                    End If
                End If
            End If
            frmSearch.Dispose()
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

    ''' <summary>
    ''' Each of the four option check boxes passes itself as sender, so one routine,
    ''' ValidateCheckClick, handles all of them.
    ''' </summary>
    Private Sub chkMigrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMigrate.Click
        Try
            ValidateCheckClick(sender)
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        End Try
    End Sub

    Private Sub chkNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNew.Click
        Try
            ValidateCheckClick(sender)
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        End Try
    End Sub

    Private Sub chkPrepay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrepay.Click
        Try
            ValidateCheckClick(sender)
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        End Try
    End Sub

    Private Sub chkUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUpgrade.Click
        Try
            ValidateCheckClick(sender)
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Other eventhanding"

    ''' <summary>
    ''' The link text is chosen from the state before the flip. When the panel is hidden, a click
    ''' shows it and offers "&lt;&lt;Hide"; the flag is toggled last so it records the new state.
    ''' </summary>
    Private Sub llAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llAdvance.Click
        Try
            If mIsAdvanced Then
                pnlFilter.Visible = False
                llAdvance.Text = mCommon.TranslateText("More>>", "")
            Else
                pnlFilter.Visible = True
                llAdvance.Text = mCommon.TranslateText("<<Hide", "")
            End If
            mIsAdvanced = Not mIsAdvanced
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        End Try
    End Sub

#End Region


#Region "Properties"

    ''' <summary>
    ''' The presenter is built on first read with this form as its view. Setting it to Nothing makes
    ''' the next read build a fresh one.
    ''' </summary>
    Private Property Presenter() As Calritro.View.Presenter.PriceBook.PriceBookSetUpPresenter
        Get
            If objPresenter Is Nothing Then
                objPresenter = New Calritro.View.Presenter.PriceBook.PriceBookSetUpPresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal value As Calritro.View.Presenter.PriceBook.PriceBookSetUpPresenter)
            objPresenter = value
        End Set
    End Property


#End Region

#Region "Grid View Events"
    ''' <summary>
    ''' Handling DataError stops the grid from showing its default error dialog; the message is
    ''' stored in ErrorMessage instead.
    ''' </summary>
    Private Sub dgvDetails_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDetails.DataError
        Try
            ErrorMessage = e.Exception.Message
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' A RowIndex of -1 is a column header click and is ignored. The clicked column's name selects
    ''' the action.
    ''' </summary>
    Private Sub dgvDetails_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellClick
        Try
            If e.RowIndex >= 0 Then
                Dim cboCell As DataGridViewComboBoxCell = Nothing

                If dgvDetails.Columns(e.ColumnIndex).Name = "Collaps" OrElse dgvDetails.Columns(e.ColumnIndex).Name = "ProductCategoryName" Then
                    ' Only header rows toggle. A Tag of "MINUS" on the Collaps cell means the
                    ' category is expanded, so the click collapses it; any other Tag expands it.
                    If dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = True Then
                        Dim dgvCollapsCell As DataGridViewImageCell

                        dgvCollapsCell = CType(dgvDetails.Rows(e.RowIndex).Cells("Collaps"), DataGridViewImageCell)
                        Dim bExpand As Boolean = True
                        If dgvCollapsCell.Tag.ToString = "MINUS" Then bExpand = False

                        ToggleCategory(e.RowIndex, bExpand)
                    End If

                ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "CommissionRetentionRuleID" Then
                    cboCell = CType(dgvDetails.Rows(e.RowIndex).Cells("CommissionRetentionRuleID"), DataGridViewComboBoxCell)
                    ' Combo cells draw as a drop-down only while clicked. dgvDetails_CellLeave
                    ' sets the style back to Nothing, so only the active cell shows its arrow.
                    cboCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "NetworkProductCategoryCommissionElementID" AndAlso _
                    Not dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value AndAlso Not dgvDetails.Rows(e.RowIndex).Cells("NetworkProductCategoryCommissionElementID").ReadOnly Then
                    cboCell = CType(dgvDetails.Rows(e.RowIndex).Cells("NetworkProductCategoryCommissionElementID"), DataGridViewComboBoxCell)
                    cboCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                    ' For a non-header row whose cell is editable, the item list is built for that
                    ' row after the cell switches to a drop-down.
                    NetworkElementComboBoxValuesInitialize(e.RowIndex)
                ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "CommissionElementTypeID" AndAlso Not dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value AndAlso Not dgvDetails.Rows(e.RowIndex).Cells("CommissionElementTypeID").ReadOnly Then
                    cboCell = CType(dgvDetails.Rows(e.RowIndex).Cells("CommissionElementTypeID"), DataGridViewComboBoxCell)
                    cboCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "btnAdd" Then
                    ' The btnAdd and btnRemove columns act as buttons that add or delete relative
                    ' to the clicked row.
                    AddRow(e.RowIndex)
                ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "btnRemove" Then
                    DeleteRow(e.RowIndex)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' An edit of CommissionMargin, AdvanceDuration or PaymentDueAfter on a header row is copied to
    ''' the same column of every detail row in that ProductCategoryID. Those rows are made visible,
    ''' and the header cell is then emptied. For example, setting 5 in the CommissionMargin cell of
    ''' the header for category 7 writes 5 into each non-header row of category 7, leaves other
    ''' categories untouched, clears the header cell and expands category 7.
    ''' </summary>
    Private Sub dgvDetails_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellEndEdit
        Try
            Dim sColumnName As String = dgvDetails.Columns(e.ColumnIndex).Name
            If (CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) AndAlso (sColumnName = "CommissionMargin" _
                OrElse sColumnName = "AdvanceDuration" OrElse sColumnName = "PaymentDueAfter")) Then
                For Each row As DataGridViewRow In dgvDetails.Rows
                    If Not row.Cells("bHeader").Value AndAlso (row.Cells("ProductCategoryID").Value = dgvDetails.Rows(e.RowIndex).Cells("ProductCategoryID").Value) Then
                        row.Cells(e.ColumnIndex).Value = dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                        row.Cells("bVisible").Value = True
                    End If
                Next
                ' The header value is cleared only after the loop, because each detail row reads
                ' it from this cell while copying.
                dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                ToggleCategory(e.RowIndex, True)
            End If
            ' For a detail row with no network element (ID 0), choosing element type 1 or 5 sets
            ' IsPayBeforeNetworkCommissionReceived to True. Other types leave that flag as it was.
            If Not dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value AndAlso (sColumnName = "CommissionElementTypeID") AndAlso dgvDetails.Rows(e.RowIndex).Cells("NetworkProductCategoryCommissionElementID").Value = 0 AndAlso _
                (dgvDetails.Rows(e.RowIndex).Cells("CommissionElementTypeID").Value = 1 OrElse dgvDetails.Rows(e.RowIndex).Cells("CommissionElementTypeID").Value = 5) Then
                dgvDetails.Rows(e.RowIndex).Cells("IsPayBeforeNetworkCommissionReceived").Value = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Leaving a cell undoes the drop-down style that dgvDetails_CellClick applied. On header rows
    ''' it also discards pending values in the retention rule and the four pay or clawback check box
    ''' columns.
    ''' </summary>
    Private Sub dgvDetails_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellLeave
        Try
            If e.RowIndex >= 0 Then
                Dim cboCell As DataGridViewComboBoxCell = Nothing
                Dim chkCell As DataGridViewCheckBoxCell = Nothing
                Dim sColumnName As String = dgvDetails.Columns(e.ColumnIndex).Name
                If dgvDetails.Columns(e.ColumnIndex).Name = "CommissionRetentionRuleID" Then
                    cboCell = CType(dgvDetails.Rows(e.RowIndex).Cells("CommissionRetentionRuleID"), DataGridViewComboBoxCell)
                    If CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) Then
                        ' On a header row RefreshEdit replaces any uncommitted edit with the
                        ' cell's stored value, so a retention rule being edited on a header row is
                        ' discarded.
                        dgvDetails.RefreshEdit()
                    End If
                    cboCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "NetworkProductCategoryCommissionElementID" AndAlso dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = False Then
                    cboCell = CType(dgvDetails.Rows(e.RowIndex).Cells("NetworkProductCategoryCommissionElementID"), DataGridViewComboBoxCell)
                    cboCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                ElseIf dgvDetails.Columns(e.ColumnIndex).Name = "CommissionElementTypeID" AndAlso dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value = False Then
                    cboCell = CType(dgvDetails.Rows(e.RowIndex).Cells("CommissionElementTypeID"), DataGridViewComboBoxCell)
                    cboCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                ElseIf CBool(dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value) AndAlso (sColumnName = "IsPayBeforeNetworkCommissionReceived" OrElse sColumnName = "IsPayRegardlessOfCommissionReceived" _
                    OrElse sColumnName = "IsClawbackWhenDisconnected" OrElse sColumnName = "IsIncludedToGP") Then
                    chkCell = CType(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewCheckBoxCell)
                    ' The four check box columns on a header row have their editing value forced
                    ' to unchecked when the cell is left, so a header row never keeps a tick in
                    ' them.
                    chkCell.EditingCellFormattedValue = False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "calritro connect")
        End Try
    End Sub

#End Region

End Class
