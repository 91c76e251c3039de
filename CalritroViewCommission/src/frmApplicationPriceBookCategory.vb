' Shows each application with its selling price book category in a grid and lets the user move a
' chosen set of applications to another category. The form acts as the view for a presenter that
' is built on first use and receives this form. On load, the form resets its controls, calls the
' presenter's OnFormLoad, builds the grid columns and searches. The grid is filled only through
' the ApplicationPriceBookCategoryList setter, which keeps the full list in
' mApplicationPriceBookCategoryList. The getter of that same property returns only the part picked
' by the radio buttons, and Apply works on that part. A search that finds rows locks the search
' controls and enables Apply, and Discard reverses this.
Imports Calritro.View.PriceBook
Imports Calritro.View.Common
''' <summary>
''' Assign a new price book category to application
''' </summary>
''' <remarks></remarks>
Public Class frmApplicationPriceBookCategory
    Inherits frmBase

    Implements IApplicationPriceBookCategoryView

#Region "Variable Declaration"
    ''' <summary>
    ''' Built on first access by the Presenter property, with this form passed as its view;
    ''' assigning Nothing makes the next access create a fresh presenter.
    ''' </summary>
    Private objPresenter As Presenter.PriceBook.ApplicationPriceBookCategoryPresenter = Nothing

    ''' <summary>
    ''' The complete list last assigned to ApplicationPriceBookCategoryList.
    ''' GetApplicationPriceBookApplyList filters this list, and Discard clears it by assigning
    ''' Nothing to the property.
    ''' </summary>
    Private mApplicationPriceBookCategoryList As List(Of wsPriceBookAPI.ApplicationPriceBookCategory)
#End Region

#Region "Declaration"
    Private Property Presenter() As Presenter.PriceBook.ApplicationPriceBookCategoryPresenter
        Get
            If objPresenter Is Nothing Then
                objPresenter = New Presenter.PriceBook.ApplicationPriceBookCategoryPresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal value As Presenter.PriceBook.ApplicationPriceBookCategoryPresenter)
            objPresenter = value
        End Set
    End Property

#End Region

#Region "Form Events"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Search()
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub
        End Try
    End Sub

    Private Sub cboViewConfigurationAsOf_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboViewConfigurationAsOf.SelectedIndexChanged
        Try
            ' The check is by position, so the order of entries in ViewConfigurationList decides
            ' which entry unlocks the date picker; EnableControls tests the same index 2.
            If cboViewConfigurationAsOf.SelectedIndex = 2 Then
                'If application configuration date option found the enable the date time picker
                dtpConfigurationDate.Enabled = True
            Else
                'If other than application configuration date option found the disable the date time picker
                dtpConfigurationDate.Enabled = False
            End If
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Only the "belongs to" option lets the user choose a source category; the other two options
    ''' disable the combo and move it back to its first entry.
    ''' </summary>
    Private Sub rbDealersBelongsTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDealersBelongsTo.Click
        Try
            cboChangePriceBookCategoryFrom.Enabled = True
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub
        End Try
    End Sub

    Private Sub rbAllSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAllSelected.Click
        Try
            cboChangePriceBookCategoryFrom.Enabled = False
            cboChangePriceBookCategoryFrom.SelectedIndex = 0
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub
        End Try
    End Sub

    Private Sub rbSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSelected.Click
        Try
            cboChangePriceBookCategoryFrom.Enabled = False
            cboChangePriceBookCategoryFrom.SelectedIndex = 0
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub
        End Try
    End Sub

    Private Sub dgvDealerPriceBookCategory_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellContentClick
        Dim objApplicationPriceBookCategoryHistory As frmApplicationPriceBookCategoryHistory
        Try
            ' RowIndex is -1 for the header row, so header clicks are ignored, and only the link
            ' column named Details opens the history window.
            If e.RowIndex >= 0 AndAlso dgvDetails.Columns(e.ColumnIndex).Name = "Details" Then
                objApplicationPriceBookCategoryHistory = New frmApplicationPriceBookCategoryHistory
                objApplicationPriceBookCategoryHistory.CalritroOwner = Me
                objApplicationPriceBookCategoryHistory.StartPosition = FormStartPosition.CenterScreen
                ' Both values come from the clicked row by column name, so the grid must contain
                ' the ApplicationID and ApplicationName columns built in CreateGridColumns.
                objApplicationPriceBookCategoryHistory.ApplicationID = CInt(dgvDetails.Rows(e.RowIndex).Cells("ApplicationID").Value)
                objApplicationPriceBookCategoryHistory.ApplicationName = dgvDetails.Rows(e.RowIndex).Cells("ApplicationName").Value.ToString
                ' ShowDialog blocks until the history window closes, so Dispose runs only after
                ' that.
                objApplicationPriceBookCategoryHistory.ShowDialog()
                objApplicationPriceBookCategoryHistory.Dispose()
            End If
        Catch exp As Exception
            MessageBox.Show(exp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' On success the list is reloaded through OnSearch directly rather than Search, so
            ' EnableControls is not called again and Apply stays enabled.
            If Me.Presenter.OnSave Then
                Me.Presenter.OnSearch()
                'reset form
                cboChangePriceBookCategoryFrom.SelectedValue = 0
                ' Clearing all three radio buttons makes ChangePriceBookCategoryOption read 0 and
                ' GetApplicationPriceBookApplyList return Nothing until the user picks an option
                ' again.
                cboChangePriceBookCategoryFrom.Enabled = False
                rbAllSelected.Checked = False
                rbDealersBelongsTo.Checked = False
                rbSelected.Checked = False
            End If
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub
        Finally
            ' Runs in Finally, so the cursor is restored even when the save or the reload throws.
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnDisCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Try
            ' Unlocks the search controls and disables Apply; the next line empties the grid,
            ' because GenerateGridDataSource returns Nothing for a Nothing list.
            EnableControls(True)
            ApplicationPriceBookCategoryList = Nothing

            'refresh the value
            cboChangePriceBookCategoryFrom.SelectedValue = 0
            cboChangePriceBookCategoryFrom.Enabled = False
            rbAllSelected.Checked = False
            rbDealersBelongsTo.Checked = False
            rbSelected.Checked = False
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Avoid the selection of data grid view
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvDealerPriceBookCategory_CellStateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles dgvDetails.CellStateChanged
        Try
            ' Only changes to the Selected state matter; other state changes, such as focus or
            ' read-only, pass through untouched.
            If e.Cell Is Nothing OrElse e.StateChanged <> DataGridViewElementStates.Selected Then Exit Sub

            ' The first column (application name) and the last column (History link) can never
            ' stay selected. Selection is therefore limited to the columns between them, which the
            ' "selected" mode maps back to rows.
            If e.Cell.ColumnIndex = 0 OrElse e.Cell.ColumnIndex = dgvDetails.ColumnCount - 1 Then
                e.Cell.Selected = False
            End If
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub
        End Try
    End Sub

    Private Sub dgvDealerPriceBookCategory_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted
        ' Calls StyleGrid after every sort so the editable colour is applied again to every row.
        Call StyleGrid()
    End Sub

    Private Sub frmDealerPriceBookCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Defaults are set before OnFormLoad so the presenter starts from unchecked options
            ' and a disabled Apply. The columns exist before Search fills the grid.
            Call Me.Initialize()
            Me.Presenter.OnFormLoad()
            Me.CreateGridColumns()
            Call Search()
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect") : Exit Sub
        End Try
    End Sub
#End Region

#Region "Function and Subs"
    Protected Overridable Function ShowDealerSearch() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Load the form as dialog or popup form
    ''' </summary>
    ''' <param name="showDialog">set true to load form as dialog</param>
    ''' <param name="iFormStartPosition"></param>
    ''' <remarks></remarks>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = FormStartPosition.CenterScreen) Implements IApplicationPriceBookCategoryView.LoadForm
        Try
            ' The Integer is assigned to StartPosition, so it must be a FormStartPosition value.
            ' ShowDialog blocks until the form closes, while Show returns at once.
            Me.StartPosition = iFormStartPosition
            If showDialog = True Then
                Me.ShowDialog()
            Else
                Me.Show()
            End If
        Catch exp As Exception
            Throw (exp)
        End Try
    End Sub

    ''' <summary>
    ''' Confirmation before deleting
    ''' </summary>
    ''' <param name="confirmationMsg">confirmation message</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IApplicationPriceBookCategoryView.Confirm
        Try
            ' True only when the user clicks Yes; closing the box or clicking No gives False.
            Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
        Catch exp As Exception
            Throw exp
        End Try
    End Function

    ''' <summary>
    ''' Leaves no option chosen, the source combo and the date picker disabled, and Apply disabled
    ''' until a search returns rows.
    ''' </summary>
    Private Sub Initialize()
        rbAllSelected.Checked = False
        rbDealersBelongsTo.Checked = False
        rbSelected.Checked = False
        cboChangePriceBookCategoryFrom.Enabled = False
        dtpConfigurationDate.Enabled = False
        btnApply.Enabled = False
    End Sub

    Private Sub StyleGrid()
        Dim objStyle As DataGridViewCellStyle
        For Each dgvRow As DataGridViewRow In dgvDetails.Rows
            For Each dgvCell As DataGridViewCell In dgvRow.Cells
                ' Uses the same column rule as the selection handler, so the first and last
                ' columns keep their own colour and all others get the editable colour.
                If Not (dgvCell.ColumnIndex = 0 OrElse dgvCell.ColumnIndex = dgvDetails.ColumnCount - 1) Then
                    ' The clone carries the cell's existing settings, and ApplyStyle then copies
                    ' its set values back with only the back colour changed.
                    objStyle = dgvCell.Style.Clone()
                    objStyle.BackColor = mCommon.EditableGridColumnColour
                    dgvCell.Style.ApplyStyle(objStyle)
                End If
            Next
        Next
    End Sub

    Private Sub EnableControls(ByVal bActive As Boolean)
        cboViewConfigurationAsOf.Enabled = bActive
        ' Disabling always disables the picker. Enabling turns it on only when index 2 is chosen;
        ' for example, with bActive True and index 0, the condition is False and the picker keeps
        ' the disabled state set earlier.
        If Not (bActive AndAlso cboViewConfigurationAsOf.SelectedIndex <> 2) Then dtpConfigurationDate.Enabled = bActive
        btnSearch.Enabled = bActive
        ' Apply is enabled exactly when the search controls are locked, so the user cannot apply
        ' before a search has loaded rows.
        btnApply.Enabled = Not bActive
    End Sub

    Private Sub CreateGridColumns()
        Try
            ' The list setter calls this method on every load, so clearing first stops duplicate
            ' columns from piling up.
            dgvDetails.Columns.Clear()
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.RowHeadersVisible = False
            dgvDetails.MultiSelect = True
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            ' The grid is read-only, yet link clicks still raise CellContentClick for the History
            ' column.
            dgvDetails.ReadOnly = True
            dgvDetails.AllowUserToResizeRows = False

            With dgvDetails.Columns
                ' Column order matters: index 0 must be the application name and the last index
                ' the History link, which the selection and styling code test by position. The
                ' second argument matches the table column names that the click handlers look up.
                .Add(mCommon.AddDataGridViewColumn("Application", "ApplicationName", 380, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("PriceBookCategoryID", "PriceBookCategoryID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("Selling Price Book Category", "PriceBookCategoryName", 380, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("Application ID", "ApplicationID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("History", "Details", 130, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.Link, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            End With
            mCommon.GridStyling(dgvDetails)
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

    Public Function GenerateGridDataSource(ByVal lData As List(Of wsPriceBookAPI.ApplicationPriceBookCategory)) As DataTable
        Try
            Dim dsData As New DataSet
            ' A Nothing list gives a Nothing data source, which leaves the grid with no rows.
            If lData IsNot Nothing Then
                dsData.Tables.Add("ApplicationPriceBookCategory")
                With dsData.Tables("ApplicationPriceBookCategory").Columns
                    .Add("ApplicationName", GetType(String))
                    .Add("PriceBookCategoryName", GetType(String))
                    .Add("PriceBookCategoryID", GetType(Integer))
                    .Add("ApplicationID", GetType(Integer))
                    .Add("Details", GetType(String))
                End With
                ' Category names come from the source combo's list. If that list is Nothing, every
                ' row shows "N/A". If it is set but an ID such as 7 is not in it, the name cell is
                ' left empty.
                Dim lstPriceBookCategory As List(Of wsUtilityAPI.ReferenceData) = FromPriceBookCategoryList
                lData.ForEach(Sub(objItem As wsPriceBookAPI.ApplicationPriceBookCategory)
                                  Dim drRow As DataRow
                                  Dim objCategory As wsUtilityAPI.ReferenceData
                                  ' Rows with no application, or with an application ID of 0 or
                                  ' less, are skipped, so they can neither be shown nor chosen in
                                  ' "selected" mode.
                                  If objItem.Application IsNot Nothing AndAlso objItem.Application.ID > 0 Then
                                      drRow = dsData.Tables("ApplicationPriceBookCategory").NewRow()
                                      drRow("ApplicationName") = objItem.Application.Name
                                      drRow("PriceBookCategoryID") = objItem.PriceBookCategoryID
                                      If lstPriceBookCategory IsNot Nothing AndAlso objItem.PriceBookCategoryID > 0 Then
                                          objCategory = lstPriceBookCategory.Find(Function(objReference) objReference.ID = objItem.PriceBookCategoryID)
                                          If objCategory IsNot Nothing Then drRow("PriceBookCategoryName") = objCategory.Name
                                      Else
                                          drRow("PriceBookCategoryName") = mCommon.TranslateText("N/A", "")
                                      End If
                                      drRow("ApplicationID") = objItem.Application.ID
                                      drRow("Details") = mCommon.TranslateText("Show", "")
                                      dsData.Tables("ApplicationPriceBookCategory").Rows.Add(drRow)
                                  End If
                              End Sub)
                dsData.AcceptChanges()
                ' A grid bound to a DataTable shows the table's DefaultView, so the rows appear in
                ' ApplicationID order.
                dsData.Tables("ApplicationPriceBookCategory").DefaultView.Sort = "ApplicationID"
                Return dsData.Tables("ApplicationPriceBookCategory")
            End If
            Return Nothing
        Catch exp As Exception
            Throw exp
        End Try
    End Function

    Private Function GetApplicationPriceBookApplyList() As List(Of wsPriceBookAPI.ApplicationPriceBookCategory)
        Try
            ' "All" returns the whole stored list, not a copy.
            If rbAllSelected.Checked Then Return mApplicationPriceBookCategoryList

            If rbDealersBelongsTo.Checked Then
                ' A source value of 0 means no category was chosen, so the whole list is returned.
                ' For example, choosing category 5 returns only items whose PriceBookCategoryID is
                ' 5, which may be an empty list rather than Nothing.
                If cboChangePriceBookCategoryFrom.SelectedValue = 0 Then Return mApplicationPriceBookCategoryList
                Return mApplicationPriceBookCategoryList.FindAll(Function(objItem) objItem.PriceBookCategoryID = cboChangePriceBookCategoryFrom.SelectedValue)
            End If

            If rbSelected.Checked Then
                Dim lstSelected As New List(Of wsPriceBookAPI.ApplicationPriceBookCategory)
                Dim intApplicationID As Integer = 0
                Dim objSelected As wsPriceBookAPI.ApplicationPriceBookCategory
                ' Each selected cell adds the item for its row, so a row with two selected cells
                ' adds the same item twice.
                For Each dgvCell As DataGridViewCell In dgvDetails.SelectedCells
                    intApplicationID = Integer.Parse(dgvDetails.Rows(dgvCell.RowIndex).Cells("ApplicationID").Value.ToString())
                    objSelected = mApplicationPriceBookCategoryList.Find(Function(objItem) objItem.Application IsNot Nothing AndAlso objItem.Application.ID = intApplicationID)
                    If objSelected IsNot Nothing Then lstSelected.Add(objSelected)
                Next
                If lstSelected.Count > 0 Then Return lstSelected
            End If
            ' Nothing is returned when no option is checked or when "selected" finds no matching
            ' items.
            Return Nothing
        Catch exp As Exception
            Throw exp
        End Try
    End Function

    Private Sub Search()
        Try
            Me.Cursor = cSession.BusyMousePointer
            ' Success is judged by the grid's row count after the call. Rows lock the search
            ' controls and enable Apply; an empty grid shows a warning instead.
            Me.Presenter.OnSearch()
            If dgvDetails.Rows.Count > 0 Then
                EnableControls(False)
            Else
                ValidationMessage = mCommon.TranslateText("No data found", "")
            End If
        Catch exp As Exception
            ' Errors are rethrown so that the calling event handler shows the message, while
            ' Finally still restores the cursor.
            Throw exp
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub
#End Region

#Region "Property"
    ''' <summary>
    ''' Setting the value only shows an error box; nothing is stored, so the property cannot be read
    ''' back.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements IApplicationPriceBookCategoryView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    ''' <summary>
    ''' Shows an information box with the given text; nothing is stored.
    ''' </summary>
    Public WriteOnly Property ShowMessage() As String Implements IApplicationPriceBookCategoryView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    ''' <summary>
    ''' Shows a warning box with the given text; Search uses it to report that no rows were found.
    ''' </summary>
    Public WriteOnly Property ValidationMessage() As String Implements IApplicationPriceBookCategoryView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    ''' <summary>
    ''' The combo's data source is the store for this list. GenerateGridDataSource reads it to turn
    ''' category IDs into names, and ValueMember "ID" is what SelectedValue returns for filtering.
    ''' </summary>
    Public Property FromPriceBookCategoryList() As List(Of wsUtilityAPI.ReferenceData) Implements IApplicationPriceBookCategoryView.FromPriceBookCategoryList
        Get
            Return CType(cboChangePriceBookCategoryFrom.DataSource, List(Of wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As List(Of wsUtilityAPI.ReferenceData))
            cboChangePriceBookCategoryFrom.DataSource = value
            cboChangePriceBookCategoryFrom.DisplayMember = "Name"
            cboChangePriceBookCategoryFrom.ValueMember = "ID"
        End Set
    End Property

    ''' <summary>
    ''' Lists the target categories; ApplyCategoryID reads the ID chosen here.
    ''' </summary>
    Public Property ToPriceBookCategoryList() As List(Of wsUtilityAPI.ReferenceData) Implements IApplicationPriceBookCategoryView.ToPriceBookCategoryList
        Get
            Return CType(cboChangePriceBookCategoryTo.DataSource, List(Of wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As List(Of wsUtilityAPI.ReferenceData))
            cboChangePriceBookCategoryTo.DataSource = value
            cboChangePriceBookCategoryTo.DisplayMember = "Name"
            cboChangePriceBookCategoryTo.ValueMember = "ID"
        End Set
    End Property

    ''' <summary>
    ''' The Dictionary is wrapped in a BindingSource for binding. Each item is a key/value pair,
    ''' with Value shown as text and Key used as the selected value.
    ''' </summary>
    Public Property ViewConfigurationList() As Dictionary(Of String, String) Implements IApplicationPriceBookCategoryView.ViewConfigurationList
        Get
            Dim objBinding As BindingSource = TryCast(cboViewConfigurationAsOf.DataSource, BindingSource)
            If objBinding Is Nothing Then Return Nothing
            Return CType(objBinding.DataSource, Dictionary(Of String, String))
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            ' ConfigurationTypeID converts the selected Key with CInt, so the keys must be numeric
            ' strings.
            cboViewConfigurationAsOf.DataSource = New BindingSource(value, Nothing)
            cboViewConfigurationAsOf.DisplayMember = "Value"
            cboViewConfigurationAsOf.ValueMember = "Key"
        End Set
    End Property

    Public Property ConfigurationDate() As Date Implements IApplicationPriceBookCategoryView.ConfigurationDate
        Get
            Return dtpConfigurationDate.Value
        End Get
        Set(ByVal value As Date)
            dtpConfigurationDate.Value = value
        End Set
    End Property

    Public Property EffectiveDate() As Date Implements IApplicationPriceBookCategoryView.EffectiveDate
        Get
            Return dtpEffectiveDate.Value
        End Get
        Set(ByVal value As Date)
            dtpEffectiveDate.Value = value
        End Set
    End Property

    ''' <summary>
    ''' The value is always read from the combo; assigning to this property changes nothing. The
    ''' same holds for ApplyCategoryID, BelongToCategoryID and ChangePriceBookCategoryOption.
    ''' </summary>
    Public Property ConfigurationTypeID() As Integer Implements IApplicationPriceBookCategoryView.ConfigurationTypeID
        Get
            Return CInt(cboViewConfigurationAsOf.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property ApplyCategoryID() As Integer Implements IApplicationPriceBookCategoryView.ApplyCategoryID
        Get
            Return CInt(cboChangePriceBookCategoryTo.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property BelongToCategoryID() As Integer Implements IApplicationPriceBookCategoryView.BelongToCategoryID
        Get
            Return CInt(cboChangePriceBookCategoryFrom.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Maps the checked radio button to a DealerPriceBookCategoryOption value. It returns 0 when
    ''' none is checked, which is the state after load, Apply and Discard.
    ''' </summary>
    Public Property ChangePriceBookCategoryOption() As Integer Implements IApplicationPriceBookCategoryView.ChangePriceBookCategoryOption
        Get
            If rbAllSelected.Checked Then
                Return DealerPriceBookCategoryOption.All
            ElseIf rbDealersBelongsTo.Checked Then
                Return DealerPriceBookCategoryOption.BelongsTo
            ElseIf rbSelected.Checked Then
                Return DealerPriceBookCategoryOption.Selected
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Reading and writing are not symmetric. The setter stores and displays the full list, while
    ''' the getter returns only the subset chosen by the radio buttons, or Nothing.
    ''' </summary>
    Public Property ApplicationPriceBookCategoryList() As List(Of wsPriceBookAPI.ApplicationPriceBookCategory) Implements IApplicationPriceBookCategoryView.ApplicationPriceBookCategoryList
        Get
            Return Me.GetApplicationPriceBookApplyList()
        End Get
        Set(ByVal value As List(Of wsPriceBookAPI.ApplicationPriceBookCategory))
            mApplicationPriceBookCategoryList = value
            ' Columns are rebuilt before binding, and StyleGrid runs after binding because it
            ' styles the rows that binding creates.
            CreateGridColumns()
            dgvDetails.DataSource = GenerateGridDataSource(value)
            StyleGrid()
        End Set
    End Property

#End Region

End Class
