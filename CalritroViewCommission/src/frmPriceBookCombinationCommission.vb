' Shows a price book's commission values as a read-only grid, with one row per tariff and handset
' pairing and one column per commission element, and serves as the view for
' PriceBookCombinationCommissionPresenter. On load, a header is built from the PriceBook,
' PriceBookCategory, Network and EffectiveFrom values, the search filters are reset, and then the
' presenter is asked to load data. The search, export and import buttons also hand their work to
' the presenter, and results come back through the PriceBookCombinationCommissionViewList setter,
' which rebuilds the grid columns first and then the bound DataTable. The filter properties read
' and write controls directly. The price book and network identity properties read the first entry
' of their dictionaries, and the message properties show message boxes.
Imports System.Collections.Concurrent
Imports Calritro.View.PriceBook
Imports Calritro.View.Presenter.PriceBook
Imports Calritro.View.Common
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.Common.wsUtilityAPI

Public Class frmPriceBookCombinationCommission
    Inherits Calritro.View.Common.frmBase
    Implements IPriceBookCombinationCommissionView

#Region "Private Variables and Properties"

    ''' <summary>
    ''' Backing field for Presenter. It stays Nothing until the getter first runs, unless a
    ''' presenter is assigned through the setter.
    ''' </summary>
    Private objPresenter As PriceBookCombinationCommissionPresenter = Nothing
    Private Property Presenter() As PriceBookCombinationCommissionPresenter
        Get
            ' The presenter is created lazily on first use and receives this form as its view.
            ' Every later read returns the same instance.
            If objPresenter Is Nothing Then
                objPresenter = New PriceBookCombinationCommissionPresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal value As PriceBookCombinationCommissionPresenter)
            objPresenter = value
        End Set
    End Property

#End Region

#Region "Form"

