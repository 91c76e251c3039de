' Runs a Windows Forms search dialog for price books: the user sets filters, a presenter runs the
' search, and the user picks one or more results to hand back to the owning setup form. On load,
' the form sets panel visibility and the price book type from its owner, builds the grid columns,
' and then asks the presenter to fill the lookup lists. The presenter reads the filters through
' the IPriceBookSearchView properties and writes results back through ActualRecordCount and
' PriceBookList. PriceBookList turns the results into the DataTable mdt, which the grid is bound
' to. IsCopySearch must be set before the form loads, because it fixes both the grid layout and
' whether one row or many can be chosen.
Imports Calritro.View.PriceBook
Imports Calritro.View.Presenter.PriceBook
Imports Calritro.View.Common
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.Common.wsUtilityAPI
Public Class frmPriceBookSearch
    Implements Calritro.View.PriceBook.IPriceBookSearchView

#Region " Event Procedures "

    ''' <summary>
    ''' Starts a normal search through the presenter, showing the busy cursor until it returns.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' The Finally block restores the normal cursor even when the presenter throws and the
            ' error is shown in a message box.
            Me.Cursor = cSession.BusyMousePointer
            ' An ordinary search clears IsShowAll so only the first page of results is shown.
            IsShowAll = False
            Me.Presenter.OnSearch()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try

            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Records whether the advanced filter panel is showing, so each click of the advance link
    ''' flips it.
    ''' </summary>
    Private mIsAdvanced As Boolean = False
    ''' <summary>
    ''' Shows or hides pnlAdvanced according to mIsAdvanced and then inverts the flag. Initialize
    ''' shows the panel while this flag starts False, so the first toggle shows a panel that is
    ''' already visible.
    ''' </summary>
    Private Sub llAdvance_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            If mIsAdvanced Then
                pnlAdvanced.Visible = False
            Else
                pnlAdvanced.Visible = True
            End If

            'Toggle
            mIsAdvanced = Not mIsAdvanced
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Ticks the bSelect box on every grid row. It does nothing when no results have been bound yet
    ''' or the result set is empty.
    ''' </summary>
    Private Sub lnkSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        Try
            'Check if gridview has been populated
            If dgvDetails.DataSource Is Nothing Then Exit Sub
            If dgvDetails.RowCount = 0 Then Exit Sub

            For Each dr As DataGridViewRow In dgvDetails.Rows
                ' The grid is bound to mdt, so this value lands in the matching DataRow's bSelect
                ' field, which ConvertToObjectList later filters on.
                dr.Cells("bSelect").Value = True
            Next

            ' AcceptChanges ends any pending row edits in mdt and marks the rows unchanged, so the
            ' new flags are in place before a selection is read.
            mdt.AcceptChanges()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Clears the bSelect box on every grid row, guarded in the same way as Select All.
    ''' </summary>
    Private Sub lnkSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectNone.Click
        Try
            'Check if gridview has been populated
            If dgvDetails.DataSource Is Nothing Then Exit Sub
            If dgvDetails.RowCount = 0 Then Exit Sub

            For Each dr As DataGridViewRow In dgvDetails.Rows
                dr.Cells("bSelect").Value = False
            Next

            mdt.AcceptChanges()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Load select price book(s) or selected copy price book(s) into price book object and set into the parent form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Pushes the chosen IDs into the owner form that matches PriceBookTypeID: 1 is a
        ' frmPriceBookSetUp owner and 2 is a frmSellingPriceBookSetup owner. If the type is any
        ' other value, the form closes without passing anything.
        Try
            If PriceBookTypeID = 1 Then
                ' CalritroOwner is converted implicitly to the setup form type. Initialize sets
                ' type 1 only when the owner really is that type.
                Dim setupForm As frmPriceBookSetUp = CalritroOwner
                ' Receives Nothing when no rows are ticked in a multi-select search, or when no
                ' row is selected in a copy search.
                setupForm.PriceBookIDs = SelectedPriceBookIDList()
                If IsCopySearch Then
                    'Current version only support single price book copy, so get the first record index from the data grid view
                    If dgvDetails.SelectedCells IsNot Nothing AndAlso dgvDetails.SelectedCells.Count > 0 Then
                        Dim rowIndex As Integer = dgvDetails.SelectedCells(0).RowIndex
                        ' The copy details are read by column name rather than by index, so the
                        ' missing bSelect column in copy layout does not shift them.
                        setupForm.CopyPriceBookCategoryID = CInt(dgvDetails.Rows(rowIndex).Cells("PriceBookCategoryID").Value)
                        setupForm.CopyPriceBookEffectiveDate = CDate(dgvDetails.Rows(rowIndex).Cells("EffectiveDate").Value)
                        setupForm.CopyPriceBookName = CStr(dgvDetails.Rows(rowIndex).Cells("PriceBookName").Value)
                    End If
                End If
            ElseIf PriceBookTypeID = 2 Then
                ' Works the same as the type 1 branch, but for a selling price book setup owner.
                Dim setupForm As frmSellingPriceBookSetup = CalritroOwner
                setupForm.PriceBookIDs = SelectedPriceBookIDList()
                If IsCopySearch Then
                    'Current version only support single price book copy, so get the first record index from the data grid view
                    If dgvDetails.SelectedCells IsNot Nothing AndAlso dgvDetails.SelectedCells.Count > 0 Then
                        Dim rowIndex As Integer = dgvDetails.SelectedCells(0).RowIndex
                        setupForm.CopyPriceBookCategoryID = CInt(dgvDetails.Rows(rowIndex).Cells("PriceBookCategoryID").Value)
                        setupForm.CopyPriceBookEffectiveDate = CDate(dgvDetails.Rows(rowIndex).Cells("EffectiveDate").Value)
                        setupForm.CopyPriceBookName = CStr(dgvDetails.Rows(rowIndex).Cells("PriceBookName").Value)
                    End If
                End If
            End If
            ' Closes in both branches once the owner's properties are set, so the owner reads them
            ' after this form has gone.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Load order matters: Initialize fixes PriceBookTypeID and panel visibility, CreateGridColumns
    ''' needs IsCopySearch, and only then does the presenter start loading data.
    ''' </summary>
    Private Sub frmPriceBookSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = cSession.BusyMousePointer

            Initialize()

            CreateGridColumns()

            Presenter.OnFormLoad()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub pnlCenter_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlCenter.Paint

    End Sub

    ''' <summary>
    ''' Runs the same search as btnSearch with IsShowAll set True, so the presenter can return the
    ''' rows beyond the first page.
    ''' </summary>
    Private Sub lnkShowAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowAll.LinkClicked
        Try
            Me.Cursor = cSession.BusyMousePointer
            IsShowAll = True
            Me.Presenter.OnSearch()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub
