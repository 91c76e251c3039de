' Lets a user filter dealers, load each dealer's price book category per network into a grid, pick
' network cells and apply a new category to them, while a presenter does the data work through the
' IDealerPriceBookCategoryView members. The presenter is created on first use; it reads filter
' values from this form's properties and writes lookup lists and results back through them. A
' search that returns rows locks the filters and enables Apply, and Discard unlocks them again.
' The grid layout is dealer name, one column per network named by its numeric ID, dealer ID, then
' history link. The selection and history code read columns by that position.
Option Strict On
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.mCommon
Imports Calritro.View.PriceBook

Public Class frmDealerPriceBookCategory
    Inherits Calritro.View.Common.frmBase
    Implements IDealerPriceBookCategoryView
    ''' <summary>
    ''' Backs SelectedDealers, the dealer text shown in txtSelectedDealers. It is kept apart from
    ''' iSelectedDearlerIDs, which backs DealerIDs.
    ''' </summary>
    Private mSelectedDearlerIDs As String
    ''' <summary>
    ''' Backs DealerIDs, the value handed to the presenter. The Clear button empties it together
    ''' with the displayed dealer text.
    ''' </summary>
    Private iSelectedDearlerIDs As String
    Private objPresenter As Calritro.View.Presenter.PriceBook.DealerPriceBookCategoryPresenter = Nothing


#Region "Properties"

    ''' <summary>
    ''' The presenter is built on first access and given this form as its view. Every later call
    ''' reuses the same instance unless the setter replaces it.
    ''' </summary>
    Private Property Presenter As Calritro.View.Presenter.PriceBook.DealerPriceBookCategoryPresenter
        Get
            If objPresenter Is Nothing Then
                objPresenter = New Calritro.View.Presenter.PriceBook.DealerPriceBookCategoryPresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal value As Calritro.View.Presenter.PriceBook.DealerPriceBookCategoryPresenter)
            objPresenter = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this updates both the stored value and the text box, so the displayed dealers and
    ''' the field cannot drift apart.
    ''' </summary>
    Protected Property SelectedDealers As String
        Get
            Return mSelectedDearlerIDs
        End Get
        Set(ByVal value As String)
            mSelectedDearlerIDs = value
            txtSelectedDealers.Text = value
        End Set
    End Property
#End Region


