' Lets the user search blind stock takes by site, date range and status, list the matches in
' dgvDetails and pick one. Load builds the grid columns, fills both combo boxes with an "All" row
' at the top and, in alert mode, locks the status combo and searches at once. SearchFunction
' validates the criteria, calls oWS.BlindStockTakeSearch, keeps the result in dsBlindStockTake and
' hands it to BindSearchResult for display. On select, the chosen ID either goes back to the
' owning frmBlindStockTake, which then closes this form, or, in alert mode, opens a new stock-take
' screen and refreshes the list. IsAlert must be set before the form loads, because Load,
' BindSearchResult and btnSelect_Click all branch on it.
Imports Calritro.View.Common

Public Class frmBlindStockTakeSearch

#Region "Global Variables"
    ''' <summary>
    ''' Holds the latest search result; it is replaced on every search and read by BindSearchResult
    ''' and, through the grid binding, by btnSelect_Click.
    ''' </summary>
    Private dsBlindStockTake As DataSet
    ''' <summary>
    ''' Alert mode: status filtering is done in code rather than by the combo, the search runs on
    ''' load, and selection opens a new screen instead of returning to the owner.
    ''' </summary>
    Private bIsAlert As Boolean = False
#End Region

#Region "Public Properties To set and return values"
    ''' <summary>
    ''' Set this before Show, since the Load handler reads it only once to decide whether to search
    ''' immediately.
    ''' </summary>
    Public Property IsAlert() As Boolean
        Get
            Return bIsAlert
        End Get
        Set(ByVal Value As Boolean)
            bIsAlert = Value
        End Set
    End Property

#End Region