#End Region

#Region " Properties "

    ''' <summary>
    ''' Backing field for Presenter. It stays Nothing until the getter first runs.
    ''' </summary>
    Private objPresenter As PriceBookSearchPresenter = Nothing
    ''' <summary>
    ''' The DataTable behind the grid. ConvertToDataTable replaces it on each result load, and the
    ''' select links and ConvertToObjectList read it.
    ''' </summary>
    Private mdt As DataTable
    ''' <summary>
    ''' Creates the presenter lazily on first access, passing this form as its view, so every later
    ''' call shares one instance.
    ''' </summary>
    Private Property Presenter() As PriceBookSearchPresenter
        Get
            If objPresenter Is Nothing Then
                objPresenter = New PriceBookSearchPresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal value As PriceBookSearchPresenter)
            objPresenter = value
        End Set
    End Property

#End Region

#Region " IPriceBookSearchView implementation"
    ''' <summary>
    ''' Sets the start position from an integer FormStartPosition value; the default of 1 is
    ''' CenterScreen. It then shows the form modally when showDialog is True, in which case the call
    ''' blocks until the form closes, and modelessly otherwise.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements IPriceBookSearchView.LoadForm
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
    ''' Returns True only when the user answers Yes; closing the box or answering No gives False.
    ''' </summary>
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IPriceBookSearchView.Confirm
        Try
            Return (MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
           System.Windows.Forms.DialogResult.Yes)


        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Assigning a message displays it at once in an error box; the property stores nothing.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements IPriceBookSearchView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    ''' <summary>
    ''' Assigning a message displays it at once in an information box.
    ''' </summary>
    Public WriteOnly Property ShowMessage() As String Implements IPriceBookSearchView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    ''' <summary>
    ''' Assigning a message displays it at once in a warning box.
    ''' </summary>
    Public WriteOnly Property ValidationMessage() As String Implements IPriceBookSearchView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    ''' <summary>
    ''' Returns the picker's date with the time part removed when its check box is ticked, and
    ''' Date.MinValue when it is not.
    ''' </summary>
    Public Property EffectiveFrom() As Date Implements IPriceBookSearchView.EffectiveFrom
        Get

            If dtpEffectiveDate.Checked Then
                Return dtpEffectiveDate.Value.Date
            Else
                Return Date.MinValue
            End If
        End Get
        Set(ByVal value As Date)

        End Set
    End Property

    Public Property IsOnlyActive() As Boolean Implements IPriceBookSearchView.IsOnlyActive
        Get
            Return chkActive.Checked
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property IsEffectiveFrom() As Boolean Implements IPriceBookSearchView.IsEffectiveFrom
        Get
            Return chkEffectivePriceBook.Checked
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Reads the combo's bound ID value. When nothing is selected, SelectedValue is Nothing and
    ''' CInt gives 0.
    ''' </summary>
    Public Property PriceBookCategoryID() As Integer Implements IPriceBookSearchView.PriceBookCategoryID
        Get
            Return CInt(cboPriceBookCategory.SelectedValue)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Reads the selected network ID in the same way, giving 0 when nothing is selected.
    ''' </summary>
    Public Property NetworkID() As Integer Implements IPriceBookSearchView.NetworkID
        Get
            Return CInt(cboNetwork.SelectedValue)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Binding uses Name for display and ID for value, which is what PriceBookCategoryID reads
    ''' back. ConvertToDataTable also searches this list, so it must be set before any results
    ''' arrive.
    ''' </summary>
    Public Property PriceBookCategoryList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookSearchView.PriceBookCategoryList
        Get
            Return cboPriceBookCategory.DataSource
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboPriceBookCategory.DataSource = value
            cboPriceBookCategory.DisplayMember = "Name"
            cboPriceBookCategory.ValueMember = "ID"
        End Set
    End Property

    ''' <summary>
    ''' Bound like the category list. It also must be set before results arrive, because
    ''' ConvertToDataTable looks up network names in it.
    ''' </summary>
    Public Property NetworkList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookSearchView.NetworkList
        Get
            Return cboNetwork.DataSource
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboNetwork.DataSource = value
            cboNetwork.ValueMember = "ID"
            cboNetwork.DisplayMember = "Name"
        End Set
    End Property


    ''' <summary>
    ''' Reading this rebuilds the selection from mdt on each call. Writing unbinds and clears the
    ''' grid, and then binds a freshly built table when the value is not Nothing.
    ''' </summary>
    Public Property PriceBookList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBook) Implements IPriceBookSearchView.PriceBookList
        Get
            Return ConvertToObjectList()
        End Get
        Set(ByVal value As List(Of Calritro.View.Common.wsPriceBookAPI.PriceBook))
            If value Is Nothing Then
                dgvDetails.DataSource = Nothing
                dgvDetails.Rows.Clear()
            Else
                dgvDetails.DataSource = Nothing
                dgvDetails.Rows.Clear()
                ' ConvertToDataTable reads ActualRecordCount, so the count has to be assigned
                ' before this list for the row label and row building to be right.
                dgvDetails.DataSource = ConvertToDataTable(value)

            End If

        End Set
    End Property

    Public Property PriceBookName() As String Implements IPriceBookSearchView.PriceBookName
        Get
            Return txtPriceBookName.Text
        End Get
        Set(ByVal value As String)
            txtPriceBookName.Text = value
        End Set
    End Property

    Private mIsCopySearch As Boolean = False
    ''' <summary>
    ''' Chooses between copy mode and multi-select mode. Copy mode has no tick column, allows
    ''' single-row selection and hides pnlSelectOptions. It must be set before the form loads.
    ''' </summary>
    Public Property IsCopySearch() As Boolean
        Get
            Return mIsCopySearch
        End Get
        Set(ByVal value As Boolean)
            mIsCopySearch = value
        End Set
    End Property

    Private mPriceBookType As Integer = 0
    ''' <summary>
    ''' Set by Initialize from the owner's form type: 1 for frmPriceBookSetUp and 2 for
    ''' frmSellingPriceBookSetup. btnSelect_Click uses it to decide which owner type to write to.
    ''' </summary>
    Public Property PriceBookTypeID() As Integer Implements IPriceBookSearchView.PriceBookTypeID
        Get
            Return mPriceBookType
        End Get
        Set(ByVal value As Integer)
            mPriceBookType = value
        End Set
    End Property

    Private m_ActualRecordCount As Integer
    ''' <summary>
    ''' The total number of matches, which can exceed the rows actually passed in.
    ''' ConvertToDataTable uses it both for the summary label and to decide whether to build any
    ''' rows.
    ''' </summary>
    Public Property ActualRecordCount() As Integer Implements IPriceBookSearchView.ActualRecordCount
        Get
            Return m_ActualRecordCount

        End Get
        Set(ByVal value As Integer)
            m_ActualRecordCount = value
        End Set
    End Property

