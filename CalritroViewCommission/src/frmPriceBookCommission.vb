' Shows a price book's commissions as a pivot grid with one row per product and one column per
' distinct commission element name, and offers search, export, import and history actions on it. A
' presenter is created on first use with this form as its view, and it drives loading, searching
' and exporting. It reads the Searched* and header properties through the view interface and
' pushes lists back in. Setting PriceBookCommissionViewList rebuilds the grid columns and binds a
' newly built DataTable. The header label and PriceBookID read the PriceBook, PriceBookCategory
' and Network dictionaries, so these should be assigned before Load runs.
Imports Calritro.View.Common
Imports Calritro.View.PriceBook
Imports Calritro.View.Presenter.PriceBook
Imports Calritro.View.Utility

''' <summary>
''' Implements the view contract; most interface setters only store a value in a field for the
''' presenter to read back, while the Searched* and *ViewList properties go straight to the
''' controls.
''' </summary>
Public Class frmPriceBookCommission
    Inherits frmBase
    Implements IPriceBookCommissionView
 
#Region " local variables "

    ''' <summary>
    ''' Backing field for Presenter; it stays Nothing until the property is first read.
    ''' </summary>
    Private objPresenter As PriceBookCommissionPresenter = Nothing
    ''' <summary>
    ''' The three lookup lists are only stored and returned; the combos are bound separately through
    ''' the *ViewList properties.
    ''' </summary>
    Private mProductCategoryList As List(Of wsUtilityAPI.ReferenceData) = Nothing
    Private mProductDepartmentLookUpList As List(Of wsUtilityAPI.ReferenceData) = Nothing
    Private mConnectionTypeLookUpList As List(Of wsUtilityAPI.ReferenceData) = Nothing
    ''' <summary>
    ''' Handed to the import dialog as its existing data, so the import can compare against it.
    ''' </summary>
    Private mPriceBookCommissionSearchList As List(Of wsPriceBookAPI.PriceBookCommission) = Nothing
    ''' <summary>
    ''' The list last pushed in by the presenter, read back unchanged by GetObjectList rather than
    ''' rebuilt from the grid.
    ''' </summary>
    Private mPriceBookCommissionViewList As List(Of wsPriceBookAPI.PriceBookCommission) = Nothing
    ''' <summary>
    ''' Only the first entry of each dictionary is ever read, through Keys(0) or Values(0).
    ''' </summary>
    Private mPriceBook As Dictionary(Of Integer, String) = Nothing
    Private mPriceBookCategory As Dictionary(Of Integer, String) = Nothing
    Private mNetwork As Dictionary(Of Integer, String) = Nothing
    ''' <summary>
    ''' Initialising to Nothing gives Date.MinValue, which is how Initialize tells that no effective
    ''' date was set.
    ''' </summary>
    Private mEffectiveFrom As Date = Nothing
    ''' <summary>
    ''' The connection type flags are only stored here and are read back by the presenter through
    ''' the interface.
    ''' </summary>
    Private mIsNew As Boolean = False
    Private mIsUpgrade As Boolean = False
    Private mIsMigration As Boolean = False
    Private mIsPrepay As Boolean = False
    ''' <summary>
    ''' Replaced by each GenerateGridDataSource call; it owns the table that the grid is bound to.
    ''' </summary>
    Private mDS As DataSet = Nothing

#End Region

#Region " properties "

    Private Property Presenter() As PriceBookCommissionPresenter
        Get
            ' Passing Me lets the presenter call back into this form through
            ' IPriceBookCommissionView.
            If objPresenter Is Nothing Then objPresenter = New PriceBookCommissionPresenter(Me)
            Return objPresenter
        End Get
        Set(ByVal value As PriceBookCommissionPresenter)
            objPresenter = value
        End Set
    End Property

#End Region

#Region " methods "

    Private Sub Initialize()
        Try
            'init
            Dim tmpSt As String = String.Empty
            ' Fifteen spaces used as the gap between the parts of the header line.
            Dim padding As String = String.Empty.PadLeft(15)

            'display header
            Me.lblHeader.Text = String.Empty

            'pricebook
            If PriceBook IsNot Nothing Then Me.lblPriceBook.Text = Me.PriceBook.Values(0)
            '
            'category
            If PriceBookCategory IsNot Nothing AndAlso Me.PriceBookCategory.Values(0) IsNot Nothing Then
                ' The header label ends up as a single line; ":".PadRight(3) gives a colon and two
                ' spaces, so a category named Retail reads "Category:  Retail".
                tmpSt = mCommon.TranslateText("Category") & ":".PadRight(3) & Me.PriceBookCategory.Values(0).Trim()
            End If

            'effective from
            If Me.EffectiveFrom > Date.MinValue Then
                ' The gap is added only when text is already there, so the header never starts
                ' with fifteen spaces; joining with an empty string just appends the padding.
                If tmpSt.Trim.Length > 0 Then tmpSt = String.Join(padding, tmpSt, String.Empty)
                ' The day is two digits, the month is abbreviated by the current culture and the
                ' year has four digits.
                tmpSt &= mCommon.TranslateText("Effective From") & ":".PadRight(3) & _
                    Me.EffectiveFrom.Date.ToString("dd MMM yyyy")
            End If

            'network
            If Me.Network IsNot Nothing AndAlso Me.Network.Values(0) IsNot Nothing Then
                If tmpSt.Trim.Length > 0 Then tmpSt = String.Join(padding, tmpSt, String.Empty)
                tmpSt &= mCommon.TranslateText("Network") & ":".PadRight(3) & Me.Network.Values(0).Trim()
            End If

            'update header
            Me.lblHeader.Text = tmpSt
        Catch ex As Exception
            ' Errors go up to the caller, whose Catch shows them in a message box.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid columns by hand. It uses the same upper-cased, sorted element names as
    ''' GenerateGridDataSource, so each grid column lines up with a table column of the same name.
    ''' </summary>
    Private Sub CreateGridColumns(ByVal lData As List(Of wsPriceBookAPI.PriceBookCommission))
        Try
            'clear columns
            Me.dgvDetails.Columns.Clear()

            'define default
            Me.dgvDetails.AutoGenerateColumns = False
            ' The grid is read-only with single-cell selection; btnHistory_Click relies on this by
            ' taking the row of the first selected cell.
            Me.dgvDetails.EnableHeadersVisualStyles = False
            Me.dgvDetails.RowHeadersVisible = False
            Me.dgvDetails.MultiSelect = False
            Me.dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            Me.dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            Me.dgvDetails.AllowUserToAddRows = False
            Me.dgvDetails.AllowUserToDeleteRows = False
            Me.dgvDetails.ReadOnly = True
            Me.dgvDetails.AllowUserToResizeRows = False

            'define headers
            With Me.dgvDetails.Columns
                ' btnHistory_Click reads the cells named ProductID and ProductName, so these two
                ' fixed columns must keep those names.
                .Add(mCommon.AddDataGridViewColumn("Product ID", "ProductID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, False, 0, Nothing, False))
                .Add(mCommon.AddDataGridViewColumn("Product", "ProductName", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, True, -1, True, 0, Nothing, False))

                'dynamic headers
                Dim lHeaders As List(Of String) = Nothing

                If lData.FindAll(Function(fa) fa.PriceBookCommissionElementName IsNot Nothing) IsNot Nothing Then
                    ' Names are upper-cased before Distinct, so "Bonus" and "BONUS" share one
                    ' column; the parallel query's output order does not matter because the list
                    ' is sorted next.
                    lHeaders = (From fa As wsPriceBookAPI.PriceBookCommission In lData.FindAll(Function(fa) fa.PriceBookCommissionElementName IsNot Nothing).AsParallel()
                               Select fa.PriceBookCommissionElementName.ToUpper()).Distinct().ToList()
                End If

                'create dynamic columns
                If lHeaders IsNot Nothing AndAlso lHeaders.Count > 0 Then
                    ' Alphabetical sorting keeps the column order the same whatever order the
                    ' service returns the rows in.
                    lHeaders = (From x As String In lHeaders
                        Order By x).ToList()
                    lHeaders.ForEach(Sub(x)
                                         ' Each dynamic column is 100 wide and is named and keyed
                                         ' by the upper-cased element name.
                                         If x IsNot Nothing Then .Add(mCommon.AddDataGridViewColumn(x, x, 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing, False))
                                     End Sub)
                End If
            End With

            'apply grid styling
            mCommon.GridStyling(Me.dgvDetails)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Pivots the flat commission rows into one row per product. Example: (P1,"gross",1.125),
    ''' (P1,"BONUS",5) and (P2,"GROSS",3) give the columns BONUS and GROSS. P1 gets 5 and 1.13, and
    ''' P2 gets N/A and 3. Returns Nothing for a Nothing list. Returns a table with columns but no
    ''' rows when no entry has an element name.
    ''' </summary>
    Public Function GenerateGridDataSource(ByVal lData As List(Of wsPriceBookAPI.PriceBookCommission)) As DataTable
        Try
            'clear
            mDS = New DataSet()

            If lData IsNot Nothing Then
                'init
                Dim lDynamicHeaders As List(Of String) = Nothing
                Dim lProductIDs As List(Of Integer) = Nothing
                Dim oObj As wsPriceBookAPI.PriceBookCommission = Nothing
                ' Translated once and then reused for every missing cell.
                Dim NAText As String = mCommon.TranslateText("N/A")

                'add table
                mDS.Tables.Add("PriceBookCommission")
                ' Dynamic columns are typed String, so a rounded number and the N/A text can share
                ' one column; they then sort as text.
                With mDS.Tables("PriceBookCommission").Columns
                    .Add("ProductID", GetType(Integer))
                    .Add("ProductName", GetType(String))

                    'dynamic headers
                    If lData.FindAll(Function(fa) fa.PriceBookCommissionElementName IsNot Nothing) IsNot Nothing Then
                        ' This builds the same header list as CreateGridColumns; both must stay in
                        ' step, or bound values will have no visible column.
                        lDynamicHeaders = (From fa As wsPriceBookAPI.PriceBookCommission In lData.FindAll(Function(fa) fa.PriceBookCommissionElementName IsNot Nothing)
                                            Select fa.PriceBookCommissionElementName.ToUpper()).Distinct().ToList()
                    End If

                    'create dynamic columns
                    If lDynamicHeaders IsNot Nothing AndAlso lDynamicHeaders.Count > 0 Then
                        lDynamicHeaders = (From x As String In lDynamicHeaders
                            Order By x).ToList()
                        lDynamicHeaders.ForEach(Sub(x)
                                                    If x IsNot Nothing Then .Add(x, GetType(String))
                                                End Sub)
                    End If
                End With

                'product ids
                lProductIDs = (From fa As wsPriceBookAPI.PriceBookCommission In lData
                                Select fa.ProductID).Distinct().ToList()

                'load
                If lProductIDs IsNot Nothing AndAlso lProductIDs.Count > 0 AndAlso _
                    lDynamicHeaders IsNot Nothing AndAlso lDynamicHeaders.Count > 0 Then
                    'assign rows
                    lProductIDs.ForEach(Sub(y)
                                            'assign new row
                                            Dim oRow As DataRow = mDS.Tables("PriceBookCommission").NewRow()

                                            'assign ID
                                            oRow("ProductID") = y

                                            'assign columns
                                            lDynamicHeaders.ForEach(Sub(x)
                                                                        ' Find returns the first match, so if a product has
                                                                        ' two entries with the same element name, only the
                                                                        ' first value is shown.
                                                                        oObj = lData.Find(Function(z As wsPriceBookAPI.PriceBookCommission)
                                                                                                  Return z.ProductID = y AndAlso z.PriceBookCommissionElementName IsNot Nothing AndAlso _
                                                                                                      z.PriceBookCommissionElementName.ToUpper.Equals(x)
                                                                                              End Function)
                                                                        ' ProductName is filled only from a matching entry.
                                                                        ' A product whose entries all lack an element name
                                                                        ' gets a row that is all N/A, with a blank name.
                                                                        If oObj IsNot Nothing Then
                                                                            ' A Nothing product name is stored as an empty
                                                                            ' string, so the ProductName sort does not meet
                                                                            ' nulls from that source.
                                                                            oRow("ProductName") = IIf(oObj.ProductName Is Nothing, String.Empty, oObj.ProductName)
                                                                            ' AwayFromZero makes 1.125 round to 1.13, where the
                                                                            ' default to-even rounding would give 1.12.
                                                                            oRow(x) = Math.Round(oObj.CommissionValue, 2, MidpointRounding.AwayFromZero)
                                                                        Else
                                                                            ' Any element this product has no entry for shows
                                                                            ' the translated N/A text.
                                                                            oRow(x) = NAText
                                                                        End If
                                                                    End Sub)

                                            'add row
                                            mDS.Tables("PriceBookCommission").Rows.Add(oRow)
                                        End Sub)

                    'accept changes
                    mDS.AcceptChanges()

                    'bind table to grid
                    mDS.Tables("PriceBookCommission").DefaultView.Sort = "ProductName"
                End If

                ' The grid binds to the table's DefaultView, so it shows rows sorted by
                ' ProductName whenever rows were loaded.
                Return mDS.Tables("PriceBookCommission")
            End If

            ' With no list, the grid is bound to Nothing and shows no rows.
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored list that was last assigned through PriceBookCommissionViewList.
    ''' </summary>
    Private Function GetObjectList() As List(Of wsPriceBookAPI.PriceBookCommission)
        Try
            Return mPriceBookCommissionViewList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Asks the user for a target file name and returns an empty string on cancel. It runs every
    ''' time ExportFileName is read, so each read opens the dialog.
    ''' </summary>
    Private Function GetExportFileName() As String
        Try
            'init filename
            Dim sFilename As String

            'show dialog
            Dim fileDialog As New SaveFileDialog()
            With fileDialog
                .Title = "Save excel file"
                .Filter = "Excel Files (*.xls;*.xlsx;)|*.xls;*.xlsx;"
                .FilterIndex = 0

                ' The dialog is disposed on both paths, right after FileName is read on OK or
                ' before the empty return otherwise.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    'assign filename
                    sFilename = .FileName

                    'clear
                    .RestoreDirectory = True
                    .Reset()
                    .Dispose()

                    'return filename
                    Return sFilename
                End If
            End With

            fileDialog.Dispose()
            Return String.Empty
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region " control events "

    ''' <summary>
    ''' Closes the form; any error is shown rather than thrown.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Presenter.OnSearch does the search work; the Finally restores the cursor even when it fails.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            'Set  mouse busy
            Me.Cursor = cSession.BusyMousePointer

            'refresh grid
            Me.Presenter.OnSearch()
        Catch ex As Exception
            ' Errors rethrown by the helper methods and setters reached from the presenter end up
            ' in this message box.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Set normal mouse
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' The presenter does the export; reading ExportFileName during it is what opens the save
    ''' dialog.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            'Set  mouse busy
            Me.Cursor = cSession.BusyMousePointer

            'export
            Me.Presenter.OnExportCommission()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Set normal mouse
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            ' Opens the import dialog modally for this price book; it is owned by this form so it
            ' stays on top.
            Using oView As New frmImportFile()
                'define owner, to display as top window always
                oView.Owner = Me

                'pass on this information so when calritro owner is closed, the current form is also be closed automatically
                oView.CalritroOwner = Me

                'set properties
                oView.ImportType = ImportExportTypes.ImportPriceBookCommission
                ' PriceBookID reads PriceBook.Keys(0), so PriceBook must already be set.
                oView.ObjectID = Me.PriceBookID
                ' Hands over the search list, not the list shown in the grid.
                oView.ExistingData = Me.PriceBookCommissionSearchList

                'display for use
                oView.StartPosition = FormStartPosition.CenterScreen
                ' The form is reloaded through the presenter only when the import dialog returns
                ' OK.
                If oView.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    'Set  mouse busy
                    Me.Cursor = cSession.BusyMousePointer

                    'load form
                    Me.Presenter.OnFormLoad()
                End If
                oView.Dispose()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Set normal mouse
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Opens the history of the product in the selected row, passing it as a one-entry dictionary
    ''' of ID and name.
    ''' </summary>
    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            'view details frm
            Using oView As New frmPriceBookCommissionHistory()
                'define owner, to display as top window always
                oView.CalritroOwner = Me
                oView.Owner = Me
                oView.StartPosition = FormStartPosition.CenterParent

                'show commission history
                If Me.dgvDetails.SelectedCells IsNot Nothing AndAlso Me.dgvDetails.SelectedCells.Count > 0 Then
                    ' With MultiSelect off, the first selected cell is the only one, and its row
                    ' gives the product.
                    Dim oID As Object = Me.dgvDetails.Rows(Me.dgvDetails.SelectedCells(0).RowIndex).Cells("ProductID").Value
                    Dim oProductName As Object = Me.dgvDetails.Rows(Me.dgvDetails.SelectedCells(0).RowIndex).Cells("ProductName").Value
                    Dim oItem As New Dictionary(Of Integer, String)
                    ' A blank ProductName cell holds DBNull, whose ToString is an empty string;
                    ' the ID must parse as an Integer.
                    oItem.Add(Integer.Parse(oID.ToString()), oProductName.ToString())

                    'assign object
                    oView.Product = oItem
                    oView.ShowDialog()
                Else
                    ' With no selected cell, a warning is shown instead of the dialog.
                    Me.ValidationMessage = mCommon.TranslateText("Please select a product to view details", String.Empty)
                End If

                'clear
                oView.Dispose()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Initialize builds the header from values assigned before Load; only after that does the
    ''' presenter load the data.
    ''' </summary>
    Private Sub frmPriceBookCommission_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Set  mouse busy
            Me.Cursor = cSession.BusyMousePointer

            'initialisation
            Initialize()

            'load
            Me.Presenter.OnFormLoad()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'Set normal mouse
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

#End Region

#Region " interface methods "

    ''' <summary>
    ''' Shows the form modally or modelessly; the integer start position is cast back to
    ''' FormStartPosition.
    ''' </summary>
    Public Overloads Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = FormStartPosition.CenterScreen) Implements IPriceBookCommissionView.LoadForm
        Me.StartPosition = CType(iFormStartPosition, System.Windows.Forms.FormStartPosition)
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the user answers Yes.
    ''' </summary>
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IPriceBookCommissionView.Confirm
        Return (MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes)
    End Function

    ''' <summary>
    ''' The three message properties differ only in icon: error, information and warning.
    ''' </summary>
    Public WriteOnly Property ErrorMessage() As String Implements IPriceBookCommissionView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements IPriceBookCommissionView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements IPriceBookCommissionView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    ''' <summary>
    ''' Takes the first key of Network, so Network must be set before this is read; the setter does
    ''' nothing.
    ''' </summary>
    Public Property NetworkID As Integer Implements IPriceBookCommissionView.NetworkID
        Get
            Return Me.Network.Keys(0)
        End Get
        Set(ByVal value As Integer)
            'NA
        End Set
    End Property

    ''' <summary>
    ''' Each read opens the save dialog and gives the chosen name, or an empty string on cancel; the
    ''' setter does nothing.
    ''' </summary>
    Public Property ExportFileName As String Implements IPriceBookCommissionView.ExportFileName
        Get
            Return Me.GetExportFileName()
        End Get
        Set(ByVal value As String)
            'NA
        End Set
    End Property

    ''' <summary>
    ''' The name getters below each return the first value of their dictionary, and their setters do
    ''' nothing.
    ''' </summary>
    Public Property NetworkName As String Implements IPriceBookCommissionView.NetworkName
        Get
            Return Me.Network.Values(0)
        End Get
        Set(ByVal value As String)
            'NA
        End Set
    End Property

    Public Property PriceBookCategoryName As String Implements IPriceBookCommissionView.PriceBookCategoryName
        Get
            Return Me.PriceBookCategory.Values(0)
        End Get
        Set(ByVal value As String)
            'NA
        End Set
    End Property

    Public Property PriceBookName As String Implements IPriceBookCommissionView.PriceBookName
        Get
            Return Me.PriceBook.Values(0)
        End Get
        Set(ByVal value As String)
            'NA
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Set before the form is shown; Initialize, PriceBookName and PriceBookID read its first
    ''' entry.
    ''' </summary>
    Public Property PriceBook() As Dictionary(Of Integer, String) Implements IPriceBookCommissionView.PriceBook
        Get
            Return mPriceBook
        End Get
        Set(ByVal value As Dictionary(Of Integer, String))
            mPriceBook = value
        End Set
    End Property

    Public Property PriceBookCategory() As System.Collections.Generic.Dictionary(Of Integer, String) Implements IPriceBookCommissionView.PriceBookCategory
        Get
            Return mPriceBookCategory
        End Get
        Set(ByVal value As System.Collections.Generic.Dictionary(Of Integer, String))
            mPriceBookCategory = value
        End Set
    End Property

    ''' <summary>
    ''' Used for the header line and by NetworkID and NetworkName.
    ''' </summary>
    Public Property Network() As System.Collections.Generic.Dictionary(Of Integer, String) Implements IPriceBookCommissionView.Network
        Get
            Return mNetwork
        End Get
        Set(ByVal value As System.Collections.Generic.Dictionary(Of Integer, String))
            mNetwork = value
        End Set
    End Property

    ''' <summary>
    ''' A value above Date.MinValue adds the effective date to the header.
    ''' </summary>
    Public Property EffectiveFrom() As Date Implements IPriceBookCommissionView.EffectiveFrom
        Get
            Return mEffectiveFrom
        End Get
        Set(ByVal value As Date)
            mEffectiveFrom = value
        End Set
    End Property

    ''' <summary>
    ''' The four connection type flags are plain stored values; nothing on this form sets or reads
    ''' them.
    ''' </summary>
    Public Property IsMigrationConnectionTypeSelected() As Boolean Implements IPriceBookCommissionView.IsMigrationConnectionTypeSelected
        Get
            Return mIsMigration
        End Get
        Set(ByVal value As Boolean)
            mIsMigration = value
        End Set
    End Property

    Public Property IsNewConnectionTypeSelected() As Boolean Implements IPriceBookCommissionView.IsNewConnectionTypeSelected
        Get
            Return mIsNew
        End Get
        Set(ByVal value As Boolean)
            mIsNew = value
        End Set
    End Property

    Public Property IsPrepayConnectionTypeSelected() As Boolean Implements IPriceBookCommissionView.IsPrepayConnectionTypeSelected
        Get
            Return mIsPrepay
        End Get
        Set(ByVal value As Boolean)
            mIsPrepay = value
        End Set
    End Property

    Public Property IsUpgradeConnectionTypeSelected() As Boolean Implements IPriceBookCommissionView.IsUpgradeConnectionTypeSelected
        Get
            Return mIsUpgrade
        End Get
        Set(ByVal value As Boolean)
            mIsUpgrade = value
        End Set
    End Property

    ''' <summary>
    ''' Bound directly to the checkbox, so the presenter reads and sets the on-screen state.
    ''' </summary>
    Public Property SearchedIsOnlyActive() As Boolean Implements IPriceBookCommissionView.SearchedIsOnlyActive
        Get
            Return Me.chkOnlyActive.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.chkOnlyActive.Checked = value
        End Set
    End Property

    Public Property ConnectionTypeLookUpList() As List(Of wsUtilityAPI.ReferenceData) Implements IPriceBookCommissionView.ConnectionTypeLookUpList
        Get
            Return mConnectionTypeLookUpList
        End Get
        Set(ByVal value As List(Of wsUtilityAPI.ReferenceData))
            mConnectionTypeLookUpList = value
        End Set
    End Property

    Public Property ProductCategoryLookUpList() As List(Of wsUtilityAPI.ReferenceData) Implements IPriceBookCommissionView.ProductCategoryLookUpList
        Get
            Return mProductCategoryList
        End Get
        Set(ByVal value As List(Of wsUtilityAPI.ReferenceData))
            mProductCategoryList = value
        End Set
    End Property

    Public Property ProductDepartmentLookUpList() As List(Of wsUtilityAPI.ReferenceData) Implements IPriceBookCommissionView.ProductDepartmentLookUpList
        Get
            Return mProductDepartmentLookUpList
        End Get
        Set(ByVal value As List(Of wsUtilityAPI.ReferenceData))
            mProductDepartmentLookUpList = value
        End Set
    End Property

    Public Property ConnectionTypeViewList() As List(Of wsUtilityAPI.ReferenceData) Implements IPriceBookCommissionView.ConnectionTypeViewList
        Get
            ' The getter casts the combo's DataSource back to a list, so it holds only what the
            ' setter assigned.
            Return DirectCast(Me.cboConnectionType.DataSource, List(Of wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As List(Of wsUtilityAPI.ReferenceData))
            ' The ReferenceData items must expose ID and Name, which are used as value and display
            ' members.
            Me.cboConnectionType.DataSource = value
            Me.cboConnectionType.ValueMember = "ID"
            Me.cboConnectionType.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductCategoryViewList() As List(Of wsUtilityAPI.ReferenceData) Implements IPriceBookCommissionView.ProductCategoryViewList
        Get
            Return DirectCast(Me.cboProductCategory.DataSource, List(Of wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As List(Of wsUtilityAPI.ReferenceData))
            ' The category list can be reassigned when the department changes, through the
            ' presenter's filter call.
            Me.cboProductCategory.DataSource = value
            Me.cboProductCategory.ValueMember = "ID"
            Me.cboProductCategory.DisplayMember = "Name"
        End Set
    End Property

    Public Property ProductDepartmentViewList() As List(Of wsUtilityAPI.ReferenceData) Implements IPriceBookCommissionView.ProductDepartmentViewList
        Get
            Return DirectCast(Me.cboProductDepartment.DataSource, List(Of wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal value As List(Of wsUtilityAPI.ReferenceData))
            Me.cboProductDepartment.DataSource = value
            Me.cboProductDepartment.ValueMember = "ID"
            Me.cboProductDepartment.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Setting this property redraws the grid. The getter returns the stored list, not the grid's
    ''' table.
    ''' </summary>
    Public Property PriceBookCommissionViewList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBookCommission) Implements IPriceBookCommissionView.PriceBookCommissionViewList
        Get
            Return GetObjectList()
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBookCommission))
            'assign list
            Me.mPriceBookCommissionViewList = value

            'clear binding source
            Me.dgvDetails.DataSource = Nothing

            'create columns 
            CreateGridColumns(value)

            'load
            Me.dgvDetails.DataSource = GenerateGridDataSource(value)
        End Set
    End Property

    ''' <summary>
    ''' Reads the first key of PriceBook; the setter does nothing.
    ''' </summary>
    Public Property PriceBookID() As Integer Implements IPriceBookCommissionView.PriceBookID
        Get
            Return Me.PriceBook.Keys(0)
        End Get
        Set(ByVal value As Integer)
            'NA
        End Set
    End Property

    ''' <summary>
    ''' Kept only to pass on to the import dialog as its existing data.
    ''' </summary>
    Public Property PriceBookCommissionSearchList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBookCommission) Implements IPriceBookCommissionView.PriceBookCommissionSearchList
        Get
            Return mPriceBookCommissionSearchList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBookCommission))
            mPriceBookCommissionSearchList = value
        End Set
    End Property

    Public Property SearchedConnectionTypeID() As Integer Implements IPriceBookCommissionView.SearchedConnectionTypeID
        Get
            ' When nothing is selected, SelectedValue is Nothing and CType gives 0.
            Return CType(cboConnectionType.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)
            cboConnectionType.SelectedValue = value
        End Set
    End Property

    Public Property SearchedProductCategoryID() As Integer Implements IPriceBookCommissionView.SearchedProductCategoryID
        Get
            ' Same rule as above: no selection reads as 0.
            Return CType(cboProductCategory.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)
            cboProductCategory.SelectedValue = value
        End Set
    End Property

    Public Property SearchedProductDepartmentID() As Integer Implements IPriceBookCommissionView.SearchedProductDepartmentID
        Get
            ' Same rule as above: no selection reads as 0.
            Return CType(cboProductDepartment.SelectedValue, Integer)
        End Get
        Set(ByVal value As Integer)
            cboProductDepartment.SelectedValue = value
        End Set
    End Property

    ''' <summary>
    ''' Free-text product filter, read straight from the text box.
    ''' </summary>
    Public Property SearchedProductName() As String Implements IPriceBookCommissionView.SearchedProductName
        Get
            Return txtProduct.Text
        End Get
        Set(ByVal value As String)
            txtProduct.Text = value
        End Set
    End Property

    ''' <summary>
    ''' A department change makes the presenter reload the category filter for it; assigning the
    ''' department DataSource can also raise this event. Errors are rethrown here rather than shown.
    ''' </summary>
    Private Sub cboProductDepartment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProductDepartment.SelectedIndexChanged
        Try
            Me.Presenter.LoadPriceBookProductCategoryFiltersByDepartment()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
