' Shows a product's selling price history in a read-only grid, filtered by a price book category
' combo and an effective date picker. The presenter is created on first use and drives the form.
' The Load handler builds the columns, calls OnFormLoad and then OnSearch, and only afterwards
' sets bInitialized, so later combo or date changes run OnSearch again. Results come back through
' the SellingPriceBookStructureViewList setter, which rebuilds the grid. The column layout, the
' table builder, the labels and the meaning of the effective date all depend on whether
' MyBase.CalritroOwner is a frmSellingPriceBookSetup.
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.cSession
Imports Calritro.View.PriceBook
Imports Calritro.View.Presenter.PriceBook

Public Class frmSellingPriceBookProductHistory
    Inherits Calritro.View.Common.frmBase
    Implements Calritro.View.PriceBook.ISellingPriceBookProductHistoryView
    ''' <summary>
    ''' Backing field for ProductID; the form stores it only for the presenter to read and write.
    ''' </summary>
    Private mSelectedProductID As Integer
    Private objPresenter As SellingPriceBookProductHistoryPresenter = Nothing
    Private mSellingPriceBookStructureLookUpList As List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure) = Nothing
    ''' <summary>
    ''' Stays False until the first search in Load has run, so change events raised during setup do
    ''' not call OnSearch early. If Load throws before the end, it stays False and later filter
    ''' changes never search.
    ''' </summary>
    Private bInitialized As Boolean = False
    Private mCalritroOwner As String
    ''' <summary>
    ''' Replaced with a new DataSet on each rebuild; the table bound to the grid belongs to it.
    ''' </summary>
    Private mDS As DataSet = Nothing

    ''' <summary>
    ''' Creates the presenter on first access and passes this form as its view.
    ''' </summary>
    Private Property Presenter() As SellingPriceBookProductHistoryPresenter
        Get
            If objPresenter Is Nothing Then
                objPresenter = New SellingPriceBookProductHistoryPresenter(Me)
            End If
            Return objPresenter
        End Get

        Set(ByVal value As SellingPriceBookProductHistoryPresenter)
            objPresenter = value
        End Set
    End Property

