' Drives the price book setup form's user interaction, passing the real work to a Presenter that
' the whole class shares. Grid events on dgvDetails do four jobs: they stop button cells and some
' header-row cells from being selected, validate numeric entry, route content clicks to
' DgvCellContentClick and give new rows their own commission element drop-down. Buttons ask the
' presenter whether header values are unsaved, then open modal child forms seeded with the current
' price book, category, network, effective date and connection type flags. The margin box builds a
' two-decimal amount one keystroke at a time, using the acceptableKey, strCurrency and sign
' fields, with KeyDown running before KeyPress. Event handlers show any exception in a message
' box, while the interface methods rethrow to their caller.
Imports Calritro.View.Common
Imports Calritro.View.PriceBook

Partial Public Class frmPriceBookSetUp
    Inherits frmBase
    Implements IPriceBookSetUpView

#Region "Controls"
#End Region

#Region "Private Variables"
#End Region

#Region "Properties"

#If False Then ' A second copy of Presenter; the fuller one is in frmPriceBookSetUp.2.vb.
    Private Property Presenter() As Global.Calritro.View.Presenter.PriceBook.PriceBookSetUpPresenter
#End If

#End Region

#Region "DataGridView Events"

    ''' <summary>
    ''' Acts only when a cell becomes selected, and deselects it at once if it is in one of the
    ''' three button columns. On rows whose bHeader value is true, it also deselects
    ''' ProductCategoryName, NetworkProductCategoryCommissionElementID and CommissionElementTypeID
    ''' cells, so header rows never show those cells highlighted.
    ''' </summary>
    Private Sub dgvDetails_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles dgvDetails.CellStateChanged
        Try
            ' Not allow user to select the Collapse/Expand, add and remove button cell
            If Not e.Cell Is Nothing AndAlso e.StateChanged = DataGridViewElementStates.Selected Then
            Else
                ' Changes other than Selected, such as read-only or visibility changes, and a
                ' Nothing cell leave the handler here, so the column lookups below never see a
                ' null cell.
                Exit Sub
            End If

            If dgvDetails.Columns(e.Cell.ColumnIndex).Name = "Collaps" OrElse dgvDetails.Columns(e.Cell.ColumnIndex).Name = "btnAdd" OrElse dgvDetails.Columns(e.Cell.ColumnIndex).Name = "btnRemove" Then
                e.Cell.Selected = False
            End If

            ' bHeader is used directly as a Boolean condition, so a DBNull value in that cell
            ' fails the conversion and ends up in the catch block's message box.
            If dgvDetails.Columns(e.Cell.ColumnIndex).Name = "ProductCategoryName" AndAlso dgvDetails.Rows(e.Cell.RowIndex).Cells("bHeader").Value Then
                e.Cell.Selected = False
            End If

            If dgvDetails.Columns(e.Cell.ColumnIndex).Name = "NetworkProductCategoryCommissionElementID" AndAlso dgvDetails.Rows(e.Cell.RowIndex).Cells("bHeader").Value Then
                e.Cell.Selected = False
            End If

            If dgvDetails.Columns(e.Cell.ColumnIndex).Name = "CommissionElementTypeID" AndAlso dgvDetails.Rows(e.Cell.RowIndex).Cells("bHeader").Value Then
                e.Cell.Selected = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' A single click on cell content is handed to DgvCellContentClick, with any exception reported
    ''' rather than thrown back into the grid.
    ''' </summary>
    Private Sub dgvDetails_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Try
            Call DgvCellContentClick(e)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Double clicks go to the same DgvCellContentClick routine as single clicks, so both gestures
    ''' take the same action.
    ''' </summary>
    Private Sub dgvDetails_CellContentDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentDoubleClick
        Try
            Call DgvCellContentClick(e)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' When the grid shows a ComboBox editor, EditingComboBox_SelectedIndexChanged is attached to
    ''' it. Choices are then seen as the user picks them in the open drop-down, not only when the
    ''' cell value is committed.
    ''' </summary>
    Private Sub dgvDetails_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvDetails.EditingControlShowing
        Try
            If Not e.Control Is Nothing AndAlso TypeOf e.Control Is System.Windows.Forms.ComboBox Then
                ' Get current cell editing control, add event handler to trigger when selected index is changed
                Dim cb As ComboBox = CType(e.Control, ComboBox)
                AddHandler cb.SelectedIndexChanged, AddressOf EditingComboBox_SelectedIndexChanged
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Walks every newly added row. For example, RowIndex 5 with RowCount 3 visits rows 5, 6 and 7.
    ''' A row gets its own element list only if it is not a header, bSearchWithin is not True, and
    ''' both ObjectID and the element ID are zero or DBNull, so rows already saved or already
    ''' assigned keep their current list.
    ''' </summary>
    Private Sub dgvDetails_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvDetails.RowsAdded
        Try
            ' Once a new row is added, add drop down list for selection of commission element 
            For iRow As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
                ' Comparison binds tighter than Not in VB, so this reads as Not (bSearchWithin =
                ' True). IIf evaluates both branches, which here are plain cell reads, and maps
                ' DBNull to 0 before the comparison.
                If Not dgvDetails.Rows(iRow).Cells("bHeader").Value AndAlso Not bSearchWithin = True _
                    AndAlso IIf(IsDBNull(dgvDetails.Rows(iRow).Cells("ObjectID").Value), 0, dgvDetails.Rows(iRow).Cells("ObjectID").Value) = 0 _
                    AndAlso IIf(IsDBNull(dgvDetails.Rows(iRow).Cells("NetworkProductCategoryCommissionElementID").Value), 0, dgvDetails.Rows(iRow).Cells("NetworkProductCategoryCommissionElementID").Value) = 0 Then
                    Dim cb As DataGridViewComboBoxCell = CType(dgvDetails.Rows(iRow).Cells("NetworkProductCategoryCommissionElementID"), DataGridViewComboBoxCell)
                    ' The list is fetched per row from the presenter using that row's
                    ' ProductCategoryID, so rows of different categories can offer different
                    ' elements.
                    cb.DataSource = Presenter.OnLoadNetworkElements(dgvDetails.Rows(iRow).Cells("ProductCategoryID").Value, True)
                    ' The cell stores the item's ID while showing its Name, so the returned list
                    ' must expose members with exactly these names.
                    cb.ValueMember = "ID"
                    cb.DisplayMember = "Name"
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Header rows, the uncommitted new row and button columns are skipped. An empty entry over a
    ''' DBNull value is accepted unchanged. CommissionMargin must parse as a Decimal, and
    ''' AdvanceDuration and PaymentDueAfter must parse as non-negative Integers. Setting e.Cancel
    ''' keeps focus in the cell until the text is corrected.
    ''' </summary>
    Private Sub dgvDetails_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvDetails.CellValidating
        Try
            ' Validate for empty string 
            ' Validate for type mismatch
            If dgvDetails.Rows(e.RowIndex).IsNewRow Then Exit Sub
            If dgvDetails.Rows(e.RowIndex).Cells("bHeader").Value Then Exit Sub

            If dgvDetails.Columns(e.ColumnIndex).Name = "Collaps" OrElse dgvDetails.Columns(e.ColumnIndex).Name = "btnAdd" OrElse dgvDetails.Columns(e.ColumnIndex).Name = "btnRemove" Then
                Exit Sub
            End If

            If e.FormattedValue.GetType() Is GetType(String) Then
                ' Empty text passes only when the stored value is already DBNull. Clearing a cell
                ' that held a number therefore reaches the checks below, where "" fails TryParse
                ' and the edit is cancelled for those three columns.
                If e.FormattedValue = String.Empty AndAlso IsDBNull(dgvDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    Exit Sub
                End If
            End If

            Dim validValue As Decimal
            If dgvDetails.Columns(e.ColumnIndex).Name = "CommissionMargin" Then
                ' Parsing follows the current culture. For example, "12.5" passes, while "abc"
                ' cancels the edit.
                If Decimal.TryParse(e.FormattedValue.ToString, validValue) Then

                Else
                    e.Cancel = True
                End If
            End If

            Dim validIntValue As Integer
            If dgvDetails.Columns(e.ColumnIndex).Name = "AdvanceDuration" OrElse dgvDetails.Columns(e.ColumnIndex).Name = "PaymentDueAfter" Then
                ' Both the parse and the sign must succeed. For example, "-3" parses but fails the
                ' >= 0 test, and "2.5" fails Integer.TryParse, so either entry cancels the edit.
                If Integer.TryParse(e.FormattedValue.ToString, validIntValue) AndAlso validIntValue >= 0 Then

                Else
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Button Events"

    ''' <summary>
    ''' Calls LoadPriceBook with True for the next button and False for the previous button.
    ''' </summary>
    Private Sub btnNavigateNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNavigateNext.Click
        Try
            LoadPriceBook(True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub btnNavigatePrevious_Click(sender As System.Object, e As System.EventArgs) Handles btnNavigatePrevious.Click
        Try
            LoadPriceBook(False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Unsaved header changes block the dialog and set ErrorMessage instead. Otherwise
    ''' frmPriceBookCommission opens modally, centred on this form. Context is passed only when a
    ''' price book with a positive ObjectID is loaded; otherwise the dialog opens with none.
    ''' </summary>
    Private Sub btnProductCommission_Click(sender As System.Object, e As System.EventArgs) Handles btnProductCommission.Click
        Try
            ' 5.1.1.2 Check for unsave data first
            If Presenter.IsHeaderValuesChanged Then
                ErrorMessage = "Please save before proceeding further"
                Exit Sub 'Changes not saved
            End If

            Dim objFrmNetworkSetup As New frmPriceBookCommission

            objFrmNetworkSetup.CalritroOwner = Me
            objFrmNetworkSetup.Owner = Me
            objFrmNetworkSetup.StartPosition = FormStartPosition.CenterParent

            If PriceBook IsNot Nothing AndAlso PriceBook.ObjectID > 0 Then
                ' Each context value travels as a single-entry dictionary pairing an ID with its
                ' display text.
                Dim dicPriceBook As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
                dicPriceBook.Add(PriceBook.ObjectID, PriceBook.PriceBookName)
                Dim dicPriceBookCategory As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
                ' SelectedValue is converted to an Integer key by late binding, so a combo with no
                ' selection gives key 0.
                dicPriceBookCategory.Add(cboPriceBookCategory.SelectedValue, cboPriceBookCategory.Text)
                Dim dicNetwork As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
                dicNetwork.Add(cboNetwork.SelectedValue, cboNetwork.Text)

                objFrmNetworkSetup.PriceBook = dicPriceBook
                objFrmNetworkSetup.PriceBookCategory = dicPriceBookCategory
                objFrmNetworkSetup.Network = dicNetwork
                ' Date drops the time part, so the child receives midnight of the chosen day.
                objFrmNetworkSetup.EffectiveFrom = dtpEffectiveDate.Value.Date
                objFrmNetworkSetup.IsNewConnectionTypeSelected = IsNewConnectionTypeSelected
                objFrmNetworkSetup.IsUpgradeConnectionTypeSelected = IsUpgradeConnectionTypeSelected
                objFrmNetworkSetup.IsMigrationConnectionTypeSelected = IsMigrationConnectionTypeSelected
                objFrmNetworkSetup.IsPrepayConnectionTypeSelected = IsPrepayConnectionTypeSelected
            End If

            ' ShowDialog blocks until the child closes. A form shown modally is not disposed on
            ' close, which is why Dispose follows.
            objFrmNetworkSetup.ShowDialog()

            objFrmNetworkSetup.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same unsaved-changes guard and the same context as the product commission button,
    ''' but opens the combination commission form.
    ''' </summary>
    Private Sub btnCommissionMatrix_Click(sender As System.Object, e As System.EventArgs) Handles btnCommissionMatrix.Click
        Try
            ' 5.1.1.2 Check for unsave data first
            If Presenter.IsHeaderValuesChanged Then
                ErrorMessage = "Please save before proceeding further"
                Exit Sub 'Changes not saved
            End If

            Dim objFrmNetworkSetup As New frmPriceBookCombinationCommission

            objFrmNetworkSetup.CalritroOwner = Me
            objFrmNetworkSetup.Owner = Me
            objFrmNetworkSetup.StartPosition = FormStartPosition.CenterParent

            If PriceBook IsNot Nothing AndAlso PriceBook.ObjectID > 0 Then
                Dim dicPriceBook As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
                dicPriceBook.Add(PriceBook.ObjectID, PriceBook.PriceBookName)
                Dim dicPriceBookCategory As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
                dicPriceBookCategory.Add(cboPriceBookCategory.SelectedValue, cboPriceBookCategory.Text)
                Dim dicNetwork As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
                dicNetwork.Add(cboNetwork.SelectedValue, cboNetwork.Text)

                objFrmNetworkSetup.PriceBook = dicPriceBook
                objFrmNetworkSetup.PriceBookCategory = dicPriceBookCategory
                objFrmNetworkSetup.Network = dicNetwork
                objFrmNetworkSetup.EffectiveFrom = dtpEffectiveDate.Value.Date
                objFrmNetworkSetup.IsNewConnectionTypeSelected = IsNewConnectionTypeSelected
                objFrmNetworkSetup.IsUpgradeConnectionTypeSelected = IsUpgradeConnectionTypeSelected
                objFrmNetworkSetup.IsMigrationConnectionTypeSelected = IsMigrationConnectionTypeSelected
                objFrmNetworkSetup.IsPrepayConnectionTypeSelected = IsPrepayConnectionTypeSelected
            End If

            objFrmNetworkSetup.ShowDialog()

            objFrmNetworkSetup.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other child forms, history opens without the unsaved-changes check and receives
    ''' only the price book's ID and name.
    ''' </summary>
    Private Sub btnHistory_Click(sender As System.Object, e As System.EventArgs) Handles btnHistory.Click
        Try
            Dim objFrmNetworkHistroy As New frmPriceBookHistory

            objFrmNetworkHistroy.CalritroOwner = Me
            objFrmNetworkHistroy.Owner = Me
            objFrmNetworkHistroy.StartPosition = FormStartPosition.CenterParent

            If PriceBook IsNot Nothing AndAlso PriceBook.ObjectID > 0 Then
                Dim dicPriceBook As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
                dicPriceBook.Add(PriceBook.ObjectID, PriceBook.PriceBookName)

                objFrmNetworkHistroy.PriceBook = dicPriceBook
            End If

            objFrmNetworkHistroy.ShowDialog()

            objFrmNetworkHistroy.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Guarded by the unsaved-changes check like the commission forms, but passes only the price
    ''' book, category, network and effective date, with no connection type flags.
    ''' </summary>
    Private Sub btnAddRemoveProducts_Click(sender As System.Object, e As System.EventArgs) Handles btnAddRemoveProducts.Click
        Try
            ' 5.1.1.2 Check for unsave data first
            If Presenter.IsHeaderValuesChanged Then
                ErrorMessage = "Please save before proceeding further"
                Exit Sub 'Changes not saved
            End If

            Dim objFrmNetworkSetup As New frmAddRemovePriceBookProducts

            objFrmNetworkSetup.CalritroOwner = Me
            objFrmNetworkSetup.Owner = Me
            objFrmNetworkSetup.StartPosition = FormStartPosition.CenterParent

            If PriceBook IsNot Nothing AndAlso PriceBook.ObjectID > 0 Then
                Dim dicPriceBook As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
                dicPriceBook.Add(PriceBook.ObjectID, PriceBook.PriceBookName)
                Dim dicPriceBookCategory As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
                dicPriceBookCategory.Add(cboPriceBookCategory.SelectedValue, cboPriceBookCategory.Text)
                Dim dicNetwork As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
                dicNetwork.Add(cboNetwork.SelectedValue, cboNetwork.Text)

                objFrmNetworkSetup.PriceBook = dicPriceBook
                objFrmNetworkSetup.PriceBookCategory = dicPriceBookCategory
                objFrmNetworkSetup.Network = dicNetwork
                objFrmNetworkSetup.EffectiveFrom = dtpEffectiveDate.Value.Date
            End If

            objFrmNetworkSetup.ShowDialog()

            objFrmNetworkSetup.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

#End Region

#Region "Link Label Events"
    ''' <summary>
    ''' Calls ExpandCollapse with True for expand all; the collapse link passes False.
    ''' </summary>
    Private Sub llExpandAll_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llExpandAll.LinkClicked
        Try
            Call ExpandCollapse(True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub llCollapseAll_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCollapseAll.LinkClicked
        Try
            Call ExpandCollapse(False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Records in acceptableKey whether the key may be typed: top-row digits without Shift, numpad
    ''' digits, Backspace and the two minus keys. KeyDown fires before KeyPress for the same key, so
    ''' the KeyPress handler can rely on this flag.
    ''' </summary>
    Private Sub txtCommMarginApply_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCommMarginApply.KeyDown
        Try
            ' Shift is excluded only for top-row digits, which rejects shifted symbols on those
            ' keys.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 AndAlso Not e.Shift) OrElse (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Then
                acceptableKey = True
            ElseIf e.KeyCode = Keys.Back Then
                acceptableKey = True
            ElseIf e.KeyCode = Keys.OemMinus OrElse e.KeyCode = Keys.Subtract Then
                acceptableKey = True
            Else
                acceptableKey = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the typed digits in strCurrency and treats the last two as decimals. Typing 1, 2, 3
    ''' shows 0.01, then 0.12, then 1.23, and Backspace returns to 0.12. The sign is held separately
    ''' in sign and placed in front.
    ''' </summary>
    Private Sub txtCommMarginApply_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCommMarginApply.KeyPress
        Try
            If Not acceptableKey Then
                e.Handled = True
                Return
            End If

            ' Backspace removes the last stored digit, not a character of the displayed text, so
            ' the decimal point is never deleted by hand.
            If e.KeyChar = Convert.ToChar(Keys.Back) Then
                If strCurrency.Length > 0 Then
                    strCurrency = strCurrency.Substring(0, strCurrency.Length - 1)
                End If
            ElseIf e.KeyChar = "-" Then
                ' A minus before any digit is ignored, so the box never shows a bare sign.
                If strCurrency.Length = 0 Then
                    e.Handled = True
                    Return
                End If

                ' Each accepted minus toggles the sign between "-" and "".
                If sign.Equals("-") OrElse strCurrency.Equals("0.00") Then
                    sign = ""
                Else
                    sign = "-"
                End If
            Else
                ' Only digits can reach this branch, because acceptableKey has already rejected
                ' every other key except Backspace and minus.
                strCurrency = strCurrency & e.KeyChar
            End If

            ' Rebuilds the whole text from the stored digits, padding to two decimals. For
            ' example, "5" shows 0.05, and "1234" splits into 12 and 34 to show 12.34.
            If strCurrency.Length = 0 Then
                txtCommMarginApply.Text = ""
            ElseIf strCurrency.Length = 1 Then
                txtCommMarginApply.Text = sign & "0.0" & strCurrency
            ElseIf strCurrency.Length = 2 Then
                txtCommMarginApply.Text = sign & "0." & strCurrency
            ElseIf strCurrency.Length > 2 Then
                txtCommMarginApply.Text = sign & strCurrency.Substring(0, strCurrency.Length - 2) & "." & strCurrency.Substring(strCurrency.Length - 2)
            End If

            ' Puts the caret at the end, because replacing the text would otherwise move it.
            txtCommMarginApply.Select(txtCommMarginApply.Text.Length, 0)

            ' Marks the key as handled so the TextBox does not also insert the raw character over
            ' the rebuilt text.
            e.Handled = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' An empty or non-numeric margin becomes 0.00. The margin is passed with the selected
    ''' retention rule and two True flags to ApplyCommonValues.
    ''' </summary>
    Private Sub btnApply_Click(sender As System.Object, e As System.EventArgs) Handles btnApply.Click
        Try
            Dim dMarginApply As Double = If(txtCommMarginApply.Text.Trim.Equals(String.Empty) = False AndAlso IsNumeric(txtCommMarginApply.Text.Trim), Double.Parse(txtCommMarginApply.Text.Trim), 0.00)

            Call ApplyCommonValues(cboCommRetentionRuleApply.SelectedValue, dMarginApply, True, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub btnRecalCommValues_Click(sender As System.Object, e As System.EventArgs) Handles btnRecalCommValues.Click
        Try
            ' The recalculation runs only on Yes. The Finally block restores the normal cursor on
            ' every path, including when the user declines.
            If Confirm(mCommon.TranslateText("Do you wish to recalculate default commission values for price book products and combinations?", "")) Then
                Me.Cursor = cSession.BusyMousePointer

                Presenter.OnDefaultCommissionValueRecalculate()
            Else
                'Nothing to do here
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Shows the busy cursor, builds the translated save and publish note from two sentences, then
    ''' calls Presenter.OnFormLoad before GridInitialize and Initialize. Any failure is reported,
    ''' and the cursor is always reset.
    ''' </summary>
    Private Sub frmPriceBook_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = cSession.BusyMousePointer
            lblSavePublishConfirmation.Text = "* " & mCommon.TranslateText("Draft version will be saved when save action is performed", "") & ". " &
            mCommon.TranslateText("Price book will only become effective after publishing", "") & "."

            Presenter.OnFormLoad()
            GridInitialize()
            Initialize()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' StartPosition is set before showing because it only takes effect when the form first
    ''' appears. With showDialog True the call blocks until the form closes; otherwise it returns at
    ''' once.
    ''' </summary>
    Public Sub LoadForm(Optional showDialog As Boolean = False, Optional iFormStartPosition As Int32 = FormStartPosition.CenterScreen) Implements IPriceBookSetUpView.LoadForm
        Try
            Me.StartPosition = iFormStartPosition

            If showDialog Then
                Me.ShowDialog()
            Else
                Me.Show()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the user answers Yes; No gives False.
    ''' </summary>
    Public Function Confirm(confirmationMsg As String) As Boolean Implements IPriceBookSetUpView.Confirm
        Try
            Return (MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Creates a PriceBook object if none exists, sets its ObjectID to the given ID and has the
    ''' presenter load it with True. Save is then enabled so the loaded book can be saved straight
    ''' away.
    ''' </summary>
    Public Sub LoadCopyPriceBook(iPriceBookID As Integer) Implements IPriceBookSetUpView.LoadCopyPriceBook
        Try
            If PriceBook Is Nothing Then
                PriceBook = New wsPriceBookAPI.PriceBook
            End If

            PriceBook.ObjectID = iPriceBookID

            Presenter.OnLoad(True)
            btnSave.Enabled = True
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

End Class
