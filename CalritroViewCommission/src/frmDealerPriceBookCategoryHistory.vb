' A Windows Forms view that shows one dealer's price book category history in a read-only grid,
' filtered by a network picked from a combo box. It implements
' IDealerPriceBookCategoryHistoryView, so a presenter created on first use can read and write its
' state through the properties. On load it sets the network panel and grid columns from
' PriceBookTypeID, then calls the presenter's OnFormLoad and OnSearch, and each change of network
' calls OnSearch again. PriceBookTypeID must be set before the form loads, and
' SelectedNetworkIDList and IsSelectFirstNetwork before NetworkList is assigned, because those are
' the points where they are read.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.PriceBook
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.Presenter.PriceBook

Public Class frmDealerPriceBookCategoryHistory
    Inherits Common.frmBase
    Implements IDealerPriceBookCategoryHistoryView

#Region "Attributes"

    Private mSelectedDearlerID As String
    Private objPresenter As DealerPriceBookCategoryHistoryPresenter = Nothing
    Dim DealerPriceBookCategories As List(Of DealerPriceBookCategory) = Nothing
    Dim PriceBookCategories As List(Of ReferenceData) = Nothing
    Private mNetworkSelectedIDList As List(Of Integer) = Nothing
    Private mSelectFirstNetwork As Boolean = False
    ''' <summary>
    ''' Defaults to 1, so unless a caller sets it to 2 the network panel is visible and the grid
    ''' gets a Network column.
    ''' </summary>
    Private mPriceBookTypeID As Integer = 1

#End Region