#Region "Function/Sub"

    Private Sub CreateGridColumns()
        Try
            'Clear the grid and the generate the columns
            dgvHistory.Columns.Clear()
            ' With auto-generation off, only the columns added below appear; their second
            ' arguments repeat the DataTable column names built in the two GenerateGridDataSource
            ' functions.
            dgvHistory.AutoGenerateColumns = False
            dgvHistory.EnableHeadersVisualStyles = False
            dgvHistory.RowHeadersVisible = False
            dgvHistory.MultiSelect = False
            dgvHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvHistory.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvHistory.AllowUserToAddRows = False
            dgvHistory.AllowUserToDeleteRows = False
            dgvHistory.ReadOnly = True
            dgvHistory.AllowUserToResizeRows = False

            ' From price book setup the grid has three columns; from any other owner it gets a
            ' fourth, leading Price Book Category column.
            If TypeOf MyBase.CalritroOwner Is frmSellingPriceBookSetup Then
                With dgvHistory.Columns
                    .Add(AddDataGridViewColumn("Price Book", "PriceBook", 280, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextBox))
                    .Add(AddDataGridViewColumn("Effective Date", "EffectiveDate", 175))
                    .Add(AddDataGridViewColumn("Selling Price", "SellingPrice", 175))
                End With
            Else
                With dgvHistory.Columns
                    .Add(AddDataGridViewColumn("Price Book Category", "PriceBookCategory", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextBox))
                    .Add(AddDataGridViewColumn("Price Book", "PriceBook", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextBox))
                    .Add(AddDataGridViewColumn("Effective Date", "EffectiveDate", 150))
                    .Add(AddDataGridViewColumn("Selling Price", "SellingPrice", 150))
                End With
                ' This only stores text in the local string property. The branching in this form
                ' always tests MyBase.CalritroOwner.
                mCalritroOwner = "frmProductSetup"
            End If

            ' Count - 2 lands on Effective Date in both layouts: index 1 of 3 columns or index 2
            ' of 4. Adding a column after Selling Price would move this format onto the wrong
            ' column.
            dgvHistory.Columns.Item(dgvHistory.Columns.Count - 2).DefaultCellStyle.Format = "dd MMM yyyy"
            GridStyling(dgvHistory)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the three-column table used when the owner is price book setup. A Nothing list
    ''' returns Nothing, which leaves the grid with no rows, and mDS is still replaced.
    ''' </summary>
    Public Function GenerateGridDataSource(ByVal lData As List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure)) As DataTable
        Try
            mDS = New DataSet()
            If Not lData Is Nothing Then
                mDS.Tables.Add("PriceBookHistory")

                With mDS.Tables.Item("PriceBookHistory").Columns
                    .Add("PriceBook", GetType(String))
                    .Add("EffectiveDate", GetType(DateTime))
                    .Add("SellingPrice", GetType(String))

                End With

                lData.ForEach(Sub(x)
                                  Dim myRow As DataRow = mDS.Tables("PriceBookHistory").NewRow
                                  ' A missing price book name becomes an empty string rather than
                                  ' a null cell.
                                  myRow.Item("PriceBook") = IIf(x.PriceBookName Is Nothing, String.Empty, x.PriceBookName)
                                  myRow.Item("EffectiveDate") = x.PriceBookEffectiveDate
                                  ' Rounds half away from zero to two places before storing the
                                  ' value in a String column, so 12.125 becomes 12.13 rather than
                                  ' the banker's 12.12.
                                  myRow.Item("SellingPrice") = Math.Round(x.ProductSellingPrice, 2, MidpointRounding.AwayFromZero)
                                  mDS.Tables("PriceBookHistory").Rows.Add(myRow)
                              End Sub)
                mDS.AcceptChanges()
                ' The grid shows a bound table through its DefaultView, so rows appear newest
                ' first. EffectiveDate is a DateTime column, so the order is by date, not by text.
                mDS.Tables("PriceBookHistory").DefaultView.Sort = "EffectiveDate Desc"
                Return mDS.Tables("PriceBookHistory")
            End If

            Return Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same as GenerateGridDataSource but adds a leading PriceBookCategory column, matching the
    ''' four-column layout used for owners other than price book setup.
    ''' </summary>
    Public Function GenerateGridDataSourceForProductSetup(ByVal lData As List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure)) As DataTable
        Try
            mDS = New DataSet()
            If Not lData Is Nothing Then
                mDS.Tables.Add("PriceBookHistory")

                With mDS.Tables.Item("PriceBookHistory").Columns
                    .Add("PriceBookCategory", GetType(String))
                    .Add("PriceBook", GetType(String))
                    .Add("EffectiveDate", GetType(DateTime))
                    .Add("SellingPrice", GetType(String))
                End With

                lData.ForEach(Sub(x)
                                  Dim myRow As DataRow = mDS.Tables("PriceBookHistory").NewRow
                                  ' A missing category name becomes an empty string, like the
                                  ' price book name below.
                                  myRow.Item("PriceBookCategory") = IIf(x.PriceBookCategoryName Is Nothing, String.Empty, x.PriceBookCategoryName)
                                  myRow.Item("PriceBook") = IIf(x.PriceBookName Is Nothing, String.Empty, x.PriceBookName)
                                  myRow.Item("EffectiveDate") = x.PriceBookEffectiveDate
                                  myRow.Item("SellingPrice") = Math.Round(x.ProductSellingPrice, 2, MidpointRounding.AwayFromZero)

                                  mDS.Tables("PriceBookHistory").Rows.Add(myRow)
                              End Sub)

                mDS.AcceptChanges()
                mDS.Tables("PriceBookHistory").DefaultView.Sort = "EffectiveDate Desc"
                Return mDS.Tables("PriceBookHistory")
            End If

            Return Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Function


#End Region

