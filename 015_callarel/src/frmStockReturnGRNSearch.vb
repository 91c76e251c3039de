' Provides a dialog for searching stock-return goods-received notes and handing the chosen GRN's
' ID back to the caller. On load it fetches an initial result set plus site and GRN-status lookup
' tables from the web service into dsMain. It then fills three filter combos from copies of those
' lookups, each headed by an "All" row with ID 0, and binds a read-only view of the results to the
' grid. Search clears the result table and merges in a fresh filtered set. Select stores the
' current row's GRNID and closes the dialog with OK, after which the caller reads GRNID and
' DataRowIndex.
Option Compare Text
Option Explicit On 

Imports Calritro.View.Common

Public Class frmStockReturnGRNSearch
    Inherits frmBase

    Dim fStockReturnID As Integer
    ''' <summary>
    ''' Set by btnSelect_Click to the GRNID of the current grid row, or -1 when no valid row is
    ''' current.
    ''' </summary>
    Dim fGRNID As Integer
    Dim fReceivingSiteID As Integer
    ''' <summary>
    ''' Grid row index captured at selection time; -1 when the grid has no current row.
    ''' </summary>
    Dim fDataRowIndex As Integer
    ''' <summary>
    ''' Created by LoadData through its ByRef argument, then holds the result table
    ''' tblStockReturnGRNSearch alongside the merged lookup tables tblSite and tblGRNStatus.
    ''' </summary>
    Public dsMain As DataSet

    Function ShowInfo(ByVal Info As String) As System.Windows.Forms.DialogResult
        ' Every helper here passes DefaultDesktopOnly, so the box is shown on the active desktop
        ' rather than owned by this form.
        Return MessageBox.Show(Info, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function
    Function ShowConfirm(ByVal Msg As String) As System.Windows.Forms.DialogResult
        Return MessageBox.Show(Msg, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function
    Function ShowWarn(ByVal Warning As String) As System.Windows.Forms.DialogResult
        Return MessageBox.Show(Warning, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function
    ''' <summary>
    ''' Because this is True, the two-argument ShowError always appends the detail text after a
    ''' colon and a carriage return.
    ''' </summary>
    Const SHOW_ERROR As Boolean = True
    Function ShowError(ByVal Msg As String) As System.Windows.Forms.DialogResult
        Return MessageBox.Show("Error: " & Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function
    Function ShowError(ByVal Msg As String, ByVal Err As String) As System.Windows.Forms.DialogResult
        If SHOW_ERROR Then
            Return MessageBox.Show(Msg & ":" & Chr(13) & Err, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End If
    End Function

    Public ReadOnly Property StockReturnID() As Integer
        Get
            Return fStockReturnID
        End Get
    End Property

    Public ReadOnly Property GRNID() As Integer
        Get
            Return fGRNID
        End Get
    End Property

    Public ReadOnly Property ReceivingSiteID() As Integer
        Get
            Return fReceivingSiteID
        End Get
    End Property

    Public ReadOnly Property DataRowIndex() As Integer
        Get
            Return fDataRowIndex
        End Get
    End Property

    Public ReadOnly Property LoggedInSiteID() As Integer
        Get
            ' Read from the session on each access; BindData uses it as the default receiving-site
            ' filter.
            Return cSession.LogedInSiteID
        End Get
    End Property


    '****************************************************************
    'procedure to load the information into the dataset
    'called by the form's Load procedure
    'Arguments: ds - dataset to fill
    '****************************************************************

    Protected Sub LoadData(ByRef ds As DataSet)
        Try
            ' Uses the same service search as the Search button, with StockReturnID -1, no
            ' reference and zero for the other filters; the returned DataSet replaces whatever ds
            ' held.
            ds = Common.oWS.StockReturnGRNSearch(-1, Nothing, 0, 0, 0, 0, cSession.DealerCode)
            MergeLookUps(ds)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '****************************************************************
    'procedure to merge the lookup tables into the dataset
    'called by LoadData
    'Merge in GRN status and sites
    '****************************************************************
    Protected Sub MergeLookUps(ByRef ds As DataSet)
        Try
            ' Merging adds the lookup tables to the search dataset, so one DataSet carries both
            ' results and the tables BindData reads by name.
            ds.Merge(Common.oWS.SiteList(0, cSession.DealerCode))
            ds.Merge(Common.oWS.StockReturnGRNStatusList(0, cSession.DealerCode))
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub SetDataGridStyles()
        Dim ts As New DataGridTableStyle
        Try
            ' The table name passed here is the same table whose DefaultView is bound further
            ' down.
            mCommon.GridStyling(dgSTSearch, "Search results", ts, "tblStockReturnGRNSearch")
            With dgSTSearch
                ' Clearing first leaves ts as the grid's only table style.
                .TableStyles.Clear()
                With ts
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Reference", "Reference", 150, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Return Reference", "ReturnReference", 150, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Date", "DateReceived", 100, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "dd-MMM-yyyy", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Return Site", "ReturnSite", 120, HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Transfer Status", "ReceivingStatus", 100, HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Receiving Site", "ReceivingSite", 120, HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("GRN Status", "GRNStatus", 100, HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                End With
                .TableStyles.Add(ts)
                Dim myView As DataView = dsMain.Tables("tblStockReturnGRNSearch").DefaultView
                With myView
                    ' The view is locked against add, edit and delete, so the grid only displays
                    ' results.
                    .AllowNew = False
                    .AllowEdit = False
                    .AllowDelete = False
                End With
                ' DefaultView returns the same view object each time, so these restrictions still
                ' apply when btnSearch_Click rebinds to it.
                .DataSource = myView
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '****************************************************************
    'procedure to fill the site and GRN status combos
    'Insert an "All" row at the top of each list
    '****************************************************************
    Protected Sub BindData(ByVal ds As DataSet)
        Try

            ' Each combo gets its own copy. This keeps the inserted "All" row out of dsMain's
            ' lookup table, and it gives each combo a separate binding source so their selections
            ' do not move together.
            Dim dt1 As DataTable = ds.Tables("tblSite").Copy
            Dim dr1 As DataRow = dt1.NewRow
            dr1("SiteID") = 0
            dr1("Name") = mCommon.TranslateText("<< All >>", "") 'All sites
            ' InsertAt 0 puts "All" first; its ID of 0 matches the value btnSearch_Click falls
            ' back to when a combo has no selection.
            dt1.Rows.InsertAt(dr1, 0)
            With cmbReturnSite
                .DataSource = dt1.DefaultView
                .ValueMember = "SiteID"
                .DisplayMember = "Name"

            End With


            Dim dt2 As DataTable = ds.Tables("tblSite").Copy
            Dim dr2 As DataRow = dt2.NewRow
            dr2("SiteID") = 0
            dr2("Name") = mCommon.TranslateText("<< All >>", "") 'All sites
            dt2.Rows.InsertAt(dr2, 0)
            With cmbReceivingSite
                .DataSource = dt2.DefaultView
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
                ' The receiving-site filter starts at the logged-in site, while the other two
                ' combos start on "All".
                .SelectedValue = LoggedInSiteID
            End With

            Dim dt3 As DataTable = ds.Tables("tblGRNStatus").Copy
            Dim dr3 As DataRow = dt3.NewRow
            dr3("GRNStatusID") = 0
            dr3("Name") = mCommon.TranslateText("<< All >>", "") 'All Status
            dt3.Rows.InsertAt(dr3, 0)
            With cmbStatus
                .DataSource = dt3.DefaultView
                .ValueMember = "GRNStatusID"
                .DisplayMember = "Name"
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '****************************************************************
    'procedure to merge all the criteria together and then perform
    'the search
    '****************************************************************
    Protected Sub MergeSTSearch(ByRef ds As DataSet, ByVal StockReturnID As Integer, ByVal Reference As String, ByVal ReturnSiteID As Integer, ByVal ReceivingSiteID As Integer, ByVal GRNStatusID As Integer, ByVal TrackableItemID As Integer)
        Try
            ' Clearing before the merge stops rows from the previous search from staying in the
            ' grid alongside the new ones.
            ds.Tables("tblStockReturnGRNSearch").Clear()
            Dim ds1 As DataSet = Common.oWS.StockReturnGRNSearch(StockReturnID, Reference, ReturnSiteID, ReceivingSiteID, GRNStatusID, TrackableItemID, cSession.DealerCode)
            ' Since the target table is now empty, the merge just adds the new rows into the
            ' existing table, and the grid's bound view picks them up.
            ds.Merge(ds1, True)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    '****************************************************************
    'look up the trackable item for a trackable number
    'Arguments: trackable no
    'Returns: trackable item id, -1 if not found, 0 if blank
    '****************************************************************
    Private Function ScanedTracakbleItem(ByVal TrackableNo As String) As Integer
        Try
            ' Blank or whitespace-only input returns 0, the same value used for "no filter" on the
            ' other criteria.
            If TrackableNo.Trim.Length <> 0 Then
                ' The whole trackable-number list is fetched on every search and filtered locally.
                Dim dtTranackableNo As DataTable = Common.oWS.TrackableNumberList(0, 0, 0, 6, cSession.DealerCode).Tables("tblTrackableNumber")
                ' Single quotes are doubled so an apostrophe cannot break the filter expression.
                ' The % wildcards make this a substring match, so typing "12" matches any number
                ' containing 12, and the first matching row wins.
                Dim dr() As DataRow = dtTranackableNo.Select("TrackableNo like '%" & TrackableNo.Replace("'", "''") & "%'")
                If dr.Length > 0 Then
                    Return CInt(dr(0)("TrackableItemID"))
                Else
                    ' When nothing matches, the search still runs, with -1 as the item ID.
                    Return -1
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Order matters: LoadData creates dsMain, BindData needs its lookup tables, and
    ''' SetDataGridStyles needs its result table.
    ''' </summary>
    Private Sub frmStockReturnSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData(dsMain)
        BindData(dsMain)
        SetDataGridStyles()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim StockReturnID As Integer = 0 'not used
        'just search after all three combos and the two text boxes
        Try
            'making the cmbStatus.SelectedValue in IIF to return an integer value
            'because cmbStatus.SelectedValue.Tostring is return straight character

            MergeSTSearch(dsMain, StockReturnID, Trim(txtReference.Text), _
            CInt(IIf(cmbReturnSite.SelectedIndex > -1, cmbReturnSite.SelectedValue, 0)), _
                CInt(IIf(cmbReceivingSite.SelectedValue > -1, cmbReceivingSite.SelectedValue, 0)), _
                CInt(IIf(cmbStatus.SelectedValue > -1, cmbStatus.SelectedValue, 0)), ScanedTracakbleItem(txtTrackableNo.Text.Trim))
            ' Rebinds the grid to the refilled table's view after the merge.
            dgSTSearch.DataSource = dsMain.Tables("tblStockReturnGRNSearch").DefaultView
        Catch exInvalidCast As InvalidCastException
            ' A failed integer conversion, whether of a combo value or of the looked-up item ID,
            ' lands here and shows the exception detail.
            ShowError("Invalid Stock Transfer Number: ", exInvalidCast.Message)
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    Private Sub dgSTSearch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgSTSearch.MouseUp
        mCommon.FullRowSelect(dgSTSearch, e)
    End Sub

    ''' <summary>
    ''' Handles both the Select button and a double-click on the grid.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click, dgSTSearch.DoubleClick
        fDataRowIndex = dgSTSearch.CurrentRowIndex
        Try
            ' CurrentRowIndex is -1 on an empty grid, and the row count check keeps the index
            ' inside the table.
            If DataRowIndex > -1 AndAlso dsMain.Tables("tblStockReturnGRNSearch").Rows.Count > DataRowIndex Then
                Dim cmA As CurrencyManager = CType(BindingContext(dgSTSearch.DataSource, dgSTSearch.DataMember), CurrencyManager)
                ' Indexes DefaultView, the view the grid actually displays, so the row read
                ' matches the one highlighted on screen.
                Dim drv As DataRowView = dsMain.Tables("tblStockReturnGRNSearch").DefaultView(dgSTSearch.CurrentRowIndex)
                fGRNID = CInt(drv("GRNID"))
            Else
                ' The dialog still closes with OK here, so the caller must check GRNID for -1.
                fGRNID = -1
            End If
            ' Setting DialogResult on a form shown modally closes it and returns this result to
            ' the caller.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

End Class