#Region "Functions and Subs"

    ''' function    : LoadLookUPs
    ''' Purpose     : To load all combobox/autocomplete controls with the data
    ''' Parameters  : none
    ''' Returns     : none
    ''' ======================================================================================
    ''' Change Log
    ''' 08/12/06
    private Sub LoadLookUPs()
        Try
            Dim dsSearchCriteria As DataSet
            Dim dr As DataRow

            ' Site list for the current dealer; the extra row added below gives "All" the value 0.
            dsSearchCriteria = oWS.SiteList(0, cSession.DealerCode)

            'insert "ALL" at the start of the dataset
            'populate cmbSiteName
            dr = dsSearchCriteria.Tables(0).NewRow()
            dr("SiteID") = 0
            dr("Name") = mCommon.TranslateText("<< All >>", "")
            ' Inserting at index 0 makes "All" the first and default entry, so an untouched combo
            ' sends 0 for the site to the search.
            dsSearchCriteria.Tables(0).Rows.InsertAt(dr, 0)
            With cmbSite
                .DataSource = dsSearchCriteria.Tables(0)
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With

            ' The variables are cleared only so they can be reused for the status list; the bound
            ' table stays alive through cmbSite.DataSource.
            dsSearchCriteria = Nothing
            dr = Nothing

            ' Same pattern as the site list: a StockTakeStatusID of 0 means no status filter in
            ' SearchFunction.
            dsSearchCriteria = oWS.StockTakeStatusList(0, cSession.DealerCode)
            'populate cmbStatus
            dr = dsSearchCriteria.Tables(0).NewRow()
            dr("StockTakeStatusID") = 0
            dr("Name") = mCommon.TranslateText("<< All >>", "")
            dsSearchCriteria.Tables(0).Rows.InsertAt(dr, 0)
            With cmbStatus
                .DataSource = dsSearchCriteria.Tables(0)
                .ValueMember = "StockTakeStatusID"
                .DisplayMember = "Name"
            End With

            dsSearchCriteria = Nothing
            dr = Nothing

        Catch ex As Exception
            ' A failure here leaves the combos unbound, so SelectedValue will not hold a valid ID
            ' when SearchFunction later converts it.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' Function     : CreateGridColumnStyle
    ''' Purpose      : This function will populate grid
    ''' Parameters   : none
    ''' Returns      : none
    ''' ==============================================================================
    ''' Change Log   : 05 Jul 10
    Private Sub CreateGridColumnStyle()
        Try

            mCommon.GridStyling(Me.dgvDetails)
            dgvDetails.AllowUserToAddRows = False
            ' With auto-generation off, only the six columns added below appear, whatever extra
            ' fields the search table returns.
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.ScrollBars = ScrollBars.Both
            dgvDetails.RowHeadersVisible = True
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            ' StockTakeID is added with width 0, unlike the other columns; btnSelect_Click reads
            ' the ID from the bound row, not from this cell.
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("StockTakeID", "StockTakeID", 0, _
                                                                   DataGridViewContentAlignment.MiddleLeft, True, _
                                                                   mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Description", "Decription", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Stock Take Date", "StockTakeDate", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Site", "SiteName", 125, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Status", "Status", 125, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("User", "UserName", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' function    : ValidateCriteria()
    ''' Purpose     : To validate the date from and date to cross validation
    ''' Parameters  : none
    ''' Returns         : boolean value
    ''' ======================================================================================
    ''' Change Log
    ''' 12 Jan 10
    Private Function ValidateCriteria() As Boolean
        Try
            ' The range is checked only when both pickers are ticked; a single open-ended bound is
            ' always accepted.
            If dtpFromDate.Checked And dtpToDate.Checked Then
                ' Example: From set to the 10th and To set to the 5th fails here, shows the
                ' message, and the search is not run.
                If dtpFromDate.Value > dtpToDate.Value Then
                    MessageBox.Show("Please enter a valid date range.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            ' After an exception the function leaves the Try without a return value and so returns
            ' False, which stops SearchFunction.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' function    : BindSearchResult
    ''' Purpose     : This function will populate grid after the search result is returned
    ''' Parameters  : none
    ''' Returns     : none
    ''' ======================================================================================
    ''' Change Log
    ''' 12 Jan 10
    Private Function BindSearchResult()
        Try
            ' Unbinding first ensures a failed or empty search leaves an empty grid rather than
            ' the previous results.
            dgvDetails.DataSource = Nothing

            If dsBlindStockTake IsNot Nothing AndAlso dsBlindStockTake.Tables("tblStockTake") IsNot Nothing Then
                If bIsAlert Then
                    Dim dvStockTake As DataView = dsBlindStockTake.Tables("tblStockTake").DefaultView
                    ' The filter is applied to the table's DefaultView, so it stays on that view
                    ' for as long as this DataSet is kept.
                    dvStockTake.RowFilter = "StatusID <> 4"
                    dgvDetails.DataSource = dvStockTake
                Else
                    ' Outside alert mode the rows are shown unfiltered, because the status combo
                    ' already took part in the search.
                    dgvDetails.DataSource = dsBlindStockTake.Tables("tblStockTake").DefaultView
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Event handlers"

    ''' Event       : btnCancel_Click
    ''' Purpose     : To close the form
    ''' Parameters  : sender As System.Object, e As System.EventArgs
    ''' Returns     : none
    ''' ======================================================================================
    ''' Change Log
    ''' 19 Jul 11
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' Event       : frmSearch_FormClosing
    ''' Purpose     : Event to enable shift dependent items
    ''' Parameters  : sender As Object, e As System.Windows.Forms.FormClosingEventArgs
    ''' Returns     : none
    ''' ======================================================================================
    ''' Change Log
    ''' 09/10/09
    Private Sub frmBlindStockTakeSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Shift menu items are re-enabled only when the owner is the main form; with any other
            ' owner nothing happens on close.
            If TypeOf (CalritroOwner) Is frmMain Then
                CType(CalritroOwner, frmMain).EnableShiftMenuItems()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' function    : frmBlindStockTakeSearch_Load
    ''' Purpose     : The load sub for loading the form with all the data ad defaults.
    ''' Parameters  : sender As System.Object, e As System.EventArgs
    ''' Returns     : none
    ''' ======================================================================================
    ''' Change Log
    ''' 19 Jul 11
    Private Sub frmBlindStockTakeSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' An empty DataSet is assigned before any search so BindSearchResult never sees
            ' Nothing, although the named table is still absent.
            dsBlindStockTake = New DataSet
            ' Columns must exist before data is bound, since AutoGenerateColumns is turned off.
            CreateGridColumnStyle()
            LoadLookUPs()

            If bIsAlert Then
                ' Disabled in alert mode so the user cannot change the status, which in that mode
                ' is filtered by BindSearchResult.
                cmbStatus.Enabled = False
                SearchFunction()
            Else
                cmbStatus.Enabled = True
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' Event       : btnSearch_Click
    ''' Purpose     : Calls function for searching using provided criteria
    ''' Parameters  : sender As System.Object, e As System.EventArgs
    ''' Returns     : none
    ''' ======================================================================================
    ''' Change Log
    ''' 12 Jan 10
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        SearchFunction()
    End Sub

    ''' Event       : btnSelect_Click
    ''' Purpose     : Calls function for loading selecetd Stock Take Details
    ''' Parameters  : sender As System.Object, e As System.EventArgs
    ''' Returns     : none
    ''' ======================================================================================
    ''' Change Log
    ''' 12 Jan 10
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim cm As CurrencyManager
        Dim intBlindStockTakeID As Integer
        Dim iTempStockTakeIDHolder As Integer
        Dim oBlindStockTakeScreen As frmBlindStockTake
        Try
            ' An empty grid means no current row, so there is nothing to select.
            If dgvDetails.Rows.Count = 0 Then Exit Sub

            ' The grid source is always a DataView set by BindSearchResult; its CurrencyManager
            ' gives the row the user has selected.
            cm = CType(Me.BindingContext(CType(dgvDetails.DataSource, DataView)), CurrencyManager)

            intBlindStockTakeID = -1
            ' TryParse guards against a null or non-numeric StockTakeID, leaving the ID at -1 so
            ' nothing further happens.
            If Integer.TryParse(CStr(CType(cm.Current, DataRowView)("StockTakeID")), iTempStockTakeIDHolder) Then
                intBlindStockTakeID = Integer.Parse(CType(cm.Current, DataRowView)("StockTakeID").ToString())
            End If

            ' Only positive IDs are acted on; -1 or 0 falls through silently.
            If intBlindStockTakeID > 0 Then
                If bIsAlert = False Then
                    ' In normal mode the owner is expected to be a frmBlindStockTake, which
                    ' receives the ID and loads it after this form closes.
                    CType(CalritroOwner, frmBlindStockTake).BlindStockTakeID = intBlindStockTakeID
                    Me.Close()
                Else
                    ' While a sales refresh is running, opening a stock take is refused until it
                    ' has finished.
                    If cSession.bRefreshDataAfterSaleInProgress Then
                        mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                    Me.Cursor = Cursors.WaitCursor
                    oBlindStockTakeScreen = New frmBlindStockTake
                    ' The new screen is owned by this search form, so the chosen stock take opens
                    ' on top of it while the list stays available.
                    oBlindStockTakeScreen.CalritroOwner = Me
                    oBlindStockTakeScreen.StartPosition = FormStartPosition.CenterScreen
                    oBlindStockTakeScreen.WindowState = FormWindowState.Normal
                    oBlindStockTakeScreen.BlindStockTakeID = intBlindStockTakeID
                    oBlindStockTakeScreen.Show()
                    ' Searching again after opening the screen refreshes the list with the current
                    ' criteria.
                    SearchFunction()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' Runs on every path, including the early exits, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Private Searhc Function"

    Private Sub SearchFunction()
        Try
            ' ValidateChildren runs the Validating events of the controls on the form first; a
            ' failure cancels the search before the date check.
            If Not ValidateChildren() Then
                Exit Sub
            End If

            If Not ValidateCriteria() Then
                Exit Sub
            End If

            Dim dtFromDate As Date
            Dim dtToDate As Date

            '********check if the entered date is within the range****************
            dtFromDate = CDate(IIf(dtpFromDate.Checked = True, dtpFromDate.Value, "01/01/1800"))

            dtToDate = CDate(IIf(dtpToDate.Checked = True, dtpToDate.Value, "01/01/1800"))

            ' Combo values are converted with CInt; the "All" rows supply 0 for site and status,
            ' and bIsAlert is passed on to the service as well.
            dsBlindStockTake = oWS.BlindStockTakeSearch(CInt(cmbSite.SelectedValue), dtFromDate, _
                                dtToDate, CInt(cmbStatus.SelectedValue), bIsAlert, cSession.DealerCode)

            ' Binding happens only after the service call succeeds; an exception skips it and
            ' keeps the previous results in the grid.
            BindSearchResult()


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