#Region "Constructor"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' The presenter is built on first access with this form as its view, so every later access
    ''' reuses that one instance.
    ''' </summary>
    Private Property Presenter() As DealerPriceBookCategoryHistoryPresenter
        Get

            If Me.objPresenter Is Nothing Then
                Me.objPresenter = New DealerPriceBookCategoryHistoryPresenter(Me)
            End If

            Return Me.objPresenter
        End Get

        Set(ByVal value As DealerPriceBookCategoryHistoryPresenter)
            Me.objPresenter = value
        End Set

    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Clearing the columns first means a repeat call rebuilds the layout instead of adding
    ''' duplicates. Type 2 gets two wide columns and no Network column, and any other value puts
    ''' Network first and narrows the other two.
    ''' </summary>
    Private Sub CreateGridColumns()
        Try

            With Me.dgvHistory
                .Columns.Clear()
                ' With auto-generation off, a bound DataTable shows only the columns defined here,
                ' so the table's column names have to line up with them.
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .ReadOnly = True
                .AllowUserToResizeRows = False

                If PriceBookTypeID = 2 Then
                    'Add Column - eff Date
                    .Columns.Add(mCommon.AddDataGridViewColumn("Effective Date", "EffectiveDate", 195))
                    .Columns.Add(mCommon.AddDataGridViewColumn("Dealer Price Book Category", "DealerPriceBookCategory", 265))
                Else
                    .Columns.Add(mCommon.AddDataGridViewColumn("Network", "Network", 150, DataGridViewContentAlignment.MiddleLeft))

                    'Add Column - eff Date
                    .Columns.Add(mCommon.AddDataGridViewColumn("Effective Date", "EffectiveDate", 120))
                    .Columns.Add(mCommon.AddDataGridViewColumn("Dealer Price Book Category", "DealerPriceBookCategory", 190))
                End If

                ' "EffectiveDate" is added in both branches, so this lookup always finds a column.
                ' It shows a two-digit day, abbreviated month and four-digit year.
                .Columns("EffectiveDate").DefaultCellStyle.Format = "dd MMM yyyy"

                mCommon.GridStyling(Me.dgvHistory)
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' With no selected ID list this returns the input unchanged. Otherwise it builds a new list
    ''' holding the ID 0 entry, left out when IsSelectFirstNetwork is True, plus each selected ID
    ''' that exists in the input. Selected IDs with no match are skipped, and a repeated ID adds its
    ''' entry twice. For example, input IDs 0, 3, 5, 7 and selected 7, 3 give 0, 3, 7, or just 3, 7
    ''' when IsSelectFirstNetwork is True. An empty selected list leaves only the ID 0 entry, or
    ''' nothing.
    ''' </summary>
    Private Function GetValidNetworkList(ByVal value As List(Of ReferenceData)) As List(Of ReferenceData)
        Try
            If Me.SelectedNetworkIDList IsNot Nothing Then

                Dim networkList As List(Of ReferenceData) = New List(Of ReferenceData)
                Dim referenceData As ReferenceData = value.Find(Function(fn) fn.ID = 0)

                If referenceData IsNot Nothing AndAlso Not Me.IsSelectFirstNetwork Then
                    networkList.Add(referenceData)
                End If

                If Me.SelectedNetworkIDList.Count > 0 Then
                    Me.SelectedNetworkIDList.ForEach(Sub(x)
                                                         Dim refD As ReferenceData
                                                         refD = value.Find(Function(fn) fn.ID = x)
                                                         If refD IsNot Nothing Then networkList.Add(refD)
                                                     End Sub)
                End If

                If networkList IsNot Nothing AndAlso networkList.Count > 0 Then
                    ' Sorting ascending by ID places the ID 0 entry ahead of any positive IDs, so
                    ' it becomes the combo's first item.
                    networkList = networkList.OrderBy(Function(ob) ob.ID).ToList
                End If

                Return networkList
            Else
                Return value
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Events"

    ''' <summary>
    ''' Every selection change runs a new search. Binding a new DataSource can raise this event too.
    ''' Errors are shown in a message box rather than passed on, and Finally restores the cursor
    ''' even when the search fails.
    ''' </summary>
    Private Sub cboNetwork_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNetworkSelect.SelectedIndexChanged
        Try
            Me.Cursor = cSession.BusyMousePointer
            Me.Presenter.OnSearch()
        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The columns are created before the presenter runs, so the history table it binds fills the
    ''' defined columns.
    ''' </summary>
    Private Sub frmDealerPriceBookCategoryHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = cSession.BusyMousePointer
            If PriceBookTypeID = 2 Then
                pnlNetwork.Visible = False
            Else
                pnlNetwork.Visible = True
            End If

            CreateGridColumns()

            Me.Presenter.OnFormLoad()

            Me.Presenter.OnSearch()

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' StartPosition takes the integer as a FormStartPosition. ShowDialog blocks the caller until
    ''' the form closes, while Show returns at once.
    ''' </summary>
    Public Overloads Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = FormStartPosition.CenterScreen) Implements IBaseView.LoadForm
        Try
            Me.StartPosition = iFormStartPosition
            If showDialog Then
                Me.ShowDialog()
            Else
                Me.Show()
            End If
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the user clicks Yes, and closing the box counts as No.
    ''' </summary>
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IMessages.Confirm
        Try
            Dim dr As DialogResult

            dr = MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If dr = Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        Catch exp As Exception
            Throw exp
        End Try
    End Function

    ''' <summary>
    ''' Each message property has no getter. Setting it shows the text at once, and only the icon
    ''' differs among the three.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements IMessages.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements IMessages.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements IMessages.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    Public Property DealerID() As String Implements PriceBook.IDealerPriceBookCategoryHistoryView.DealerID
        Get
            Return mSelectedDearlerID
        End Get
        Set(ByVal value As String)
            mSelectedDearlerID = value
        End Set
    End Property

    ''' <summary>
    ''' The getter accepts a DataSource that is either a DataTable or a BindingSource wrapping one.
    ''' Any other type makes the CType cast throw. The setter always binds the DataTable directly.
    ''' </summary>
    Public Property DealerPriceBookCategoryHistoryDT() As System.Data.DataTable Implements PriceBook.IDealerPriceBookCategoryHistoryView.DealerPriceBookCategoryHistoryDT
        Get
            If Me.dgvHistory.DataSource Is Nothing Then Return Nothing
            If TypeOf Me.dgvHistory.DataSource Is DataTable Then Return CType(Me.dgvHistory.DataSource, DataTable)
            Dim bs As BindingSource = CType(Me.dgvHistory.DataSource, BindingSource)
            Return CType(bs.DataSource, DataTable)
        End Get
        Set(ByVal value As DataTable)
            Me.dgvHistory.DataSource = value
        End Set
    End Property

    Public Property DealerPriceBookCategoryList() As List(Of DealerPriceBookCategory) Implements PriceBook.IDealerPriceBookCategoryHistoryView.DealerPriceBookCategoryList
        Get
            Return DealerPriceBookCategories
        End Get
        Set(ByVal value As List(Of DealerPriceBookCategory))
            DealerPriceBookCategories = value
        End Set
    End Property

    Public Property NetworkID() As Integer Implements PriceBook.IDealerPriceBookCategoryHistoryView.NetworkID
        Get
            ' CInt of Nothing gives 0, so with no item selected this returns 0. The setter ignores
            ' its value, and the selection comes only from the combo.
            Return CInt(cboNetworkSelect.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            'no need for setting value
        End Set
    End Property

    Public Property NetworkList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements PriceBook.IDealerPriceBookCategoryHistoryView.NetworkList
        Get
            ' The getter returns the filtered list that was bound, not the full list passed to the
            ' setter.
            Return CType(cboNetworkSelect.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            ' The list is filtered before binding. ValueMember and DisplayMember then make
            ' SelectedValue the item's ID and the text its Name.
            cboNetworkSelect.DataSource = GetValidNetworkList(value)
            Me.cboNetworkSelect.ValueMember = "ID"
            Me.cboNetworkSelect.DisplayMember = "Name"
        End Set
    End Property

    Public Property PriceBookCategoryList() As List(Of ReferenceData) Implements PriceBook.IDealerPriceBookCategoryHistoryView.PriceBookCategoryList
        Get
            Return PriceBookCategories
        End Get
        Set(ByVal value As List(Of ReferenceData))
            PriceBookCategories = value
        End Set
    End Property

    Public Property DealerName() As String Implements Calritro.View.PriceBook.IDealerPriceBookCategoryHistoryView.DealerName
        Get
            Return lblDealer.Text
        End Get
        Set(ByVal value As String)
            lblDealer.Text = value
        End Set
    End Property

    ''' <summary>
    ''' This list is read only inside GetValidNetworkList, so changing it after NetworkList is set
    ''' does not refilter the combo.
    ''' </summary>
    Public Property SelectedNetworkIDList() As List(Of Integer) Implements Calritro.View.PriceBook.IDealerPriceBookCategoryHistoryView.SelectedNetworkIDList
        Get
            Return mNetworkSelectedIDList
        End Get
        Set(ByVal value As List(Of Integer))
            mNetworkSelectedIDList = value
        End Set
    End Property


    ''' <summary>
    ''' When True, the ID 0 entry is left out, so the first selected network becomes the combo's
    ''' first item.
    ''' </summary>
    Public Property IsSelectFirstNetwork() As Boolean Implements Calritro.View.PriceBook.IDealerPriceBookCategoryHistoryView.IsSelectFirstNetwork
        Get
            Return mSelectFirstNetwork
        End Get
        Set(ByVal value As Boolean)
            mSelectFirstNetwork = value
        End Set
    End Property

    ''' <summary>
    ''' This value is read by the load handler and CreateGridColumns, so changing it after the form
    ''' has loaded does not change the panel or the columns.
    ''' </summary>
    Public Property PriceBookTypeID() As Integer Implements PriceBook.IDealerPriceBookCategoryHistoryView.PriceBookTypeID
        Get
            Return mPriceBookTypeID
        End Get
        Set(ByVal value As Integer)
            mPriceBookTypeID = value
        End Set
    End Property

#End Region

End Class
