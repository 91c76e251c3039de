' A Windows Forms view that shows a product's price book commission history as a pivot grid, with
' one row per price book and one column per distinct commission element name. It creates its
' presenter lazily and passes itself in. The presenter is driven by OnFormLoad when the form loads
' and by OnSearch when a filter control changes. The presenter reads the filters back through the
' view interface properties and pushes data in through the list properties. Setting
' PriceBookCommissionViewList first rebuilds the grid columns and then binds a DataTable built
' from the same list. Both steps derive the same upper-cased, sorted element names, so every cell
' column has a matching grid column.
Imports System.ComponentModel
Imports Calritro.View.Common
Imports Calritro.View.Common.wsPriceBookAPI
Imports System.Linq
Imports Calritro.View.Common.wsUtilityAPI


Public Class frmPriceBookCommissionHistory
    Inherits View.Common.frmBase
    Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView

#Region " Private Variables "
    Dim objPresenter As Presenter.PriceBook.PriceBookCommissionHistoryPresenter = Nothing

#End Region

#Region "Properties"

    Private Property Presenter() As Presenter.PriceBook.PriceBookCommissionHistoryPresenter
        Get
            ' The presenter is built with Me on first access, so whichever member reaches
            ' Presenter first, normally the Load handler, creates the single instance that later
            ' calls reuse.
            If objPresenter Is Nothing Then
                objPresenter = New Presenter.PriceBook.PriceBookCommissionHistoryPresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal value As Presenter.PriceBook.PriceBookCommissionHistoryPresenter)
            objPresenter = value
        End Set
    End Property

#End Region

