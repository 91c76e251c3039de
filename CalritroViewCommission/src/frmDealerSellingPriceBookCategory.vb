' Lets the user pick dealers and filters, list each dealer's selling price book category in a
' grid, and apply a new category to all, some or selected dealers. The form is the passive view
' for DealerSellingPriceBookCategoryPresenter: the presenter reads filter and apply values through
' the interface properties and pushes lookup lists and search results back through the list
' setters. The expected order is form load, then Search, which locks the filters and enables
' Apply, then Apply or Discard. After Discard the filters are open again. The full search result
' is kept in mDealerPriceBookCategoryList, and the apply subset is worked out from it when the
' presenter reads DealerPriceBookCategoryList.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.Presenter.PriceBook
Imports Calritro.View.PriceBook

Public Class frmDealerSellingPriceBookCategory
    Implements IDealerSellingPriceBookCategoryView

    ''' <summary>
    ''' Dealer text behind SelectedDealers, which is mirrored into txtSelectedDealers; kept apart
    ''' from iSelectedDearlerIDs.
    ''' </summary>
    Private mSelectedDearlerIDs As String
    ''' <summary>
    ''' Backing value of DealerIDs, the dealer ID string the presenter reads; only DealerIDs and
    ''' btnClear write it here.
    ''' </summary>
    Private iSelectedDearlerIDs As String
    ''' <summary>
    ''' Created on first use by the Presenter property; don't read this field directly before that.
    ''' </summary>
    Private objPresenter As DealerSellingPriceBookCategoryPresenter = Nothing
    ''' <summary>
    ''' Tracks whether pnlAdvanced is shown; llAdvance_LinkClicked flips it after updating the panel
    ''' and link text.
    ''' </summary>
    Private mIsAdvanced As Boolean = False
    ''' <summary>
    ''' Full, unfiltered list from the last assignment to DealerPriceBookCategoryList;
    ''' GetDealerPriceBookApplyList filters it, and it becomes Nothing after Discard.
    ''' </summary>
    Private mDealerPriceBookCategoryList As List(Of DealerPriceBookCategory)

    ''' <summary>
    ''' Lazily builds the presenter and passes this form as its view, so the presenter is made at
    ''' its first use, normally in the Load handler.
    ''' </summary>
    Private Property Presenter() As DealerSellingPriceBookCategoryPresenter
        Get
            If objPresenter Is Nothing Then objPresenter = New DealerSellingPriceBookCategoryPresenter(Me)
            Return objPresenter
        End Get
        Set(ByVal value As DealerSellingPriceBookCategoryPresenter)
            objPresenter = value
        End Set
    End Property

    ''' <summary>
    ''' The setter also writes the text box, so code that assigns this keeps the field and the
    ''' display in step; DealerIDs is separate and must be set on its own.
    ''' </summary>
    Protected Property SelectedDealers() As String
        Get
            Return mSelectedDearlerIDs
        End Get
        Set(ByVal value As String)
            mSelectedDearlerIDs = value
            txtSelectedDealers.Text = value
        End Set
    End Property

#Region "Events"

    Private Sub btnDealer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDealer.Click
        Try
            ShowDealerSearch()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears both the displayed dealer text and the ID string the presenter reads, so the next
    ''' search is not limited to earlier dealers.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            SelectedDealers = ""
            DealerIDs = ""
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The presenter's search is expected to fill the grid through DealerPriceBookCategoryList.
    ''' With at least one row, the filters are locked and Apply is enabled. With none, the filters
    ''' stay editable and the user is told nothing was found.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            Me.Presenter.OnSearch()
            If dgvDealerPriceBookCategory.Rows.Count > 0 Then
                EnableControls(False)
            Else
                ValidationMessage = mCommon.TranslateText("No data found", "")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            ' Runs in Finally so the busy cursor is reset even when the search throws.
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Only the third entry (index 2) of the view-configuration list lets the user choose a date;
    ''' any other entry disables the date picker.
    ''' </summary>
    Private Sub cboViewConfigurationAsOf_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboViewConfigurationAsOf.SelectedIndexChanged
        Try
            If cboViewConfigurationAsOf.SelectedIndex = 2 Then
                dtpConfigurationDate.Enabled = True
            Else
                dtpConfigurationDate.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub rbDealersBelongsTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDealersBelongsTo.Click
        Try
            cboChangePriceBookCategoryFrom.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' "All selected" does not use the From category, so the combo is disabled and reset to its
    ''' first entry.
    ''' </summary>
    Private Sub rbAllSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAllSelected.Click
        Try
            cboChangePriceBookCategoryFrom.Enabled = False
            cboChangePriceBookCategoryFrom.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub rbSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSelected.Click
        Try
            cboChangePriceBookCategoryFrom.Enabled = False
            cboChangePriceBookCategoryFrom.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clicks on the column named Details open the history dialog for that row; header clicks have
    ''' RowIndex -1 and are ignored.
    ''' </summary>
    Private Sub dgvDealerPriceBookCategory_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerPriceBookCategory.CellContentClick
        Try
            If e.RowIndex >= 0 AndAlso dgvDealerPriceBookCategory.Columns(e.ColumnIndex).Name = "Details" Then
                Dim frm As New frmDealerPriceBookCategoryHistory
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                ' Columns.Count - 2 is the Dealer ID column: CreateGridColumns adds five columns,
                ' so index 3 comes just before the History link column.
                frm.DealerID = dgvDealerPriceBookCategory.Rows(e.RowIndex).Cells(dgvDealerPriceBookCategory.Columns.Count - 2).Value.ToString()
                frm.DealerName = dgvDealerPriceBookCategory.Rows(e.RowIndex).Cells(0).Value.ToString()
                ' The history form is always opened with price book type 2 from this form.
                frm.PriceBookTypeID = 2
                frm.ShowDialog()
                ' ShowDialog blocks until the history form closes, so it is disposed only after
                ' the user is done with it.
                frm.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' OnSave returns True only for a save the presenter accepts. The grid is then searched again
    ''' with the locked filters so it shows the new categories, and the apply options are cleared so
    ''' the next apply needs a fresh choice. The filters stay locked and Apply stays enabled.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            If Me.Presenter.OnSave() Then
                Me.Presenter.OnSearch()
                cboChangePriceBookCategoryFrom.SelectedValue = 0
                cboChangePriceBookCategoryFrom.Enabled = False
                rbAllSelected.Checked = False
                rbDealersBelongsTo.Checked = False
                rbSelected.Checked = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the filters, disables Apply through EnableControls(True), and clears the grid by
    ''' assigning Nothing to the list. The setter rebuilds the columns and binds a Nothing data
    ''' source.
    ''' </summary>
    Private Sub btnDisCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Try
            EnableControls(True)
            DealerPriceBookCategoryList = Nothing
            cboChangePriceBookCategoryFrom.SelectedValue = 0
            cboChangePriceBookCategoryFrom.Enabled = False
            rbAllSelected.Checked = False
            rbDealersBelongsTo.Checked = False
            rbSelected.Checked = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Stops cells in the first (Dealer) and last (History) columns from staying selected.
    ''' Selection is then limited to the middle columns, which GetDealerPriceBookApplyList reads for
    ''' the "Selected" option.
    ''' </summary>
    Private Sub dgvDealerPriceBookCategory_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles dgvDealerPriceBookCategory.CellStateChanged
        Try
            If e.Cell Is Nothing OrElse e.StateChanged <> DataGridViewElementStates.Selected Then
                Return
            End If
            If e.Cell.ColumnIndex = 0 OrElse e.Cell.ColumnIndex = dgvDealerPriceBookCategory.ColumnCount - 1 Then e.Cell.Selected = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sorting reorders the grid rows, so the per-cell background colours are applied again to the
    ''' first and last columns' neighbours.
    ''' </summary>
    Private Sub dgvDealerPriceBookCategory_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDealerPriceBookCategory.Sorted
        StyleGrid()
    End Sub

    Private Sub llAdvance_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdvance.LinkClicked
        Try
            If mIsAdvanced Then
                pnlAdvanced.Visible = False
                llAdvance.Text = mCommon.TranslateText("Show Advanced>>", "")
            Else
                pnlAdvanced.Visible = True
                llAdvance.Text = mCommon.TranslateText("<<Hide Advanced", "")
            End If
            mIsAdvanced = Not mIsAdvanced
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: Initialize sets the default control states, then the presenter loads the
    ''' lookup lists, then the grid columns are built so an empty grid still shows headers.
    ''' </summary>
    Private Sub frmDealerPriceBookCategory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Initialize()
            Me.Presenter.OnFormLoad()
            CreateGridColumns()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Returns True without doing anything here; the Dealer button ignores the result. A derived
    ''' form can override this to supply the dealer picker.
    ''' </summary>
    Protected Overridable Function ShowDealerSearch() As Boolean
        Return True
    End Function