#Region "EventHandler"

    ''' <summary>
    ''' Assigning the combo's DataSource can raise this event while the form is still loading; the
    ''' bInitialized check keeps that from searching early.
    ''' </summary>
    Private Sub cboPriceBookCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPriceBookCategory.SelectedIndexChanged
        Try
            Cursor = BusyMousePointer

            If bInitialized Then
                Presenter.OnSearch()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = NormalMousePointer
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. The picker and labels are set first, the columns are created, the
    ''' presenter loads, and one search runs before the flag is set. Setting the flag earlier would
    ''' let setup-time events trigger extra searches.
    ''' </summary>
    Private Sub frmDealerPriceBookCategoryHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = BusyMousePointer

            ' Setting the value raises ValueChanged, which is ignored because bInitialized is
            ' still False.
            dtpEffectiveDate.Value = Date.Now.Date

            If TypeOf MyBase.CalritroOwner Is frmSellingPriceBookSetup Then
                ' Unticked, the EffectiveDate getter returns Date.MinValue for this owner until
                ' the user ticks the picker.
                dtpEffectiveDate.Checked = False
                lblEffectiveDate.Text = TranslateText("Effective From") & ":"
            Else
                ' Other owners start with the picker ticked, so the selected date is always used
                ' as the as-of date.
                dtpEffectiveDate.Checked = True
                Me.Text = TranslateText("dealer selling price book prices")
                lblEffectiveDate.Text = TranslateText("Effective Date As Of") & ":"
            End If

            CreateGridColumns()

            Presenter.OnFormLoad()

            Presenter.OnSearch()
            bInitialized = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = NormalMousePointer
        End Try

    End Sub

    Private Sub dtpEffectiveDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEffectiveDate.ValueChanged
        Try
            Cursor = BusyMousePointer

            If bInitialized Then
                Presenter.OnSearch()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Cursor = NormalMousePointer
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The integer is assigned straight to StartPosition. When showDialog is True, the call blocks
    ''' until the form closes.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = FormStartPosition.CenterScreen) Implements ISellingPriceBookProductHistoryView.LoadForm
        Try
            StartPosition = iFormStartPosition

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
    ''' Returns True only when the user answers Yes.
    ''' </summary>
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements ISellingPriceBookProductHistoryView.Confirm
        Try
            Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each of these write-only properties shows a message box when it is assigned, differing only
    ''' in the icon.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements ISellingPriceBookProductHistoryView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements ISellingPriceBookProductHistoryView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements ISellingPriceBookProductHistoryView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Set
    End Property

    Public Property ProductID() As Integer Implements ISellingPriceBookProductHistoryView.ProductID
        Get
            Return mSelectedProductID
        End Get
        Set(ByVal value As Integer)
            mSelectedProductID = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the combo's current value through ValueMember "ID". With no selection, SelectedValue
    ''' is Nothing and CInt gives 0. The setter discards its value.
    ''' </summary>
    Public Property PriceBookCategoryID() As Integer Implements ISellingPriceBookProductHistoryView.PriceBookCategoryID
        Get
            Return CInt(cboPriceBookCategory.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            'nothing now.
        End Set
    End Property

    ''' <summary>
    ''' The getter returns whatever object was bound. The setter binds first and then names the
    ''' members, which is the point at which the combo can raise SelectedIndexChanged.
    ''' </summary>
    Public Property PriceBookCategoryList() As List(Of Common.wsUtilityAPI.ReferenceData) Implements ISellingPriceBookProductHistoryView.PriceBookCategoryList
        Get
            Return cboPriceBookCategory.DataSource
        End Get
        Set(ByVal value As List(Of Common.wsUtilityAPI.ReferenceData))
            cboPriceBookCategory.DataSource = value
            cboPriceBookCategory.ValueMember = "ID"
            cboPriceBookCategory.DisplayMember = "Name"
        End Set
    End Property

    Public Property Product() As String Implements ISellingPriceBookProductHistoryView.Product
        Get
            Return lblProduct.Text
        End Get
        Set(ByVal value As String)
            lblProduct.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Only stored and returned; nothing else in the form reads this list.
    ''' </summary>
    Public Property SellingPriceBookStructureLookUpList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure) Implements ISellingPriceBookProductHistoryView.SellingPriceBookStructureLookUpList
        Get
            Return mSellingPriceBookStructureLookUpList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure))
            mSellingPriceBookStructureLookUpList = value
        End Set
    End Property

    ''' <summary>
    ''' Acts as write-only, because the getter always returns Nothing. Each assignment clears and
    ''' recreates the columns, then binds the table built for the current owner type.
    ''' </summary>
    Public Property SellingPriceBookStructureViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure) Implements ISellingPriceBookProductHistoryView.SellingPriceBookStructureViewList
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.SellingPriceBookStructure))
            CreateGridColumns()
            If TypeOf MyBase.CalritroOwner Is frmSellingPriceBookSetup Then
                dgvHistory.DataSource = GenerateGridDataSource(value)
            Else
                dgvHistory.DataSource = GenerateGridDataSourceForProductSetup(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Any time of day is stripped. An unticked picker yields Date.MinValue only for the price book
    ''' setup owner; any other owner still gets the picker's date. The setter ignores its value.
    ''' </summary>
    Public Property EffectiveDate() As Date Implements ISellingPriceBookProductHistoryView.EffectiveDate
        Get
            If dtpEffectiveDate.Checked Then
                Return dtpEffectiveDate.Value.Date
            Else
                If TypeOf MyBase.CalritroOwner Is frmSellingPriceBookSetup Then
                    Return Date.MinValue
                Else
                    Return dtpEffectiveDate.Value.Date
                End If
            End If
        End Get
        Set(ByVal value As Date)
            'nothing
        End Set
    End Property

    ''' <summary>
    ''' Exposes the string field to the view interface. It can be set from outside, and
    ''' CreateGridColumns sets it whenever the owner is not price book setup.
    ''' </summary>
    Public Property CalritroOwner() As String Implements Calritro.View.PriceBook.ISellingPriceBookProductHistoryView.CalritroOwner
        Get
            Return mCalritroOwner
        End Get
        Set(ByVal value As String)
            mCalritroOwner = value
        End Set
    End Property

End Class