#Region "Event Procedures"
    ''' <summary>
    ''' Opens the dealer search through the overridable ShowDealerSearch. In this class that only
    ''' returns True.
    ''' </summary>
    Private Sub btnDealer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDealer.Click
        Try
            ShowDealerSearch()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            ' Clears both the displayed dealer text and the ID string. Clearing only one would
            ' leave the next search filtering on dealers the user no longer sees.
            SelectedDealers = ""
            DealerIDs = ""
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' The presenter fills DealerPriceBookDT during OnSearch, so the row count is checked only
    ''' after that call returns.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = BusyMousePointer
            Me.Presenter.OnSearch()
            If DealerPriceBookDT.Rows.Count > 0 Then
                ' Passing False locks every filter control and enables Apply. The filters cannot
                ' change while a result set is being edited.
                EnableControls(False)
            Else
                ValidationMessage = TranslateText("No data found", "")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            ' Runs in Finally, so the cursor is restored even when the search throws.
            Me.Cursor = NormalMousePointer
        End Try
    End Sub
    
    Private Sub cboViewConfigurationAsOf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboViewConfigurationAsOf.SelectedIndexChanged
        Try
            ' The third entry (index 2) is the only choice that uses an explicit date, so the date
            ' picker is enabled just for it.
            If cboViewConfigurationAsOf.SelectedIndex = 2 Then
                dtpConfigurationDate.Enabled = True
            Else
                dtpConfigurationDate.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    
    ''' <summary>
    ''' The "belongs to" option is the only one that narrows by a current category, so only it
    ''' enables the From combo.
    ''' </summary>
    Private Sub rbDealersBelongsTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDealersBelongsTo.Click
        Try
            cboChangePriceBookCategoryFrom.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub rbAllSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAllSelected.Click
        Try
            ' For the other two options the From filter does not apply, so the combo is disabled
            ' and reset to its first entry.
            cboChangePriceBookCategoryFrom.Enabled = False
            cboChangePriceBookCategoryFrom.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub rbSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSelected.Click
        Try
            cboChangePriceBookCategoryFrom.Enabled = False
            cboChangePriceBookCategoryFrom.SelectedIndex = 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub dgvDealerPriceBookCategory_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerPriceBookCategory.CellContentClick
        Try
            ' Only data rows (RowIndex is -1 for the header) in the History link column open the
            ' history dialog.
            If e.RowIndex >= 0 AndAlso dgvDealerPriceBookCategory.Columns(e.ColumnIndex).Name = "Details" Then
                Dim frm As New frmDealerPriceBookCategoryHistory
                frm.CalritroOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen

                ' The second-to-last column holds the dealer ID. For example, with three network
                ' columns there are six columns, and index 4 is the dealer ID.
                frm.DealerID = dgvDealerPriceBookCategory.Rows(e.RowIndex).Cells(dgvDealerPriceBookCategory.Columns.Count - 2).Value.ToString()
                frm.DealerName = dgvDealerPriceBookCategory.Rows(e.RowIndex).Cells(0).Value.ToString()
                frm.ShowDialog()
                ' Forms shown with ShowDialog are not disposed when they close, so the dialog is
                ' disposed explicitly here.
                frm.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            Me.Cursor = BusyMousePointer
            ' Only a successful save refreshes the grid. That way the saved categories are shown,
            ' and the option radios and From combo go back to their unselected state.
            If Me.Presenter.OnSave() Then
                Me.Presenter.OnSearch()
                rbAllSelected.Checked = False
                rbDealersBelongsTo.Checked = False
                rbSelected.Checked = False
                ' This selects the From entry whose ID is 0, not the first position, because it
                ' goes through SelectedValue.
                cboChangePriceBookCategoryFrom.SelectedValue = 0
                cboChangePriceBookCategoryFrom.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = NormalMousePointer
        End Try
    End Sub
    ''' <summary>
    ''' Unlocks the filters and clears the grid. Setting DealerPriceBookDT to Nothing also rebuilds
    ''' the columns for the current network filter.
    ''' </summary>
    Private Sub btnDisCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Try
            EnableControls(True)
            DealerPriceBookDT = Nothing
            rbAllSelected.Checked = False
            rbDealersBelongsTo.Checked = False
            rbSelected.Checked = False
            cboChangePriceBookCategoryFrom.SelectedValue = 0
            cboChangePriceBookCategoryFrom.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    Private Sub dgvDealerPriceBookCategory_CellStateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles dgvDealerPriceBookCategory.CellStateChanged
        Try
            ' Only reacts when a cell becomes selected or deselected. Other state changes, and
            ' events with no cell, are ignored.
            If e.Cell Is Nothing OrElse e.StateChanged <> DataGridViewElementStates.Selected Then Exit Sub
            ' Deselects cells in the dealer name column and the History column. This keeps the
            ' selection to columns that GetSelectedDealerNetworks can parse as network IDs.
            If e.Cell.ColumnIndex = 0 OrElse e.Cell.ColumnIndex = dgvDealerPriceBookCategory.ColumnCount - 1 Then e.Cell.Selected = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try

    End Sub
    Private Sub dgvDealerPriceBookCategory_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDealerPriceBookCategory.Sorted
        ' The editable-cell colour is applied per cell by StyleGrid, so it is applied again after
        ' the rows are reordered.
        StyleGrid()
    End Sub


    Private Sub frmDealerPriceBookCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Resets the controls before the presenter loads its lists. CreateGridColumns runs
            ' last because it reads the network list from cboNetwork.DataSource.
            Initialize()
            Me.Presenter.OnFormLoad()
            CreateGridColumns()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Overridable hook for picking dealers. The result is ignored by btnDealer_Click.
    ''' </summary>
    Protected Overridable Function ShowDealerSearch() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' The start position is passed as an Integer and cast to FormStartPosition. showDialog chooses
    ''' between a modal and a modeless display.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = FormStartPosition.CenterScreen) Implements IDealerPriceBookCategoryView.LoadForm
        Try
            StartPosition = CType(iFormStartPosition, FormStartPosition)
            If showDialog = True Then
                Me.ShowDialog()
            Else
                Show()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region
#Region "Functions"
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IDealerPriceBookCategoryView.Confirm
        Try
            ' Returns True only when the user answers Yes. Closing the box any other way gives
            ' False.
            Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
        Catch ex As Exception
            Throw ex
        End Try
        
    End Function
#End Region
#Region "Methods"
    Private Sub Initialize()
        rbAllSelected.Checked = False
        rbDealersBelongsTo.Checked = False
        rbSelected.Checked = False
        cboChangePriceBookCategoryFrom.Enabled = False
        chkActive.Checked = True
        dtpConfigurationDate.Enabled = False
        ' Apply stays disabled until a search returns rows.
        btnApply.Enabled = False
    End Sub
    ''' <summary>
    ''' Colours every cell except those in the first and last columns with EditableGridColumnColour.
    ''' The current style is cloned first so its other settings carry over into ApplyStyle.
    ''' </summary>
    Private Sub StyleGrid()
        Dim ctyle As DataGridViewCellStyle
        For Each row As DataGridViewRow In dgvDealerPriceBookCategory.Rows
            For Each cell As DataGridViewCell In row.Cells
                If cell.ColumnIndex <> 0 AndAlso cell.ColumnIndex <> dgvDealerPriceBookCategory.ColumnCount - 1 Then
                    ctyle = cell.Style.Clone()
                    ctyle.BackColor = EditableGridColumnColour
                    cell.Style.ApplyStyle(ctyle)

                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' bActive True unlocks the filters and disables Apply, and False does the reverse. The two
    ''' sets of controls are never enabled together.
    ''' </summary>
    Private Sub EnableControls(ByVal bActive As Boolean)
        cboNetwork.Enabled = bActive
        cboPriceBookCategory.Enabled = bActive
        cboViewConfigurationAsOf.Enabled = bActive
        ' When locking, the date picker is always disabled. When unlocking, it is enabled only if
        ' index 2 is chosen, so it keeps the rule from
        ' cboViewConfigurationAsOf_SelectedIndexChanged.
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
    Private Sub CreateGridColumns()

        Try
            ' Columns are rebuilt from scratch on every call. The network columns depend on the
            ' current NetworkID, so stale columns from an earlier filter would otherwise remain.
            dgvDealerPriceBookCategory.Columns.Clear()
            ' Columns are added by hand with data property names, so automatic generation is
            ' turned off to avoid extra columns from the bound table.
            dgvDealerPriceBookCategory.AutoGenerateColumns = False
            dgvDealerPriceBookCategory.EnableHeadersVisualStyles = False
            dgvDealerPriceBookCategory.RowHeadersVisible = False
            dgvDealerPriceBookCategory.MultiSelect = True
            dgvDealerPriceBookCategory.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDealerPriceBookCategory.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvDealerPriceBookCategory.AllowUserToAddRows = False
            dgvDealerPriceBookCategory.AllowUserToDeleteRows = False
            ' The grid is read-only; edits happen through cell selection and the Apply options,
            ' not by typing in cells.
            dgvDealerPriceBookCategory.ReadOnly = True
            dgvDealerPriceBookCategory.AllowUserToResizeRows = False
            With dgvDealerPriceBookCategory.Columns
                .Add(AddDataGridViewColumn("Dealer", "DealerName", 200, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.ColumnText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))
                Dim arrList As List(Of Common.wsUtilityAPI.ReferenceData) = Nothing
                ' A NetworkID of 0 takes every network in the combo. Otherwise only the entry with
                ' the matching ID is kept, giving a single network column.
                If NetworkID = 0 Then
                    arrList = CType(cboNetwork.DataSource, List(Of Common.wsUtilityAPI.ReferenceData))
                Else
                    arrList = CType(cboNetwork.DataSource, List(Of Common.wsUtilityAPI.ReferenceData))
                    arrList = arrList.FindAll(Function(f As Common.wsUtilityAPI.ReferenceData) f.ID = NetworkID)
                End If
                If arrList IsNot Nothing AndAlso arrList.Count > 0 Then
                    For Each tmpNetwork As Common.wsUtilityAPI.ReferenceData In arrList
                        ' Entries with ID 0 get no column. Each other network's column is named by
                        ' its ID, which GetSelectedDealerNetworks later parses back to an Integer.
                        If tmpNetwork.ID <> 0 Then
                            .Add(AddDataGridViewColumn(tmpNetwork.Name, CStr(tmpNetwork.ID), 100, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.ColumnText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                        End If
                    Next
                End If
                ' Must stay second to last, because the history and selection code read the dealer
                ' ID from Columns.Count - 2.
                .Add(AddDataGridViewColumn("Dealer ID", "DealerID", 0, DataGridViewContentAlignment.NotSet, True, GridColumnType.ColumnText, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                ' Must stay last, because CellStateChanged and StyleGrid treat the last column as
                ' the History link.
                .Add(AddDataGridViewColumn("History", "Details", 80, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.Link, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            End With
            GridStyling(dgvDealerPriceBookCategory)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Turns every selected grid cell into one dealer-and-network pair. The network ID comes from
    ''' the column name and the dealer ID from the row's second-to-last cell. For example, a cell in
    ''' column "7" on the row with dealer ID 42 yields NetworkID 7 and DealerID 42. The result is
    ''' Nothing when no cell is selected, not an empty list.
    ''' </summary>
    Private Function GetSelectedDealerNetworks() As List(Of DealerNetwotk)
        Try
            Dim objResults As List(Of DealerNetwotk) = Nothing
            Dim objDealerNetwork As DealerNetwotk = Nothing
            If dgvDealerPriceBookCategory.SelectedCells IsNot Nothing AndAlso dgvDealerPriceBookCategory.SelectedCells.Count > 0 Then
                objResults = New List(Of DealerNetwotk)
                For Each cell As DataGridViewCell In dgvDealerPriceBookCategory.SelectedCells
                    objDealerNetwork = New DealerNetwotk
                    objDealerNetwork.NetworkID = Integer.Parse(dgvDealerPriceBookCategory.Columns(cell.ColumnIndex).Name)
                    objDealerNetwork.DealerID = Integer.Parse(dgvDealerPriceBookCategory.Rows(cell.RowIndex).Cells(dgvDealerPriceBookCategory.Columns.Count - 2).Value.ToString)
                    objResults.Add(objDealerNetwork)
                Next


            End If

            Return objResults
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Write-only properties like this one are how the presenter raises a message. Assigning a
    ''' value shows it at once with an error icon.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements IDealerPriceBookCategoryView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property
    Public WriteOnly Property ShowMessage() As String Implements IDealerPriceBookCategoryView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property
    ''' <summary>
    ''' Assigned by the search handler when no rows come back, and possibly by the presenter, to
    ''' show a warning box.
    ''' </summary>
    Public WriteOnly Property ValidationMessage() As String Implements IDealerPriceBookCategoryView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Set
    End Property

    ''' <summary>
    ''' Each list setter binds a combo to ReferenceData items, showing Name and using ID as the
    ''' selected value. The getter hands back the same bound list.
    ''' </summary>
    Public Property CustomerCategoryList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements IDealerPriceBookCategoryView.CustomerCategoryList
        Get
            Return CType(cboDealerCategory.DataSource, List(Of Common.wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            cboDealerCategory.DataSource = value
            cboDealerCategory.DisplayMember = "Name"
            cboDealerCategory.ValueMember = "ID"

        End Set
    End Property

    Public Property EmployeeList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements IDealerPriceBookCategoryView.EmployeeList
        Get
            Return CType(cboAccountManager.DataSource, List(Of Common.wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            cboAccountManager.DataSource = value
            cboAccountManager.DisplayMember = "Name"
            cboAccountManager.ValueMember = "ID"
        End Set
    End Property

    Public Property FromPriceBookCategoryList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements IDealerPriceBookCategoryView.FromPriceBookCategoryList
        Get
            Return CType(cboChangePriceBookCategoryFrom.DataSource, List(Of Common.wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            cboChangePriceBookCategoryFrom.DataSource = value
            cboChangePriceBookCategoryFrom.DisplayMember = "Name"
            cboChangePriceBookCategoryFrom.ValueMember = "ID"
        End Set
    End Property

    Public Property NetworkList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements IDealerPriceBookCategoryView.NetworkList
        Get
            Return CType(cboNetwork.DataSource, List(Of Common.wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            cboNetwork.DataSource = value
            cboNetwork.DisplayMember = "Name"
            cboNetwork.ValueMember = "ID"
        End Set
    End Property

    Public Property PriceBookCategoryList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements IDealerPriceBookCategoryView.PriceBookCategoryList
        Get
            Return CType(cboPriceBookCategory.DataSource, List(Of Common.wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            cboPriceBookCategory.DataSource = value
            cboPriceBookCategory.DisplayMember = "Name"
            cboPriceBookCategory.ValueMember = "ID"

        End Set
    End Property

    Public Property ToPriceBookCategoryList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements IDealerPriceBookCategoryView.ToPriceBookCategoryList
        Get
            Return CType(cboChangePriceBookCategoryTo.DataSource, List(Of Common.wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            cboChangePriceBookCategoryTo.DataSource = value
            cboChangePriceBookCategoryTo.DisplayMember = "Name"
            cboChangePriceBookCategoryTo.ValueMember = "ID"

        End Set
    End Property

    ''' <summary>
    ''' A Dictionary cannot be bound to a ComboBox directly, so it is wrapped in a BindingSource.
    ''' Entries show their Value and use their Key as the selected value.
    ''' </summary>
    Public Property ViewConfigurationList() As System.Collections.Generic.Dictionary(Of String, String) Implements IDealerPriceBookCategoryView.ViewConfigurationList
        Get
            Dim objBinding As BindingSource = TryCast(cboViewConfigurationAsOf.DataSource, BindingSource)
            ' Returns Nothing when the combo has not been bound through this setter yet.
            If objBinding Is Nothing Then Return Nothing
            Return CType(objBinding.DataSource, Dictionary(Of String, String))
        End Get
        Set(ByVal value As System.Collections.Generic.Dictionary(Of String, String))
            cboViewConfigurationAsOf.DataSource = New BindingSource(value, Nothing)
            cboViewConfigurationAsOf.DisplayMember = "Value"
            cboViewConfigurationAsOf.ValueMember = "Key"
        End Set
    End Property

    Public Property ConfigurationDate() As Date Implements IDealerPriceBookCategoryView.ConfigurationDate
        Get
            Return dtpConfigurationDate.Value
        End Get
        Set(ByVal value As Date)
            dtpConfigurationDate.Value = value
        End Set
    End Property

    Public Property EffectiveDate() As Date Implements IDealerPriceBookCategoryView.EffectiveDate
        Get
            Return dtpEffectiveDate.Value
        End Get
        Set(ByVal value As Date)
            dtpEffectiveDate.Value = value
        End Set
    End Property

    Public Property AccountManagerID() As Integer Implements IDealerPriceBookCategoryView.AccountManagerID
        Get
            ' The setter is empty, so only the selected combo value is ever reported. If nothing
            ' is selected, CType turns Nothing into 0.
            Return CType(cboAccountManager.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    Public Property ConfigurationTypeID() As Integer Implements IDealerPriceBookCategoryView.ConfigurationTypeID
        Get
            ' Keys of the bound dictionary are strings, so CType parses the selected key. A
            ' non-numeric key throws.
            Return CType(cboViewConfigurationAsOf.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    Public Property DealerCategoryID() As Integer Implements IDealerPriceBookCategoryView.DealerCategoryID
        Get
            Return CType(cboDealerCategory.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    Public Property DealerIDs() As String Implements IDealerPriceBookCategoryView.DealerIDs
        Get
            Return iSelectedDearlerIDs
        End Get
        Set(ByVal value As String)
            iSelectedDearlerIDs = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the grid's bound table.
    ''' </summary>
    Public Property DealerPriceBookDT() As System.Data.DataTable Implements IDealerPriceBookCategoryView.DealerPriceBookDT
        Get
            Return CType(dgvDealerPriceBookCategory.DataSource, DataTable)
        End Get
        Set(ByVal value As System.Data.DataTable)
            ' The columns are rebuilt before binding so the network columns match the current
            ' filter. StyleGrid runs after binding because it needs the rows to exist.
            CreateGridColumns()
            dgvDealerPriceBookCategory.DataSource = value
            StyleGrid()
        End Set
    End Property


    ''' <summary>
    ''' Reports whether the Active box is ticked. Initialize ticks it by default.
    ''' </summary>
    Public Property IsOnlyActive() As Boolean Implements IDealerPriceBookCategoryView.IsOnlyActive
        Get
            Return chkActive.Checked
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' CreateGridColumns reads this as well as the presenter. The value 0 means every network gets
    ''' a column.
    ''' </summary>
    Public Property NetworkID() As Integer Implements IDealerPriceBookCategoryView.NetworkID
        Get
            Return CType(cboNetwork.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    Public Property PriceBookCategoryID() As Integer Implements IDealerPriceBookCategoryView.PriceBookCategoryID
        Get
            Return CType(cboPriceBookCategory.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' The target category for Apply, taken from the To combo.
    ''' </summary>
    Public Property ApplyCategoryID() As Integer Implements IDealerPriceBookCategoryView.ApplyCategoryID
        Get
            Return CType(cboChangePriceBookCategoryTo.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Reads the same combo as ChangeFromPriceBookCategoryID, so both always return the same value.
    ''' </summary>
    Public Property BelongToCategoryID() As Integer Implements IDealerPriceBookCategoryView.BelongToCategoryID
        Get
            Return CType(cboChangePriceBookCategoryFrom.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Maps the option radios to a code: 1 for all selected, 2 for dealers belonging to a category,
    ''' 3 for selected, and 0 when none is checked. The checks run in that order, so the first
    ''' checked radio decides the code.
    ''' </summary>
    Public Property ChangePriceBookCategoryOption() As Integer Implements IDealerPriceBookCategoryView.ChangePriceBookCategoryOption
        Get
            If rbAllSelected.Checked Then
                Return 1
            End If
            If rbDealersBelongsTo.Checked Then
                Return 2
            End If
            If rbSelected.Checked Then
                Return 3
            End If
            Return 0
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    Public Property ChangeFromPriceBookCategoryID() As Integer Implements IDealerPriceBookCategoryView.ChangeFromPriceBookCategoryID
        Get
            Return CType(cboChangePriceBookCategoryFrom.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Rebuilt from the current grid selection on every read, so the presenter sees the selection
    ''' as it is at save time.
    ''' </summary>
    Public Property SelectedDealerNetworks() As System.Collections.Generic.List(Of Calritro.View.PriceBook.DealerNetwotk) Implements IDealerPriceBookCategoryView.SelectedDealerNetworks
        Get

            Return GetSelectedDealerNetworks()
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.PriceBook.DealerNetwotk))

        End Set
    End Property
#End Region

End Class