#Region "Private Methods and Function "

    ''' <summary>
    ''' Builds the header label from whichever context values are present, then puts the filters
    ''' back to their defaults. For example, category "Gold", network "Net" and no effective date
    ''' give the translated Category label, ":  Gold", fifteen spaces, then the translated Network
    ''' label and ":  Net".
    ''' </summary>
    Private Sub Initialize()
        Try
            Dim s As String = String.Empty
            ' Fifteen spaces used as the gap between header sections.
            Dim sRP As String = String.Empty.PadLeft(15)
            lblHeader.Text = String.Empty

            ' The price book label shows the first value of the PriceBook dictionary. Nothing is
            ' written when the dictionary is unset.
            If Not PriceBook Is Nothing Then
                lblPriceBook.Text = PriceBook.Values.ElementAtOrDefault(0)
            End If

            ' The category section is added only when the dictionary exists and its first value is
            ' not Nothing.
            If Not PriceBookCategory Is Nothing AndAlso Not PriceBookCategory.Values.ElementAtOrDefault(0) Is Nothing = True Then
                ' ":".PadRight(3) yields a colon followed by two spaces, which separates each
                ' translated label from its value.
                s = mCommon.TranslateText("Category", "") & ":".PadRight(3) _
                    & PriceBookCategory.Values.ElementAtOrDefault(0).Trim
            End If

            ' Date.MinValue, the default for an unset Date, means no effective date, so that
            ' section is skipped.
            If EffectiveFrom > Date.MinValue Then
                ' Joining s with an empty string appends the fifteen-space gap, so a separator
                ' appears only between sections and never in front of the first.
                If s.Trim.Length > 0 Then s = String.Join(sRP, New String() {s, String.Empty})
                s = s & mCommon.TranslateText("Effective From", "") & ":".PadRight(3) & EffectiveFrom.Date.ToString("dd MMM yyyy")
            End If

            If Not Network Is Nothing AndAlso Not Network.Values.ElementAtOrDefault(0) Is Nothing = True Then
                If s.Trim.Length > 0 Then s = String.Join(sRP, New String() {s, String.Empty})
                s = s & mCommon.TranslateText("Network", "") & ":".PadRight(3) _
                    & Network.Values.ElementAtOrDefault(0).Trim
            End If

            lblHeader.Text = s
            ' Filters are reset only after the header is built, so the load handler can call the
            ' presenter with default filter values.
            Reset()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Restores the default filter state: empty name boxes, tariff-then-handset ordering and
    ''' only-active ticked. Both the current and the previous only-active values become True, so
    ''' they agree right after a reset.
    ''' </summary>
    Private Sub Reset()
        Try
            txtHandsetName.Text = String.Empty
            txtTariffName.Text = String.Empty
            rbTariffHandset.Checked = True
            chkOnlyActive.Checked = True
            SearchedIsOnlyActive = True
            PreviousSearchedIsOnlyActive = True
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Opens a Save dialog limited to .xls and .xlsx names and returns the chosen path, or an empty
    ''' string on cancel. The dialog is disposed on both paths.
    ''' </summary>
    Private Function GetExportFileName() As String
        Try
            Dim SFWin As New SaveFileDialog
            With SFWin
                .Title = "Save excel file"
                .Filter = "Excel Files (*.xls;*.xlsx;)|*.xls;*.xlsx;"
                .FilterIndex = 0
                If .ShowDialog() = DialogResult.OK Then
                    Dim filename As String = .FileName
                    .RestoreDirectory = True
                    .Reset()
                    .Dispose()
                    Return filename
                Else
                    .Dispose()
                    Return String.Empty
                End If
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the list last assigned through the PriceBookCombinationCommissionViewList setter, or
    ''' Nothing before the first assignment.
    ''' </summary>
    Private Function GetObjectList() As List(Of PriceBookCommission)
        Try
            Return mPriceBookCombinationCommissionViewList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the grid's columns for the given data and makes the grid read-only with single-cell
    ''' selection. Each column's data property name must match a column name that
    ''' GenerateGridDataSource creates, so both methods have to change together.
    ''' </summary>
    Private Sub CreateGridColumns(ByVal lData As List(Of PriceBookCommission))
        Try
            dgvDetails.Columns.Clear()
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.RowHeadersVisible = False
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.ReadOnly = True
            dgvDetails.AllowUserToResizeRows = False

            With dgvDetails.Columns
                ' The two ID columns are added with width 0. They carry the row's product and
                ' handset keys from the DataTable.
                .Add(mCommon.AddDataGridViewColumn("Product ID", "ProductID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.GC_TXT, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, False, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("Handset Product ID", "HandsetProductID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.GC_TXT, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, False, 0, Nothing, False))
                ' The radio button decides whether the Tariff or the Handset column comes first.
                ' GenerateGridDataSource sorts rows in the same order.
                If rbTariffHandset.Checked = True Then
                    .Add(mCommon.AddDataGridViewColumn("Tariff", "ProductName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.GC_TXT, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Handset", "HandsetName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.GC_TXT, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))
                Else
                    .Add(mCommon.AddDataGridViewColumn("Handset", "HandsetName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.GC_TXT, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))
                    .Add(mCommon.AddDataGridViewColumn("Tariff", "ProductName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.GC_TXT, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))
                End If

                Dim lstString As List(Of String) = Nothing
                ' Element names are collected in upper case and de-duplicated, so "Bonus" and
                ' "bonus" share one column. Items whose element name is Nothing add no column.
                If lData.FindAll(Function(fa) Not fa.PriceBookCommissionElementName Is Nothing) IsNot Nothing Then
                    lstString = lData _
                                .FindAll(Function(fa) Not fa.PriceBookCommissionElementName Is Nothing) _
                                .Select(Function(s) s.PriceBookCommissionElementName.ToUpper).Distinct.ToList
                End If

                If Not lstString Is Nothing AndAlso lstString.Count > 0 Then
                    ' The element columns are sorted by name. For example, "bonus", "Bonus" and
                    ' "Base" give the columns BASE and BONUS, in that order.
                    lstString = lstString.OrderBy(Function(x) x).ToList
                    lstString.ForEach(Sub(x) If Not x Is Nothing Then .Add(mCommon.AddDataGridViewColumn(x, x, 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.GC_TXT, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False)))
                End If
            End With

            ' Shared styling is applied last, after all columns exist.
            mCommon.GridStyling(dgvDetails)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Holds the DataSet behind the grid. Each call to GenerateGridDataSource replaces it.
    ''' </summary>
    Private mDS As DataSet = Nothing
    ''' <summary>
    ''' Pivots the flat commission list into a DataTable with one row per product and handset pair
    ''' and one column per element. It returns Nothing for a Nothing list. If no product IDs or no
    ''' element names are found, it returns a table that has columns but no rows.
    ''' </summary>
    Public Function GenerateGridDataSource(ByVal lData As List(Of PriceBookCommission)) As DataTable
        Try
            mDS = New DataSet
            If Not lData Is Nothing Then
                Dim lstString As List(Of String) = Nothing
                Dim lProductID As List(Of Integer) = Nothing
                Dim lstCommission As List(Of PriceBookCommission) = Nothing
                Dim lHandsetProductID As List(Of Integer) = Nothing
                Dim lPriceBookCommission As PriceBookCommission = Nothing
                ' The translated N/A text fills any element cell that has no matching commission
                ' item.
                Dim strNA As String = mCommon.TranslateText("N/A", "")

                mDS.Tables.Add("PriceBookCommission")
                With mDS.Tables("PriceBookCommission").Columns
                    .Add("ProductID", GetType(Integer))
                    .Add("HandsetProductID", GetType(Integer))
                    .Add("ProductName", GetType(String))
                    .Add("HandsetName", GetType(String))

                    ' The element columns are built with the same upper-case, distinct and sorted
                    ' rule as CreateGridColumns, so the column names line up with the grid's data
                    ' property names.
                    Dim lstPriceBookCommission As List(Of PriceBookCommission) = lData.FindAll(Function(fa) Not fa.PriceBookCommissionElementName Is Nothing)
                    If Not lstPriceBookCommission Is Nothing Then
                        lstString = lstPriceBookCommission.AsParallel _
                                    .Select(Function(s) s.PriceBookCommissionElementName.ToUpper).Distinct.ToList
                    End If

                    If Not lstString Is Nothing AndAlso lstString.Count > 0 Then
                        lstString = lstString.OrderBy(Function(x) x).ToList
                        lstString.ForEach(Sub(x) If Not x Is Nothing Then .Add(x, GetType(String)))
                    End If
                End With

                ' Distinct product IDs drive the outer loop. Each product can produce several
                ' rows, one per handset.
                lProductID = lData.AsParallel.Select(Function(s) s.ProductID).Distinct.ToList

                Dim locker As New Object
                If Not lProductID Is Nothing AndAlso lProductID.Count > 0 AndAlso Not lstString Is Nothing AndAlso lstString.Count > 0 Then
                    Dim dr As DataRow = Nothing
                    Dim iCnt As Integer = 0

                    ' lDR holds rows created in advance on this thread, and rDR collects the
                    ' finished rows that will be added to the table.
                    Dim lDR As New ConcurrentBag(Of DataRow)
                    Dim rDR As New ConcurrentBag(Of DataRow)

                    ' One spare row is created per product. When the bag runs out, a new row is
                    ' created inside the loop instead.
                    For iCnt = 1 To lProductID.Count
                        lDR.Add(mDS.Tables("PriceBookCommission").NewRow)
                    Next

                    ' Products are processed in parallel. Only handset IDs greater than zero are
                    ' used, so items without a handset produce no row.
                    Parallel.ForEach(lProductID, Sub(x)
                        Dim lstProductCommission As List(Of PriceBookCommission) = lData.FindAll(Function(fh) fh.ProductID = x And fh.HandsetProductID > 0)
                        If Not lstProductCommission Is Nothing Then
                            lstProductCommission.AsParallel.Select(Function(fh) fh.HandsetProductID).Distinct.ToList.ForEach(Sub(hfe)
                                Dim dRow As DataRow = Nothing
                                ' All filling of a single row happens inside this lock, so only
                                ' one product and handset pair is worked on at a time.
                                SyncLock locker
                                If Not lDR.TryTake(dRow) Then
                                    SyncLock locker
                                        dRow = mDS.Tables("PriceBookCommission").NewRow
                                    End SyncLock
                                End If

                                dRow("ProductID") = x
                                dRow("HandsetProductID") = hfe
                                Dim strProductName As String = String.Empty
                                Dim strHandsetName As String = String.Empty
                                Dim iValue As Integer = 0
                                Dim lPriceBookCombinationCommissionViewItem As PriceBookCommission = Nothing

                                ' Each element column is filled from the first item that matches
                                ' the product, the handset and the upper-cased element name. For
                                ' example, product 7 with handset 3, an item "Base" worth 12.125
                                ' and no BONUS item gives BASE 12.13 and BONUS N/A.
                                lstString.ForEach(Sub(y)
                                    lPriceBookCombinationCommissionViewItem = lData.Find(Function(z) z.ProductID = x AndAlso z.HandsetProductID = hfe AndAlso Not z.PriceBookCommissionElementName Is Nothing AndAlso z.PriceBookCommissionElementName.ToUpper.Equals(y))
                                    If Not lPriceBookCombinationCommissionViewItem Is Nothing Then
                                        ' The product and handset names are taken from whichever
                                        ' item matched. When several elements match, the names
                                        ' come from the last one in column order.
                                        strProductName = IIf(lPriceBookCombinationCommissionViewItem.ProductName Is Nothing, String.Empty, lPriceBookCombinationCommissionViewItem.ProductName)
                                        strHandsetName = IIf(lPriceBookCombinationCommissionViewItem.HandsetName Is Nothing, String.Empty, lPriceBookCombinationCommissionViewItem.HandsetName)
                                        dRow("ProductName") = strProductName
                                        dRow("HandsetName") = strHandsetName
                                        ' Values are rounded to two decimals with midpoint values
                                        ' rounded away from zero, so 12.125 becomes 12.13 and not
                                        ' 12.12.
                                        dRow(y) = Math.Round(lPriceBookCombinationCommissionViewItem.CommissionValue, 2, MidpointRounding.AwayFromZero)
                                    Else
                                        dRow(y) = strNA
                                    End If
                                End Sub)

                                ' A row is kept only if at least one element matched with a
                                ' non-empty product or handset name. Rows where every cell is N/A
                                ' are dropped.
                                If Not String.IsNullOrEmpty(strProductName) OrElse Not String.IsNullOrEmpty(strHandsetName) Then
                                    rDR.Add(dRow)
                                End If
                                End SyncLock
                            End Sub)
                        End If
                    End Sub)

                    ' Finished rows are added to the table only after the parallel loop completes,
                    ' on the calling thread. Rows left unused in lDR are never added.
                    While rDR.TryTake(dr)
                        mDS.Tables("PriceBookCommission").Rows.Add(dr)
                    End While

                    ' Marks all added rows as unchanged.
                    mDS.AcceptChanges()

                    ' The bag gives rows back in no fixed order, so the default view's sort sets
                    ' the order shown. It follows the same radio button as the column order.
                    If rbTariffHandset.Checked = True Then
                        mDS.Tables("PriceBookCommission").DefaultView.Sort = "ProductName, HandsetName"
                    Else
                        mDS.Tables("PriceBookCommission").DefaultView.Sort = "HandsetName, ProductName"
                    End If
                End If
                Return mDS.Tables("PriceBookCommission")
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Closes the form. Any error is shown in a message box.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the busy cursor while the presenter runs the search. Errors become a message box, and
    ''' the cursor is restored in Finally on every path.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            Presenter.OnSearch()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Hands the export to the presenter, with the same busy-cursor and error handling as search.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            Presenter.OnExportCommission()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Opens the import dialog modally for this price book, passing the current search list as the
    ''' existing data.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            Using SFWin As New Utility.frmImportFile
            With SFWin
                .Owner = Me
                .CalritroOwner = Me
                .ImportType = ImportExportTypes.PriceBookCombinationCommission
                .ObjectID = PriceBookID
                .ExistingData = PriceBookCombinationCommissionSearchList
                .StartPosition = FormStartPosition.CenterScreen
                ' After a confirmed import, the filters are reset and the presenter reloads,
                ' matching the initial form load. A cancelled import leaves the grid as it was.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.Cursor = cSession.BusyMousePointer
                    Reset()
                    Presenter.OnFormLoad()
                End If
                .Dispose()
            End With
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Initialize runs before OnFormLoad, so the header and default filters are in place before the
    ''' presenter loads data. The context dictionaries must be assigned before the form loads.
    ''' </summary>
    Private Sub frmPriceBookCombinationCommission_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = cSession.BusyMousePointer
            Initialize()
            Presenter.OnFormLoad()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Shows the form modally or modelessly. The integer is assigned to the StartPosition enum,
    ''' where the default value 1 is CenterScreen.
    ''' </summary>
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements IBaseView.LoadForm
        Me.StartPosition = iFormStartPosition
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub

    ''' <summary>
    ''' Asks a Yes/No question and returns True only when Yes is chosen.
    ''' </summary>
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IMessages.Confirm
        Dim question As DialogResult = MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Return question = System.Windows.Forms.DialogResult.Yes
    End Function

    ''' <summary>
    ''' Setting the value shows it at once in an error message box. The property stores nothing and
    ''' cannot be read.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements IMessages.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    ''' <summary>
    ''' Setting the value shows it at once in an information message box.
    ''' </summary>
    Public WriteOnly Property ShowMessage() As String Implements IMessages.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    ''' <summary>
    ''' Setting the value shows it at once in a warning message box.
    ''' </summary>
    Public WriteOnly Property ValidationMessage() As String Implements IMessages.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    ''' <summary>
    ''' Only the first entry is used. Its key is read by PriceBookID, and its value by PriceBookName
    ''' and the header label.
    ''' </summary>
    Public Property PriceBook As System.Collections.Generic.Dictionary(Of Integer, String) Implements IPriceBookCombinationCommissionView.PriceBook

    ''' <summary>
    ''' Only the first value is used, by the header and by PriceBookCategoryName.
    ''' </summary>
    Public Property PriceBookCategory As System.Collections.Generic.Dictionary(Of Integer, String) Implements IPriceBookCombinationCommissionView.PriceBookCategory

    ''' <summary>
    ''' Only the first entry is used, by NetworkID, NetworkName and the header.
    ''' </summary>
    Public Property Network As System.Collections.Generic.Dictionary(Of Integer, String) Implements IPriceBookCombinationCommissionView.Network

    ''' <summary>
    ''' Date.MinValue leaves the effective-date section out of the header.
    ''' </summary>
    Public Property EffectiveFrom() As Date Implements IPriceBookCombinationCommissionView.EffectiveFrom

    Public Property IsMigrationConnectionTypeSelected() As Boolean Implements IPriceBookCombinationCommissionView.IsMigrationConnectionTypeSelected

    Public Property IsNewConnectionTypeSelected() As Boolean Implements IPriceBookCombinationCommissionView.IsNewConnectionTypeSelected

    Public Property IsPrepayConnectionTypeSelected() As Boolean Implements IPriceBookCombinationCommissionView.IsPrepayConnectionTypeSelected

    Public Property IsUpgradeConnectionTypeSelected() As Boolean Implements IPriceBookCombinationCommissionView.IsUpgradeConnectionTypeSelected

    ''' <summary>
    ''' Wraps the only-active checkbox directly, so reading it gives the box's current state.
    ''' </summary>
    Public Property SearchedIsOnlyActive() As Boolean Implements IPriceBookCombinationCommissionView.SearchedIsOnlyActive
        Get
            Return chkOnlyActive.Checked
        End Get
        Set(ByVal value As Boolean)
            chkOnlyActive.Checked = value
        End Set
    End Property

    Private mConnectionTypeLookUpList As List(Of ReferenceData) = Nothing
    ''' <summary>
    ''' Stored in a field only. It is not bound to any control on this form.
    ''' </summary>
    Public Property ConnectionTypeLookUpList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookCombinationCommissionView.ConnectionTypeLookUpList
        Get
            Return mConnectionTypeLookUpList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            mConnectionTypeLookUpList = value
        End Set
    End Property

    ''' <summary>
    ''' Binds the connection type combo, with ID as the selected value and Name as the shown text.
    ''' The getter returns whatever the combo is bound to.
    ''' </summary>
    Public Property ConnectionTypeViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookCombinationCommissionView.ConnectionTypeViewList
        Get
            Return cboConnectionType.DataSource
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboConnectionType.DataSource = value
            cboConnectionType.ValueMember = "ID"
            cboConnectionType.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Each read opens the Save dialog and returns the chosen path, or an empty string on cancel.
    ''' Assignments are ignored.
    ''' </summary>
    Public Property ExportFileName() As String Implements IPriceBookCombinationCommissionView.ExportFileName
        Get
            Return GetExportFileName()
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Binds the handset category combo using the same ID and Name members.
    ''' </summary>
    Public Property HandsetCategoryViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookCombinationCommissionView.HandsetCategoryViewList
        Get
            Return cboHandsetCategory.DataSource
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboHandsetCategory.DataSource = value
            cboHandsetCategory.ValueMember = "ID"
            cboHandsetCategory.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Returns the first key of Network, or 0 when the dictionary is empty. Assignments are
    ''' ignored, and Network must be set before this is read.
    ''' </summary>
    Public Property NetworkID() As Integer Implements IPriceBookCombinationCommissionView.NetworkID
        Get
            Return Network.Keys.ElementAtOrDefault(0)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Returns the first value of Network. Assignments are ignored.
    ''' </summary>
    Public Property NetworkName() As String Implements IPriceBookCombinationCommissionView.NetworkName
        Get
            Return Network.Values.ElementAtOrDefault(0)
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Returns the first value of PriceBookCategory. Assignments are ignored.
    ''' </summary>
    Public Property PriceBookCategoryName() As String Implements IPriceBookCombinationCommissionView.PriceBookCategoryName
        Get
            Return PriceBookCategory.Values.ElementAtOrDefault(0)
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Private mPriceBookCombinationCommissionSearchList As List(Of PriceBookCommission) = Nothing
    ''' <summary>
    ''' Stored in a field. The import handler passes it to the import dialog as the existing data.
    ''' </summary>
    Public Property PriceBookCombinationCommissionSearchList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBookCommission) Implements IPriceBookCombinationCommissionView.PriceBookCombinationCommissionSearchList
        Get
            Return mPriceBookCombinationCommissionSearchList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBookCommission))
            mPriceBookCombinationCommissionSearchList = value
        End Set
    End Property

    Private mPriceBookCombinationCommissionViewList As List(Of PriceBookCommission) = Nothing
    ''' <summary>
    ''' The setter stores the list and then rebuilds the grid in a fixed order.
    ''' </summary>
    Public Property PriceBookCombinationCommissionViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBookCommission) Implements IPriceBookCombinationCommissionView.PriceBookCombinationCommissionViewList
        Get
            Return GetObjectList()
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBookCommission))
            mPriceBookCombinationCommissionViewList = value
            ' The grid is unbound before its columns are cleared and rebuilt, then bound to the
            ' new table. The columns must exist before binding because AutoGenerateColumns is off.
            dgvDetails.DataSource = Nothing
            CreateGridColumns(value)
            dgvDetails.DataSource = GenerateGridDataSource(value)
        End Set
    End Property

    ''' <summary>
    ''' Returns the first key of PriceBook, or 0 when it is empty. This value is the object ID for
    ''' imports, and assignments are ignored.
    ''' </summary>
    Public Property PriceBookID() As Integer Implements IPriceBookCombinationCommissionView.PriceBookID
        Get
            Return Me.PriceBook.Keys.ElementAtOrDefault(0)
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Returns the first value of PriceBook. Assignments are ignored.
    ''' </summary>
    Public Property PriceBookName() As String Implements IPriceBookCombinationCommissionView.PriceBookName
        Get
            Return Me.PriceBook.Values.ElementAtOrDefault(0)
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Private mProductCategoryList As List(Of ReferenceData) = Nothing
    ''' <summary>
    ''' Kept in a field only. It does not bind any control here.
    ''' </summary>
    Public Property ProductCategoryLookUpList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookCombinationCommissionView.ProductCategoryLookUpList
        Get
            Return mProductCategoryList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            mProductCategoryList = value
        End Set
    End Property


    ''' <summary>
    ''' Reads and writes the handset name text box directly. Reset clears it.
    ''' </summary>
    Public Property SearchedHandsetName() As String Implements IPriceBookCombinationCommissionView.SearchedHandsetName
        Get
            Return txtHandsetName.Text
        End Get
        Set(ByVal value As String)
            txtHandsetName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the tariff name text box directly.
    ''' </summary>
    Public Property SearchedTariffName() As String Implements IPriceBookCombinationCommissionView.SearchedTariffName
        Get
            Return txtTariffName.Text
        End Get
        Set(ByVal value As String)
            txtTariffName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Binds the tariff category combo using the ID and Name members.
    ''' </summary>
    Public Property TariffCategoryViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookCombinationCommissionView.TariffCategoryViewList
        Get
            Return cboTariffCategory.DataSource
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboTariffCategory.DataSource = value
            cboTariffCategory.ValueMember = "ID"
            cboTariffCategory.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Holds the only-active value that PreviousSearchedIsOnlyActive exposes. Reset sets it to
    ''' True.
    ''' </summary>
    Private mPreviousSearchedIsOnlyActive As Boolean = Nothing
    Public Property PreviousSearchedIsOnlyActive() As Boolean Implements IPriceBookCombinationCommissionView.PreviousSearchedIsOnlyActive
        Get
            Return mPreviousSearchedIsOnlyActive
        End Get
        Set(ByVal value As Boolean)
            mPreviousSearchedIsOnlyActive = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the combo's selected value converted to Integer. Any exception thrown while setting
    ''' the value is discarded, which leaves the selection unchanged.
    ''' </summary>
    Public Property SearchedHandsetCategoryID() As Integer Implements IPriceBookCombinationCommissionView.SearchedHandsetCategoryID
        Get
            Return cboHandsetCategory.SelectedValue
        End Get
        Set(ByVal value As Integer)
            Try
                cboHandsetCategory.SelectedValue = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the tariff category combo: the selected value is read as Integer, and
    ''' errors on assignment are discarded.
    ''' </summary>
    Public Property SearchedTariffCategoryID() As Integer Implements IPriceBookCombinationCommissionView.SearchedTariffCategoryID
        Get
            Return cboTariffCategory.SelectedValue
        End Get
        Set(ByVal value As Integer)
            Try
                cboTariffCategory.SelectedValue = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the connection type combo.
    ''' </summary>
    Public Property SearchedConnectionTypeID() As Integer Implements IPriceBookCombinationCommissionView.SearchedConnectionTypeID
        Get
            Return cboConnectionType.SelectedValue
        End Get
        Set(ByVal value As Integer)
            Try
                cboConnectionType.SelectedValue = value
            Catch ex As Exception
            End Try
        End Set
    End Property

End Class