#Region " Private Function "

    ''' <summary>
    ''' Resets the grid to a read-only, single-cell-selection layout with three fixed columns. It
    ''' then adds one column per distinct upper-cased element name in ascending order, whose data
    ''' property is the name itself, matching the table columns that GenerateGridDataSource creates.
    ''' </summary>
    Private Sub CreateGridColumns(ByVal lData As List(Of PriceBookCommission))
        Try
            Me.dgvDetails.Columns.Clear()
            Me.dgvDetails.AutoGenerateColumns = False
            Me.dgvDetails.EnableHeadersVisualStyles = False
            Me.dgvDetails.RowHeadersVisible = False
            Me.dgvDetails.MultiSelect = False
            Me.dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.ReadOnly = True
            dgvDetails.AllowUserToResizeRows = False

            With dgvDetails.Columns
                ' Bound to the PriceBookID table column with a width of 0; it stays the first
                ' column so the fixed indexes used below hold.
                .Add(mCommon.AddDataGridViewColumn("Price Book ID", "PriceBookID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, False))
                .Add(mCommon.AddDataGridViewColumn("Price Book", "PriceBookName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextBox))
                .Add(mCommon.AddDataGridViewColumn("Effective Date", "EffectiveDate", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextBox))
                Dim lCE As List(Of String) = Nothing
                ' FindAll always returns a list, so this only guards against lData being Nothing;
                ' an empty match yields an empty lCE and no element columns.
                If lData IsNot Nothing AndAlso lData.FindAll(Function(fa As PriceBookCommission) fa.PriceBookCommissionElementName IsNot Nothing) IsNot Nothing Then
                    ' Upper-casing before Distinct merges names such as "Base" and "BASE" into one
                    ' column; the parallel query gives no order, hence the sort that follows.
                    lCE = (From s In lData.FindAll(Function(fa As PriceBookCommission) fa.PriceBookCommissionElementName IsNot Nothing).AsParallel() Select s.PriceBookCommissionElementName.ToUpper).Distinct().ToList
                End If
                If lCE IsNot Nothing AndAlso lCE.Count > 0 Then
                    lCE = (From sData In lCE Order By sData Ascending).ToList
                    lCE.ForEach(Sub(fa As String)
                                    If fa IsNot Nothing Then
                                        .Add(mCommon.AddDataGridViewColumn(fa, fa, 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextBox, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False))
                                    End If
                                End Sub)
                End If
                ' Index 2 is always EffectiveDate because the three fixed columns are added before
                ' any element column.
                dgvDetails.Columns(2).DefaultCellStyle.Format = "dd MMM yyyy"
            End With


            Call mCommon.GridStyling(Me.dgvDetails)
        Catch ex As Exception
            ' Failures go back to the calling event handler, which shows them in a message box.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Puts the first value of the Product dictionary in the label; ElementAtOrDefault gives
    ''' Nothing for an empty dictionary instead of throwing.
    ''' </summary>
    Private Sub Initialize()
        Try
            If Me.Product IsNot Nothing Then
                Me.lblProduct.Text = (From s In Me.Product.Values).ElementAtOrDefault(0)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Holds the DataSet behind the grid; each GenerateGridDataSource call replaces it.
    ''' </summary>
    Private mDS As DataSet = Nothing
    ''' <summary>
    ''' Pivots the list into a table keyed by price book. Example: book 7 has "Base" 2.125 and
    ''' "bonus" 3, and book 9 has only "BASE" 10. That gives columns BASE and BONUS, a row 7 with
    ''' 2.13 and 3, and a row 9 with 10 and the N/A text.
    ''' </summary>
    Public Function GenerateGridDataSource(ByVal lData As List(Of PriceBookCommission)) As DataTable
        Try
            mDS = New DataSet()
            If lData IsNot Nothing Then
                Dim lCE As List(Of String) = Nothing
                Dim lPriceBookCommissionList As List(Of Integer) = Nothing
                Dim sPriceBookCommission As PriceBookCommission = Nothing
                ' Translated once and reused for every cell whose price book has no entry for that
                ' element.
                Dim sNA As String = mCommon.TranslateText("N/A", "")
                mDS.Tables.Add("PriceBookCommission")
                With mDS.Tables("PriceBookCommission").Columns
                    .Add("PriceBookID", GetType(Integer))
                    .Add("PriceBookName", GetType(String))
                    .Add("EffectiveDate", GetType(Date))

                    ' Column names come from all entries, including those without a price book, so
                    ' an element can get a column that is N/A in every row.
                    If lData.FindAll(Function(fa As PriceBookCommission) fa.PriceBookCommissionElementName IsNot Nothing) IsNot Nothing Then
                        lCE = (From s In lData.FindAll(Function(fa As PriceBookCommission) fa.PriceBookCommissionElementName IsNot Nothing) Select s.PriceBookCommissionElementName.ToUpper).Distinct().ToList
                    End If
                    If lCE IsNot Nothing AndAlso lCE.Count > 0 Then
                        lCE = (From sCE In lCE Order By sCE Ascending Select sCE).ToList
                        lCE.ForEach(Sub(x As String)
                                        If x IsNot Nothing Then
                                            .Add(x, GetType(String))
                                        End If
                                    End Sub)
                    End If
                End With

                ' Only entries with a price book whose ID is above 0 produce rows; the others are
                ' left out of the pivot.
                Dim lPriceBookData As List(Of PriceBookCommission) = lData.FindAll(Function(fa As PriceBookCommission) fa.PriceBook IsNot Nothing AndAlso fa.PriceBook.ID > 0)
                If lPriceBookData IsNot Nothing AndAlso lPriceBookData.Count > 0 Then
                    lPriceBookCommissionList = (From sPriceBook In lPriceBookData Select sPriceBook.PriceBook.ID).Distinct().ToList
                End If
                ' With no element names no rows are added, even when price books exist, and the
                ' caller still gets the table with just the three fixed columns.
                If lPriceBookCommissionList IsNot Nothing AndAlso lPriceBookCommissionList.Count > 0 AndAlso lCE IsNot Nothing AndAlso lCE.Count > 0 Then
                    lPriceBookCommissionList.ForEach(Sub(s As Integer)
                                                         Dim nDR As DataRow = Me.mDS.Tables("PriceBookCommission").NewRow()
                                                         nDR("PriceBookID") = s
                                                         lCE.ForEach(Sub(x As String)
                                                                         ' Find takes the first match, so a second entry for
                                                                         ' the same book and element is ignored.
                                                                         sPriceBookCommission = lPriceBookData.Find(Function(sPBC As PriceBookCommission) sPBC.PriceBook.ID = s AndAlso sPBC.PriceBookCommissionElementName IsNot Nothing AndAlso sPBC.PriceBookCommissionElementName.ToUpper.Equals(x))
                                                                         If sPriceBookCommission IsNot Nothing Then
                                                                             ' Name and date are rewritten by each element found
                                                                             ' for the book, so the last matching element in
                                                                             ' sorted order supplies them; a book matching none
                                                                             ' keeps them DBNull.
                                                                             nDR("PriceBookName") = IIf(sPriceBookCommission.PriceBook.Name Is Nothing, String.Empty, sPriceBookCommission.PriceBook.Name)
                                                                             ' Nothing for a Date is Date.MinValue, so an unset
                                                                             ' date is stored as DBNull and shows as an empty
                                                                             ' cell rather than year 1.
                                                                             nDR("EffectiveDate") = IIf(sPriceBookCommission.EffectiveDate = Nothing, DBNull.Value, sPriceBookCommission.EffectiveDate)
                                                                             ' Away-from-zero rounding turns 2.125 into 2.13,
                                                                             ' where the default banker's rounding would give
                                                                             ' 2.12; the value is stored in a String column.
                                                                             nDR(x) = Math.Round(sPriceBookCommission.CommissionValue, 2, MidpointRounding.AwayFromZero)
                                                                         Else
                                                                             nDR(x) = sNA
                                                                         End If
                                                                     End Sub)
                                                         Me.mDS.Tables("PriceBookCommission").Rows.Add(nDR)
                                                     End Sub)
                    Me.mDS.AcceptChanges()
                    ' The grid binds through the table's default view, so this sort shows the
                    ' newest effective dates first.
                    Me.mDS.Tables("PriceBookCommission").DefaultView.Sort = "EffectiveDate desc"
                End If

                ' Nothing is returned only when lData is Nothing; otherwise the table is returned
                ' even with no rows.
                Return Me.mDS.Tables("PriceBookCommission")
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Shared by all three filter handlers; the presenter is asked to search only once a non-empty
    ''' search list is held, so filter changes that fire before data arrives do nothing.
    ''' </summary>
    Private Sub SearchWithin()
        Try
            Me.Cursor = cSession.BusyMousePointer
            If Me.PriceBookCommissionSearchList IsNot Nothing AndAlso Me.PriceBookCommissionSearchList.Count > 0 Then
                Me.Presenter.OnSearch()
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on success and on failure, so the busy cursor never stays after an exception.
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

#End Region

#Region " Private Events "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cboPriceBookCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPriceBookCategory.SelectedIndexChanged
        Try
            Me.SearchWithin()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboCommissionElement_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCommissionElement.SelectedIndexChanged
        Try
            Me.SearchWithin()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dtpEffectiveFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEffectiveFrom.ValueChanged
        Try
            Me.SearchWithin()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Initialize runs before OnFormLoad, so the Product dictionary must already be set when the
    ''' form is shown.
    ''' </summary>
    Private Sub frmPriceBookCommission_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = cSession.BusyMousePointer
            Call Initialize()
            Me.Presenter.OnFormLoad()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

#End Region

#Region " IPriceBookHistoryCommissionView Implementation "
    ''' <summary>
    ''' The integer is taken as a FormStartPosition value; the default 1 is CenterScreen. ShowDialog
    ''' blocks until the form closes, while Show returns at once.
    ''' </summary>
    Public Overloads Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.LoadForm
        Me.StartPosition = iFormStartPosition
        If showDialog = True Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub

    ''' <summary>
    ''' True only when the user picks Yes; closing the box counts as No.
    ''' </summary>
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.Confirm
        Return (MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes)
    End Function

    Public WriteOnly Property ErrorMessage() As String Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Set
    End Property

    ''' <summary>
    ''' Returns Date.MinValue when the picker is unchecked, otherwise the chosen date without its
    ''' time part; the setter stores nothing.
    ''' </summary>
    Public Property FilterEffectiveDate() As Date Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.FilterEffectiveDate
        Get
            Return If(dtpEffectiveFrom.Checked, dtpEffectiveFrom.Value.Date, Date.MinValue)
        End Get
        Set(ByVal value As Date)

        End Set
    End Property

    ''' <summary>
    ''' An empty selection makes SelectedValue Nothing, which CInt turns into 0; the setter stores
    ''' nothing.
    ''' </summary>
    Public Property FilterPriceBookCategoryID() As Integer Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.FilterPriceBookCategoryID
        Get
            Return CInt(Me.cboPriceBookCategory.SelectedValue)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Supplied by the caller before loading; its first key is read as ProductID and its first
    ''' value is shown in the label.
    ''' </summary>
    Private mProduct As Generic.Dictionary(Of Integer, String) = Nothing
