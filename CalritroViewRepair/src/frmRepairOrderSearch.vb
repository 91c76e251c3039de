' Provides the repair order search window as a form that a presenter drives through the
' IRepairOrderSearchView interface. The constructor creates the presenter with the form itself.
' User actions only forward to presenter calls such as OnSearch, OnClear and OnSelect. The
' presenter then reads the filter fields and writes results back through the properties below. The
' grid columns are built when the form loads and before presenter.OnFormLoad runs, so any data
' bound during that call already has its columns. Row selection lives in the IsSelected flag of
' each bound RepairOrderSearchResult.
Imports Calritro.View.Common
Imports Calritro.View.RepairView
Imports Calritro.View.Presenter.Repair

Public Class frmRepairOrderSearch
    Inherits Common.frmBase
    Implements IRepairOrderSearchView

    ''' <summary>
    ''' Created once in the constructor and used by every event handler, so it is set before any
    ''' handler can run.
    ''' </summary>
    Private presenter As RepairOrderSearchPresenter = Nothing

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent, so the controls exist before the presenter is handed
        ' this view.
        presenter = New RepairOrderSearchPresenter(Me)
    End Sub

#Region " Properties "
    Public Property SearchResultText() As String Implements IRepairOrderSearchView.SearchResultText
        Get
            Return lblSearchResults.Text
        End Get
        Set(ByVal value As String)
            lblSearchResults.Text = value
        End Set
    End Property
    Public Property RepairOrderRef() As String Implements IRepairOrderSearchView.RepairOrderRef
        Get
            ' Every text filter getter trims surrounding spaces, while the setters store the value
            ' as given; a field holding only spaces reads back as an empty string.
            Return txtRepairOrderRef.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtRepairOrderRef.Text = value
        End Set
    End Property
    Public Property CustomerName() As String Implements IRepairOrderSearchView.CustomerName
        Get
            Return txtCustomerName.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtCustomerName.Text = value
        End Set
    End Property
    Public Property DefectNote() As String Implements IRepairOrderSearchView.DefectNote
        Get
            Return txtDefectNote.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtDefectNote.Text = value
        End Set
    End Property
    Public Property TrackableNo() As String Implements IRepairOrderSearchView.TrackableNo
        Get
            Return txtTrackableNo.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtTrackableNo.Text = value
        End Set
    End Property
    Public Property Mobile() As String Implements IRepairOrderSearchView.Mobile
        Get
            Return txtMobile.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtMobile.Text = value
        End Set
    End Property
    Public Property Product() As String Implements IRepairOrderSearchView.Product
        Get
            Return txtProduct.Text.Trim()
        End Get
        Set(ByVal value As String)
            txtProduct.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Read as Nothing whenever the picker's checkbox is cleared, which the presenter can take as
    ''' no lower date limit.
    ''' </summary>
    Public Property StartDate() As System.Nullable(Of Date) Implements IRepairOrderSearchView.StartDate
        Get
            If dtpFromDate.Checked Then
                Return dtpFromDate.Value
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Date?)
            If value Is Nothing Then
                dtpFromDate.Checked = False
            Else
                ' The checkbox is set before Value, so a supplied date always reads back through
                ' the Checked branch of the getter.
                dtpFromDate.Checked = True
                dtpFromDate.Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Works the same way as StartDate, using the To picker as the upper date limit.
    ''' </summary>
    Public Property EndDate() As System.Nullable(Of Date) Implements IRepairOrderSearchView.EndDate
        Get
            If dtpToDate.Checked Then
                Return dtpToDate.Value
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Date?)
            If value Is Nothing Then
                dtpToDate.Checked = False
            Else
                dtpToDate.Checked = True
                dtpToDate.Value = value
            End If
        End Set
    End Property
    Public Property UserID() As Integer Implements IRepairOrderSearchView.UserID
        Get
            ' If no item is selected, SelectedValue is Nothing and CInt turns it into 0, the same
            ' ID the UserList setter selects by default.
            Return CInt(cboEmployee.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            cboEmployee.SelectedValue = value
        End Set
    End Property
    Public Property UserList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements IRepairOrderSearchView.UserList
        Get
            Return cboEmployee.DataSource
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            ' DisplayMember and ValueMember are set after binding so the list shows each
            ' ReferenceData's Name and yields its ID.
            cboEmployee.DataSource = value
            cboEmployee.DisplayMember = "Name"
            cboEmployee.ValueMember = "ID"
            ' Preselects the entry whose ID is 0, if the list holds one.
            cboEmployee.SelectedValue = 0
        End Set
    End Property
    Public Property RepairOrderList() As System.Collections.Generic.List(Of Common.wsRepairOrderAPI.RepairOrder) Implements IRepairOrderSearchView.RepairOrderList
        Get
            Return dgvDetails.DataSource
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsRepairOrderAPI.RepairOrder))
            ' Each web service RepairOrder is copied into a flat RepairOrderSearchResult whose
            ' property names match the DataPropertyName values set up in CreateGridColumns.
            Dim searchResultList As New List(Of RepairOrderSearchResult)
            For Each row As Common.wsRepairOrderAPI.RepairOrder In value

                ' An order that throws while being copied is left out of the grid, and the
                ' remaining orders are still shown.
                Try
                    Dim result As New RepairOrderSearchResult
                    result.ObjectID = row.ObjectID
                    result.OrderReference = row.OrderReference
                    result.OrderDate = row.OrderDate
                    ' An order whose Customer is Nothing is kept and shows an empty customer name.
                    result.CustomerName = If(row.Customer IsNot Nothing, row.Customer.Reference, String.Empty)
                    result.EmployeeName = row.EmployeeName
                    result.NoOFItems = row.NoOFItems
                    searchResultList.Add(result)

                Catch ex As Exception

                End Try
            Next

            ' Binding replaces the whole grid contents, so selections made on earlier results are
            ' not kept.
            dgvDetails.DataSource = searchResultList
        End Set
    End Property
    ''' <summary>
    ''' Filters the bound rows by their checkbox column. It returns Nothing before any results are
    ''' bound and an empty list when rows exist but none are ticked.
    ''' </summary>
    Public ReadOnly Property SelectedItems() As System.Collections.Generic.List(Of RepairOrderSearchResult) Implements IRepairOrderSearchView.SelectedItems
        Get
            If dgvDetails.DataSource IsNot Nothing Then
                Return CType(dgvDetails.DataSource, List(Of RepairOrderSearchResult)).Where(Function(x) x.IsSelected).ToList
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Property IsEmployeeNameStartWith() As Boolean Implements IRepairOrderSearchView.IsEmployeeNameStartWith
        Get
            Return chkStartWith.Checked
        End Get
        Set(ByVal value As Boolean)
            chkStartWith.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Set to True by the Show All link just before a search; the presenter reads and can reset it
    ''' through IsShowAll.
    ''' </summary>
    Dim m_IsShowAll As Boolean
    Public Property IsShowAll() As Boolean Implements IRepairOrderSearchView.IsShowAll
        Get
            Return m_IsShowAll
        End Get
        Set(ByVal value As Boolean)
            m_IsShowAll = value
        End Set
    End Property
    Public Property ShowAdvanceText() As String Implements IRepairOrderSearchView.ShowAdvanceText
        Get
            Return lnkAdvance.Text
        End Get
        Set(ByVal value As String)
            lnkAdvance.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Toggles the visibility of the advanced search panel; the presenter pairs this with
    ''' ShowAdvanceText for the link caption.
    ''' </summary>
    Public Property ShowAdvance() As Boolean Implements IRepairOrderSearchView.ShowAdvance
        Get
            Return pnlAdvanceSearch.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlAdvanceSearch.Visible = value
        End Set
    End Property
#End Region

#Region " Display Methods "
    ''' <summary>
    ''' These write-only properties act as message calls: assigning a string shows a modal box, and
    ''' the icon chosen marks the message as information, error or warning.
    ''' </summary>
    Public WriteOnly Property ShowMessage() As String Implements IRepairOrderSearchView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property
    Public WriteOnly Property ErrorMessage() As String Implements IRepairOrderSearchView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property
    Public WriteOnly Property ValidationMessage() As String Implements IRepairOrderSearchView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property
    ''' <summary>
    ''' Returns True only when the user clicks Yes. Closing the box any other way returns False.
    ''' </summary>
    Public Function Confirm(ByVal strConfirmationMsg As String) As Boolean Implements IRepairOrderSearchView.Confirm
        Try
            If MessageBox.Show(strConfirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Builds a fixed column layout. Automatic generation is turned off, so only these columns
    ''' appear, each bound by name to a RepairOrderSearchResult property. Any failure here is
    ''' swallowed, which leaves the grid without its columns.
    ''' </summary>
    Private Sub CreateGridColumns()
        Try
            dgvDetails.Columns.Clear()
            ' With no new row allowed, the bound list holds only real results and the casts
            ' elsewhere to List(Of RepairOrderSearchResult) see no placeholder row.
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.RowHeadersVisible = False
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True


            ' Unnamed checkbox column bound to IsSelected, the flag read by SelectedItems and set
            ' by the select-all and select-none links.
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "IsSelected", 20, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.CheckBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("RepairOrderID", "ObjectID", 60, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing, False))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Repair Order Ref", "OrderReference", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Repair Order Date", "OrderDate", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer/Company Name", "CustomerName", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("User", "EmployeeName", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("No of Items", "NoOFItems", 100, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))


            ' Styling is applied after all columns exist, so it covers every one of them.
            mCommon.GridStyling(dgvDetails)

        Catch ex As Exception
        End Try
    End Sub
#Region " INavigationPanel "

    ''' <summary>
    ''' The integer is cast straight to FormStartPosition, so the default 1 maps to CenterScreen.
    ''' With showDialog True the call blocks until the form closes.
    ''' </summary>
    Public Sub LoadForm(Optional showDialog As Boolean = False, Optional iFormStartPosition As Integer = 1) Implements IRepairOrderSearchView.LoadForm
        Me.StartPosition = CType(iFormStartPosition, FormStartPosition)
        If showDialog = True Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Columns must exist before the presenter loads data during OnFormLoad, because bound data
    ''' needs those columns to appear.
    ''' </summary>
    Private Sub frmSaleSearchWithItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            CreateGridColumns()

            presenter.OnFormLoad()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' The cursor is reset on both the normal and the exception path, so a failed search
            ' does not leave the wait cursor showing.
            Me.Cursor = Cursors.WaitCursor
            presenter.OnSearch()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub llAdvance_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAdvance.LinkClicked
        Try
            presenter.OnAdvanceShow()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            presenter.OnClear()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The form stays open when OnSelect returns False, so the presenter can keep the user
            ' on the form.
            If presenter.OnSelect() Then Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lnkShowAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowAll.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The flag is raised before OnSearch so the presenter can see that all results were
            ' requested rather than a filtered search.
            m_IsShowAll = True
            presenter.OnSearch()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lnkSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        If dgvDetails.DataSource IsNot Nothing Then
            ' Edits the bound objects directly. A plain List does not raise change events, so the
            ' grid is refreshed afterwards to redraw the checkboxes.
            For Each row As RepairOrderSearchResult In CType(dgvDetails.DataSource, List(Of RepairOrderSearchResult))
                row.IsSelected = True
            Next
            dgvDetails.Refresh()
        End If
    End Sub

    Private Sub lnkSelectNone_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectNone.LinkClicked
        If dgvDetails.DataSource IsNot Nothing Then
            ' Mirrors the select-all handler, clearing every row's flag.
            For Each row As RepairOrderSearchResult In CType(dgvDetails.DataSource, List(Of RepairOrderSearchResult))
                row.IsSelected = False
            Next
            dgvDetails.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Shared by all text and date filter fields, so pressing Enter in any of them runs the same
    ''' path as the Search button.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMobile.KeyDown, txtTrackableNo.KeyDown, txtRepairOrderRef.KeyDown, txtCustomerName.KeyDown, dtpToDate.KeyDown, dtpFromDate.KeyDown, txtDefectNote.KeyDown, txtProduct.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' btnSearch_Click ignores its sender and event arguments, so passing Nothing
                    ' here is enough.
                    btnSearch_Click(Nothing, Nothing)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