#End Region


#Region " Private Procedures "
    Private mIsShowAll As Boolean = False
    ''' <summary>
    ''' Set False by the Search button and True by the Show All link just before each search, so the
    ''' presenter can tell which kind of search was requested.
    ''' </summary>
    Public Property IsShowAll As Boolean Implements IPriceBookSearchView.IsShowAll
        Get
            Return mIsShowAll
        End Get
        Set(ByVal value As Boolean)
            mIsShowAll = value
        End Set
    End Property
    ''' <summary>
    ''' Rebuilds the grid columns from scratch. Turning off auto-generation keeps the bound
    ''' DataTable from adding its own columns, so only the columns defined here appear, with names
    ''' that match mdt's columns.
    ''' </summary>
    Private Sub CreateGridColumns()
        Try
            dgvDetails.Columns.Clear()

            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.RowHeadersVisible = False
            dgvDetails.MultiSelect = True

            dgvDetails.MultiSelect = True
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            ' The grid must stay editable so that users can tick the bSelect check boxes.
            dgvDetails.ReadOnly = False
            dgvDetails.AllowUserToResizeRows = False

            ' A copy search takes exactly one source price book, so multiple selection is turned
            ' off.
            If IsCopySearch Then
                dgvDetails.MultiSelect = False
            End If

            With dgvDetails.Columns
                If Not IsCopySearch Then
                    ' The tick column exists only outside copy mode. Its absence shifts every
                    ' later column index down by one.
                    .Add(AddDataGridViewColumn("", "bSelect", 40, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.Boolean, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))

                End If
                ' The ID columns are still added so their values stay reachable by name and index.
                ' In copy mode PriceBookID is column 0, which ConvertToObjectList relies on.
                .Add(AddDataGridViewColumn(TranslateText("Price Book ID", ""), "PriceBookID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.String, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
                .Add(AddDataGridViewColumn(TranslateText("Price Book Name", ""), "PriceBookName", 250, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.String, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                If Not IsCopySearch Then
                    .Add(AddDataGridViewColumn(TranslateText("Price Book Category", ""), "PriceBookCategory", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.String, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                Else
                    ' In copy mode the name-like columns are wider, taking up the space that the
                    ' tick column would otherwise use.
                    .Add(AddDataGridViewColumn(TranslateText("Price Book Category", ""), "PriceBookCategory", 240, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.String, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))

                End If

                .Add(AddDataGridViewColumn(TranslateText("Price Book Category ID", ""), "PriceBookCategoryID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.String, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))

                If Not IsCopySearch Then
                    .Add(AddDataGridViewColumn(TranslateText("Network", ""), "Network", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.String, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                Else
                    .Add(AddDataGridViewColumn(TranslateText("Network", ""), "Network", 240, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.String, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))

                End If
                .Add(AddDataGridViewColumn(TranslateText("NetworkID", ""), "NetworkID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.String, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))

                .Add(AddDataGridViewColumn(TranslateText("Effective Date", ""), "EffectiveDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.String, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                .Add(AddDataGridViewColumn(TranslateText("Published", ""), "IsPublished", 70, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.Boolean, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                .Add(AddDataGridViewColumn(TranslateText("Active", ""), "IsActive", 50, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.Boolean, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            End With
            If Not IsCopySearch Then
                ' The date format is set by position. With the tick column, EffectiveDate is index
                ' 7 (bSelect, PriceBookID, PriceBookName, PriceBookCategory, PriceBookCategoryID,
                ' Network, NetworkID, EffectiveDate); without it, it is index 6.
                dgvDetails.Columns(7).DefaultCellStyle.Format = "dd MMM yyyy"
            Else
                dgvDetails.Columns(6).DefaultCellStyle.Format = "dd MMM yyyy"
            End If

            GridStyling(Me.dgvDetails)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds a fresh mdt from the search results, turning category and network IDs into display
    ''' names through the bound lookup lists, and updates the summary label and Show All link from
    ''' ActualRecordCount.
    ''' </summary>
    Private Function ConvertToDataTable(ByVal list As List(Of Calritro.View.Common.wsPriceBookAPI.PriceBook)) As DataTable
        Try
            Dim m_PB As DataRow = Nothing
            Dim intPBCategoryID As Integer = 0
            Dim intNetworkID As Integer = 0
            Dim intCount As Integer = ActualRecordCount
            ' For example, a count of 250 shows the Show All link and the text "250 record(s)
            ' found,100 record(s) displayed"; a count of 40 shows "40 record(s) found"; a count of
            ' 0 or less shows "No record(s) found".
            If intCount > 100 Then
                lnkShowAll.Visible = True
                lblTotalRow.Text = intCount.ToString & " record(s) found,100 record(s) displayed.(Click ""Show All"" to display the rest of the records)"
            Else
                If intCount > 0 AndAlso intCount <= 100 Then
                    lblTotalRow.Text = intCount.ToString & " record(s) found"
                Else
                    lblTotalRow.Text = "No record(s) found "
                End If

            End If
            ' The column names and types match the grid columns, so the grid binds each one by
            ' name.
            mdt = New DataTable
            mdt.Columns.Add("bSelect", GetType(Boolean))
            mdt.Columns.Add("PriceBookID", GetType(Integer))
            mdt.Columns.Add("PriceBookName", GetType(String))
            mdt.Columns.Add("PriceBookCategory", GetType(String))
            mdt.Columns.Add("PriceBookCategoryID", GetType(Integer))
            mdt.Columns.Add("Network", GetType(String))
            mdt.Columns.Add("NetworkID", GetType(Integer))
            mdt.Columns.Add("EffectiveDate", GetType(Date))
            mdt.Columns.Add("IsPublished", GetType(Boolean))
            mdt.Columns.Add("IsActive", GetType(Boolean))

            ' Rows are built only when ActualRecordCount is positive. With a count of 0, even a
            ' non-empty list gives an empty table.
            If intCount > 0 Then


                list.ForEach(Sub(item As Calritro.View.Common.wsPriceBookAPI.PriceBook)
                                 m_PB = mdt.NewRow
                                 m_PB("bSelect") = False
                                 m_PB("PriceBookID") = item.ObjectID
                                 m_PB("PriceBookName") = item.PriceBookName
                                 intPBCategoryID = item.PriceBookCategoryID
                                 ' Uses the category list bound to the combo. An ID that is not in
                                 ' it is shown as a translated N/A, while the raw ID is kept in
                                 ' its own column.
                                 Dim oPBC = PriceBookCategoryList.Find(Function(x) x.ID = intPBCategoryID)
                                 If oPBC Is Nothing Then
                                     m_PB("PriceBookCategory") = TranslateText("N/A", "")
                                 Else
                                     m_PB("PriceBookCategory") = oPBC.Name
                                 End If
                                 m_PB("PriceBookCategoryID") = intPBCategoryID
                                 intNetworkID = item.NetworkID
                                 ' Network names are resolved the same way, falling back to N/A
                                 ' when the ID is not found.
                                 Dim oNetwork = NetworkList.Find(Function(x) x.ID = intNetworkID)
                                 If oNetwork Is Nothing Then
                                     m_PB("Network") = TranslateText("N/A", "")
                                 Else
                                     m_PB("Network") = oNetwork.Name
                                 End If
                                 m_PB("NetworkID") = intNetworkID

                                 m_PB("EffectiveDate") = item.EffectiveDate
                                 m_PB("IsPublished") = item.IsPublished
                                 m_PB("IsActive") = item.IsActive

                                 mdt.Rows.Add(m_PB)

                             End Sub)
            End If

            ' Marks all new rows as unchanged, so later edits to the tick column are the only
            ' pending changes.
            mdt.AcceptChanges()

            Return mdt


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Turns the current selection into a list of PriceBook objects that carry only ObjectID. It
    ''' returns Nothing when mdt is missing or has no rows.
    ''' </summary>
    Private Function ConvertToObjectList() As List(Of Calritro.View.Common.wsPriceBookAPI.PriceBook)

        Try


            If mdt IsNot Nothing AndAlso mdt.Rows.Count > 0 Then
                Dim oList As New List(Of Calritro.View.Common.wsPriceBookAPI.PriceBook)
                If Not IsCopySearch Then
                    ' Outside copy mode, every row whose tick box is set is returned, whatever the
                    ' grid's highlighted rows are.
                    Dim oRows() As DataRow = mdt.Select("bSelect=True")

                    For i As Integer = 0 To oRows.Length - 1
                        Dim dr As DataRow = oRows(i)
                        Dim item As New Calritro.View.Common.wsPriceBookAPI.PriceBook
                        item.ObjectID = CLng(dr("PriceBookID"))

                        oList.Add(item)
                    Next
                Else
                    Dim item As New Calritro.View.Common.wsPriceBookAPI.PriceBook
                    If dgvDetails.SelectedRows IsNot Nothing AndAlso dgvDetails.SelectedRows.Count > 0 Then
                        ' In copy mode the grid has no bSelect column, so cell 0 holds
                        ' PriceBookID. Only the first highlighted row is taken, and nothing is
                        ' added when no row is highlighted.
                        item.ObjectID = CLng(dgvDetails.SelectedRows(0).Cells(0).Value)
                        oList.Add(item)
                    End If
                End If

                Return oList
            End If

            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Prepares the form before the grid columns are built: it shows the filter panels, hides the
    ''' tick-all options in copy mode, hides Show All until a search returns more than 100 matches,
    ''' and works out the price book type from the owner.
    ''' </summary>
    Private Sub Initialize()
        Try
            'advance search(as default)
            pnlAdvanced.Visible = True

            If IsCopySearch Then
                pnlSelectOptions.Visible = False
            Else
                pnlSelectOptions.Visible = True
            End If

            lnkShowAll.Visible = False

            If TypeOf Me.CalritroOwner Is frmPriceBookSetUp Then
                PriceBookTypeID = 1
            ElseIf TypeOf Me.CalritroOwner Is frmSellingPriceBookSetup Then
                PriceBookTypeID = 2
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' return all selected price book IDs from the price book object list
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SelectedPriceBookIDList() As List(Of Integer)
        'Get the selection list for the datagridview By traversal PriceBook object List if it is not Copy Search Function
        If PriceBookList IsNot Nothing AndAlso PriceBookList.Count > 0 Then
            ' Each access to PriceBookList rebuilds the list from mdt. IDs of 0 or less are
            ' skipped, and the remaining ones are narrowed from Long to Integer.
            Dim m_PriceBookIDList As New List(Of Integer)
            PriceBookList.ForEach(Sub(x As Calritro.View.Common.wsPriceBookAPI.PriceBook)
                                      If x.ObjectID > 0 Then m_PriceBookIDList.Add(CInt(x.ObjectID))
                                  End Sub)
            Return m_PriceBookIDList
        Else
            ' Also reached when rows exist but none are ticked: ConvertToObjectList then returns
            ' an empty list, its count of 0 fails the test, and the caller gets Nothing.
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' return all selected price book IDs from the gridview data table object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SeletedPriceBooks() As List(Of Integer)
        ' Reads the ticked PriceBookIDs straight from the grid's bound DataTable. The result is an
        ' empty list rather than Nothing when no row is ticked.
        Dim m_PriceBookIDList As New List(Of Integer), m_dt As DataTable

        m_dt = dgvDetails.DataSource
        'Get the list with the "bSelect" column's values are true
        Dim m_dr As DataRow() = m_dt.Select("bSelect=True")
        If m_dr.Count > 0 Then
            For Each dr As DataRow In m_dr
                m_PriceBookIDList.Add(CInt(dr("PriceBookID")))
            Next
        End If

        Return m_PriceBookIDList
    End Function
#End Region


End Class