#Region "Properties"
    Public Property Product() As Generic.Dictionary(Of Integer, String)
        Get
            Return Me.mProduct
        End Get
        Set(ByVal value As Generic.Dictionary(Of Integer, String))
            Me.mProduct = value
        End Set
    End Property

    ''' <summary>
    ''' ValueMember and DisplayMember bind each ReferenceData item's ID and Name; the getter hands
    ''' back whatever DataSource currently holds.
    ''' </summary>
    Public Property PriceBookCategoryLookUpList() As List(Of ReferenceData) Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.PriceBookCategoryLookUpList
        Get
            Return Me.cboPriceBookCategory.DataSource
        End Get
        Set(ByVal value As List(Of ReferenceData))
            Me.cboPriceBookCategory.DataSource = value
            Me.cboPriceBookCategory.ValueMember = "ID"
            Me.cboPriceBookCategory.DisplayMember = "Name"
        End Set
    End Property

    Public Property PriceBookCommissionElementList() As List(Of ReferenceData) Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.PriceBookCommissionElementList
        Get
            Return Me.cboCommissionElement.DataSource
        End Get
        Set(ByVal value As List(Of ReferenceData))
            Me.cboCommissionElement.DataSource = value
            Me.cboCommissionElement.ValueMember = "ID"
            Me.cboCommissionElement.DisplayMember = "Name"
        End Set
    End Property

    Private mEmployeeLookUpList As List(Of Common.wsUtilityAPI.ReferenceData) = Nothing
    Private mPriceBookCommissionSearchList As List(Of PriceBookCommission) = Nothing

    Private mPriceBookCommissionViewList As List(Of PriceBookCommission) = Nothing
    Private mPriceBookID As Integer
    Public Property PriceBookCommissionSearchList() As System.Collections.Generic.List(Of PriceBookCommission) Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.PriceBookCommissionSearchList
        Get
            Return mPriceBookCommissionSearchList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of PriceBookCommission))
            mPriceBookCommissionSearchList = value
        End Set
    End Property

    ''' <summary>
    ''' The old binding is cleared before the columns are rebuilt, and then the new table is bound.
    ''' Because AutoGenerateColumns is off, only the columns just created are shown.
    ''' </summary>
    Public Property PriceBookCommissionViewList() As System.Collections.Generic.List(Of PriceBookCommission) Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.PriceBookCommissionViewList
        Get
            Return mPriceBookCommissionViewList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of PriceBookCommission))
            Me.mPriceBookCommissionViewList = value
            Me.dgvDetails.DataSource = Nothing
            CreateGridColumns(value)
            Me.dgvDetails.DataSource = GenerateGridDataSource(value)
        End Set
    End Property

    Public Property ProductID() As System.Int32 Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.ProductID
        Get
            ' Throws if Product was never set; an empty dictionary gives 0 through the indexer
            ' over the key collection, and the setter stores nothing.
            Return Me.mProduct.Keys(0)
        End Get
        Set(ByVal value As System.Int32)
        End Set
    End Property
    ''' <summary>
    ''' Returns the combo's displayed text, not its selected ID, so the element filter works by
    ''' name; the setter stores nothing.
    ''' </summary>
    Public Property FilterCommissionElementName() As String Implements Calritro.View.PriceBook.IPriceBookCommissionHistoryView.FilterCommissionElementName
        Get
            Return Me.cboCommissionElement.Text
        End Get
        Set(ByVal value As String)

        End Set
    End Property
#End Region
#End Region

End Class