#Region "View"

    ''' <summary>
    ''' iFormStartPosition is cast straight to FormStartPosition, so the default 1 means
    ''' CenterScreen. With showDialog the call blocks until the form closes; otherwise it returns at
    ''' once.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements IDealerSellingPriceBookCategoryView.LoadForm
        Try
            Me.StartPosition = CType(iFormStartPosition, FormStartPosition)
            If showDialog Then
                Me.ShowDialog()
            Else
                Show()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the user answers Yes; closing the box or choosing No gives False.
    ''' </summary>
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IDealerSellingPriceBookCategoryView.Confirm
        Try
            Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Write-only: assigning a text shows it at once in a modal box with the error (Hand) icon.
    ''' ShowMessage and ValidationMessage work the same way with other icons.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements IDealerSellingPriceBookCategoryView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements IDealerSellingPriceBookCategoryView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements IDealerSellingPriceBookCategoryView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Set
    End Property

    ''' <summary>
    ''' The getter casts the combo's DataSource back, so it returns the list last assigned. It
    ''' returns Nothing before any assignment. The four list properties below follow the same
    ''' pattern.
    ''' </summary>
    Public Property CustomerCategoryList() As List(Of ReferenceData) Implements IDealerSellingPriceBookCategoryView.CustomerCategoryList
        Get
            Return CType(cboDealerCategory.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboDealerCategory.DataSource = value
            cboDealerCategory.DisplayMember = "Name"
            cboDealerCategory.ValueMember = "ID"
        End Set
    End Property

    Public Property EmployeeList() As List(Of ReferenceData) Implements IDealerSellingPriceBookCategoryView.EmployeeList
        Get
            Return CType(cboAccountManager.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboAccountManager.DataSource = value
            cboAccountManager.DisplayMember = "Name"
            cboAccountManager.ValueMember = "ID"
        End Set
    End Property

    Public Property FromPriceBookCategoryList() As List(Of ReferenceData) Implements IDealerSellingPriceBookCategoryView.FromPriceBookCategoryList
        Get
            Return CType(cboChangePriceBookCategoryFrom.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboChangePriceBookCategoryFrom.DataSource = value
            cboChangePriceBookCategoryFrom.DisplayMember = "Name"
            cboChangePriceBookCategoryFrom.ValueMember = "ID"
        End Set
    End Property

    Public Property PriceBookCategoryList() As List(Of ReferenceData) Implements IDealerSellingPriceBookCategoryView.PriceBookCategoryList
        Get
            Return CType(cboPriceBookCategory.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboPriceBookCategory.DataSource = value
            cboPriceBookCategory.DisplayMember = "Name"
            cboPriceBookCategory.ValueMember = "ID"
        End Set
    End Property

    Public Property ToPriceBookCategoryList() As List(Of ReferenceData) Implements IDealerSellingPriceBookCategoryView.ToPriceBookCategoryList
        Get
            Return CType(cboChangePriceBookCategoryTo.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboChangePriceBookCategoryTo.DataSource = value
            cboChangePriceBookCategoryTo.DisplayMember = "Name"
            cboChangePriceBookCategoryTo.ValueMember = "ID"
        End Set
    End Property

    ''' <summary>
    ''' A Dictionary is not an IList, so it is wrapped in a BindingSource before binding. Key
    ''' becomes the selected value and Value becomes the shown text. The getter unwraps it and
    ''' returns Nothing if no BindingSource is bound.
    ''' </summary>
    Public Property ViewConfigurationList() As Dictionary(Of String, String) Implements IDealerSellingPriceBookCategoryView.ViewConfigurationList
        Get
            Dim objBinding As BindingSource = TryCast(cboViewConfigurationAsOf.DataSource, BindingSource)
            If objBinding Is Nothing Then Return Nothing
            Return CType(objBinding.DataSource, Dictionary(Of String, String))
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            cboViewConfigurationAsOf.DataSource = New BindingSource(value, Nothing)
            cboViewConfigurationAsOf.DisplayMember = "Value"
            cboViewConfigurationAsOf.ValueMember = "Key"
        End Set
    End Property

    Public Property ConfigurationDate() As Date Implements IDealerSellingPriceBookCategoryView.ConfigurationDate
        Get
            Return dtpConfigurationDate.Value
        End Get
        Set(ByVal value As Date)
            dtpConfigurationDate.Value = value
        End Set
    End Property

    Public Property EffectiveDate() As Date Implements IDealerSellingPriceBookCategoryView.EffectiveDate
        Get
            Return dtpEffectiveDate.Value
        End Get
        Set(ByVal value As Date)
            dtpEffectiveDate.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only in practice: the setter ignores its value, and the getter converts the selected ID
    ''' with CInt, which turns a missing selection (Nothing) into 0. The other ID properties below
    ''' work the same way.
    ''' </summary>
    Public Property AccountManagerID() As Integer Implements IDealerSellingPriceBookCategoryView.AccountManagerID
        Get
            Return CInt(cboAccountManager.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' SelectedValue here is the dictionary Key string, so CInt needs every key to be numeric text.
    ''' </summary>
    Public Property ConfigurationTypeID() As Integer Implements IDealerSellingPriceBookCategoryView.ConfigurationTypeID
        Get
            Return CInt(cboViewConfigurationAsOf.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property DealerCategoryID() As Integer Implements IDealerSellingPriceBookCategoryView.DealerCategoryID
        Get
            Return CInt(cboDealerCategory.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property DealerIDs() As String Implements IDealerSellingPriceBookCategoryView.DealerIDs
        Get
            Return iSelectedDearlerIDs
        End Get
        Set(ByVal value As String)
            iSelectedDearlerIDs = value
        End Set
    End Property

    Public Property IsOnlyActive() As Boolean Implements IDealerSellingPriceBookCategoryView.IsOnlyActive
        Get
            Return chkActive.Checked
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Property PriceBookCategoryID() As Integer Implements IDealerSellingPriceBookCategoryView.PriceBookCategoryID
        Get
            Return CInt(cboPriceBookCategory.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property ApplyCategoryID() As Integer Implements IDealerSellingPriceBookCategoryView.ApplyCategoryID
        Get
            Return CInt(cboChangePriceBookCategoryTo.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property BelongToCategoryID() As Integer Implements IDealerSellingPriceBookCategoryView.BelongToCategoryID
        Get
            Return CInt(cboChangePriceBookCategoryFrom.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Maps the apply radio buttons to a code: 1 all, 2 belongs to a category, 3 selected rows, and
    ''' 0 when none is checked, as after Initialize, Apply or Discard.
    ''' </summary>
    Public Property ChangePriceBookCategoryOption() As Integer Implements IDealerSellingPriceBookCategoryView.ChangePriceBookCategoryOption
        Get
            If rbAllSelected.Checked Then
                Return 1
            ElseIf rbDealersBelongsTo.Checked Then
                Return 2
            ElseIf rbSelected.Checked Then
                Return 3
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Not symmetric: the setter stores and shows the full search result, while the getter returns
    ''' only the subset chosen by the apply option. With no option checked, that subset is Nothing.
    ''' </summary>
    Public Property DealerPriceBookCategoryList() As List(Of DealerPriceBookCategory) Implements IDealerSellingPriceBookCategoryView.DealerPriceBookCategoryList
        Get
            Return GetDealerPriceBookApplyList()
        End Get
        Set(ByVal value As List(Of DealerPriceBookCategory))
            ' The full list is kept so the getter can filter it later; the grid is rebuilt from
            ' scratch and styled on every assignment.
            mDealerPriceBookCategoryList = value
            CreateGridColumns()
            dgvDealerPriceBookCategory.DataSource = GenerateGridDataSource(value)
            StyleGrid()
        End Set
    End Property

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Starting state: advanced panel hidden, no apply option, only active dealers, date picker off
    ''' and Apply off until a search returns rows.
    ''' </summary>
    Private Sub Initialize()
        pnlAdvanced.Visible = False
        rbAllSelected.Checked = False
        rbDealersBelongsTo.Checked = False
        rbSelected.Checked = False
        cboChangePriceBookCategoryFrom.Enabled = False
        chkActive.Checked = True
        dtpConfigurationDate.Enabled = False
        btnApply.Enabled = False
    End Sub

    ''' <summary>
    ''' Colours every cell except those in the first and last columns with the editable colour. Each
    ''' cell's style is cloned and applied, so only BackColor changes and other per-cell settings
    ''' are kept.
    ''' </summary>
    Private Sub StyleGrid()
        Dim cellStyle As DataGridViewCellStyle
        For Each row As DataGridViewRow In dgvDealerPriceBookCategory.Rows
            For Each cell As DataGridViewCell In row.Cells
                If Not (cell.ColumnIndex = 0 OrElse cell.ColumnIndex = dgvDealerPriceBookCategory.ColumnCount - 1) Then
                    cellStyle = cell.Style.Clone()
                    cellStyle.BackColor = mCommon.EditableGridColumnColour
                    cell.Style.ApplyStyle(cellStyle)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Switches between filter mode (True) and apply mode (False); Apply is always the opposite of
    ''' the filter controls.
    ''' </summary>
    Private Sub EnableControls(ByVal bActive As Boolean)
        cboPriceBookCategory.Enabled = bActive
        cboViewConfigurationAsOf.Enabled = bActive
        ' When disabling, the date picker is always turned off. When enabling, it is turned back
        ' on only if the view-configuration combo is on index 2, matching its SelectedIndexChanged
        ' rule.
        If Not bActive OrElse cboViewConfigurationAsOf.SelectedIndex = 2 Then dtpConfigurationDate.Enabled = bActive
        chkActive.Enabled = bActive
        cboAccountManager.Enabled = bActive
        cboDealerCategory.Enabled = bActive
        btnSearch.Enabled = bActive
        btnDealer.Enabled = bActive
        btnClear.Enabled = bActive
        txtSelectedDealers.Enabled = bActive
        btnApply.Enabled = Not bActive
    End Sub

    ''' <summary>
    ''' Rebuilds the column set each time, because the list setter and Load both call it. The
    ''' resulting order is Dealer(0), PriceBookCategoryID(1), category name(2), Dealer ID(3),
    ''' History(4). The first and last positions are relied on by StyleGrid, CellStateChanged and
    ''' CellContentClick.
    ''' </summary>
    Private Sub CreateGridColumns()
        Try
            dgvDealerPriceBookCategory.Columns.Clear()
            dgvDealerPriceBookCategory.AutoGenerateColumns = False
            dgvDealerPriceBookCategory.EnableHeadersVisualStyles = False
            dgvDealerPriceBookCategory.RowHeadersVisible = False
            dgvDealerPriceBookCategory.MultiSelect = True
            dgvDealerPriceBookCategory.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDealerPriceBookCategory.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvDealerPriceBookCategory.AllowUserToAddRows = False
            dgvDealerPriceBookCategory.AllowUserToDeleteRows = False
            ' The grid is read-only; the category change happens through the apply panel, not by
            ' editing cells.
            dgvDealerPriceBookCategory.ReadOnly = True
            dgvDealerPriceBookCategory.AllowUserToResizeRows = False

            With dgvDealerPriceBookCategory.Columns
                .Add(mCommon.AddDataGridViewColumn("Dealer", "DealerName", 380, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("PriceBookCategoryID", "PriceBookCategoryID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("Selling Price Book Category", "PriceBookCategoryName", 380, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("Dealer ID", "DealerID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("History", "Details", 130, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.Link, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            End With

            mCommon.GridStyling(dgvDealerPriceBookCategory)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Turns the search result into a table for binding and returns Nothing when lData is Nothing,
    ''' which clears the grid. Items with no Dealer or a Dealer ID of 0 or less are skipped.
    ''' </summary>
    Public Function GenerateGridDataSource(ByVal lData As List(Of DealerPriceBookCategory)) As DataTable
        Try
            Dim ds As New DataSet
            If lData IsNot Nothing Then
                ds.Tables.Add("DealerPriceBookCategory")
                With ds.Tables("DealerPriceBookCategory").Columns
                    .Add("DealerName", GetType(String))
                    .Add("PriceBookCategoryName", GetType(String))
                    .Add("PriceBookCategoryID", GetType(Integer))
                    .Add("DealerID", GetType(Integer))
                    .Add("Details", GetType(String))
                End With

                ' Category names come from the items bound to cboPriceBookCategory, read once
                ' before the loop.
                Dim priceBookCategories As List(Of ReferenceData) = PriceBookCategoryList
                lData.ForEach(Sub(item As DealerPriceBookCategory)
                                  Dim dr As DataRow
                                  Dim category As ReferenceData
                                  If item.Dealer IsNot Nothing AndAlso item.Dealer.ID > 0 Then
                                      dr = ds.Tables("DealerPriceBookCategory").NewRow()
                                      dr("DealerName") = item.Dealer.Name
                                      dr("PriceBookCategoryID") = item.PriceBookCategoryID
                                      ' Example: category ID 5 that exists in the list shows its
                                      ' name. ID 5 that is missing from the list leaves the name
                                      ' empty. ID 0 shows "N/A", as does any ID when no category
                                      ' list is bound.
                                      If priceBookCategories IsNot Nothing AndAlso item.PriceBookCategoryID > 0 Then
                                          category = priceBookCategories.Find(Function(r As ReferenceData) r.ID = item.PriceBookCategoryID)
                                          If category IsNot Nothing Then dr("PriceBookCategoryName") = category.Name
                                      Else
                                          dr("PriceBookCategoryName") = mCommon.TranslateText("N/A", "")
                                      End If
                                      dr("DealerID") = item.Dealer.ID
                                      ' Link text for the History column; CellContentClick reacts
                                      ' to clicks on it.
                                      dr("Details") = mCommon.TranslateText("Show", "")
                                      ds.Tables("DealerPriceBookCategory").Rows.Add(dr)
                                  End If
                              End Sub)

                ' Marks the added rows as unchanged, then sorts the default view by DealerID. A
                ' grid bound to the table shows that view, so the rows first appear in dealer ID
                ' order.
                ds.AcceptChanges()
                ds.Tables("DealerPriceBookCategory").DefaultView.Sort = "DealerID"
                Return ds.Tables("DealerPriceBookCategory")
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the list the presenter applies the new category to, from the full search result.
    ''' "All" returns the whole list. "Belongs to" returns dealers whose current category equals the
    ''' From combo, or all of them when From is 0. "Selected" returns one entry per selected cell,
    ''' matched by that row's Dealer ID.
    ''' </summary>
    Private Function GetDealerPriceBookApplyList() As List(Of DealerPriceBookCategory)
        Try
            If rbAllSelected.Checked Then
                Return mDealerPriceBookCategoryList
            End If
            If rbDealersBelongsTo.Checked Then
                ' From value 0 is treated as no category filter, so every dealer in the result is
                ' returned.
                If cboChangePriceBookCategoryFrom.SelectedValue = 0 Then
                    Return mDealerPriceBookCategoryList
                End If
                Return mDealerPriceBookCategoryList.FindAll(Function(x As DealerPriceBookCategory) x.PriceBookCategoryID = cboChangePriceBookCategoryFrom.SelectedValue)
            End If
            If rbSelected.Checked Then
                Dim lstApply As New List(Of DealerPriceBookCategory)
                Dim dealerID As Integer = 0
                Dim item As DealerPriceBookCategory
                ' Each selected cell looks up its row's Dealer ID in the hidden DealerID column
                ' and finds the matching item in the full list; rows whose dealer is no longer in
                ' the list are skipped.
                For Each cell As DataGridViewCell In dgvDealerPriceBookCategory.SelectedCells
                    dealerID = Integer.Parse(dgvDealerPriceBookCategory.Rows(cell.RowIndex).Cells("DealerID").Value.ToString())
                    item = mDealerPriceBookCategoryList.Find(Function(x As DealerPriceBookCategory) x.Dealer IsNot Nothing AndAlso x.Dealer.ID = dealerID)
                    If item IsNot Nothing Then lstApply.Add(item)
                Next
                ' Selecting nothing gives Nothing rather than an empty list, the same as when no
                ' apply option is checked.
                If lstApply.Count > 0 Then
                    Return lstApply
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
