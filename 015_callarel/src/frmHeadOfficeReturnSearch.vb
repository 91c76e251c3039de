Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmHeadOfficeReturnSearch

    Private dsMain As DataSet

    ' this variable will hold the value of the Sale ID that
    ' is being selected by the user
    Public HeadOfficeReturnID As Integer

    ' constants that sets whether errors are shown or not
    Private Const SHOW_ERROR As Boolean = True
#Region "  Show Messages"

    Public Function ShowInfo(ByVal Info As String) As DialogResult

        Return MessageBox.Show(Info, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

    End Function

    Public Function ShowConfirm(ByVal Msg As String) As DialogResult

        ShowConfirm = MessageBox.Show(Msg, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

    End Function

    Public Function ShowWarn(ByVal Warning As String) As DialogResult

        ShowWarn = MessageBox.Show(Warning, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

    End Function

    Public Function ShowError(ByVal Msg As String) As DialogResult

        ShowError = MessageBox.Show("Error: " & Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

    End Function

    Public Function ShowError(ByVal Msg As String, ByVal Err As String) As DialogResult

        ' SHOW_ERROR is a constant set to True, so the detail text is always shown.
        If SHOW_ERROR Then
            ShowError = MessageBox.Show(Msg & ":" & vbCr & Err, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Else
            ShowError = MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End If

    End Function

#End Region


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " methods "
    ' common function to retrieve logged in site
    Public ReadOnly Property LoggedInSiteID() As Integer
        Get
            Return cSession.LogedInSiteID
        End Get
    End Property

    ' loads dataset
    Protected Sub LoadData(ByRef ds As DataSet)
        Try
            ds = oWS.HeadOfficeReturnSearch(-1, Nothing, 0, 0, 0, 0, cSession.DealerCode)
            ' The lookups go into the same dataset because BindData reads tblSite and
            ' tblHeadOfficeReturnStatus from dsMain.
            MergeLookUps(ds)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ' merges lookup fields to dataset
    Protected Sub MergeLookUps(ByRef ds As DataSet)
        Try
            ' merge site lookup with this dataset
            ds.Merge(oWS.SiteList(0, cSession.DealerCode))

            ' merge head office return status lookup with this dataset
            ds.Merge(oWS.HeadOfficeReturnStatusList(0, cSession.DealerCode))

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'set the properties of the datagrid
    Private Sub SetDataGridStyles()

        Dim ts As New DataGridTableStyle
        Dim dv As DataView

        Try
            GridStyling(dgSTSearch, "Search results", ts, "tblHeadOfficeReturnSearch")
            With dgSTSearch
                .TableStyles.Clear()
                With ts
                    .GridColumnStyles.Add(AddGridColumnStyle("Reference", "Reference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Date", "Date", 80, HorizontalAlignment.Left, False, GridColumnType.TextColumn, "dd-MMM-yyyy", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Return Site", "ReturnSite", 120, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Receiving Site", "ReceivingSite", 120, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "#0", Nothing, False))
                    .GridColumnStyles.Add(AddGridColumnStyle("Status", "HeadOfficeReturnStatus", 100, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "", Nothing, False))
                End With

                .TableStyles.Add(ts)

                'set the search results data view
                dv = dsMain.Tables("tblHeadOfficeReturnSearch").DefaultView
                'Data editing is turned off by setting AllowNew, AllowEdit, and 
                'AllowDelete to false. These properties are on the DataView, not the DataGrid. 
                With dv
                    ' Together with the two lines below, this makes the results read-only in the
                    ' grid.
                    .AllowNew = False ' turn the whole Add New line off
                    .AllowEdit = False
                    .AllowDelete = False
                End With
                .DataSource = dv
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ' bind the data to the controls
    Protected Sub BindData(ByVal ds As DataSet)

        Dim dr, drReceiving, drStatus As DataRow

        Try
            'create a copy of return site data
            Dim dt As DataTable = ds.Tables("tblSite").Copy()
            'create a new data row
            dr = dt.NewRow()
            ' SiteID 0 stands for all sites, which is the same 0 the search passes when there is
            ' no site filter.
            dr("SiteID") = 0
            dr("Name") = TranslateText("<< All >>", "")
            'add a new row in zero position in the copied data table
            dt.Rows.InsertAt(dr, 0)
            'bind the combobox of return sites with copied data table
            With cmbReturnSite
                .DataSource = dt.DefaultView
                .ValueMember = "SiteID"
                ' The combo is disabled in the designer, so this preset selection is the one the
                ' search uses.
                .DisplayMember = "Name"
                'Logged in site id
                .SelectedValue = LoggedInSiteID()
            End With

            'create a copy of receiving site data
            Dim dtReceiving As DataTable = ds.Tables("tblSite").Copy()
            'create a new data row
            drReceiving = dtReceiving.NewRow()
            drReceiving("SiteID") = 0
            drReceiving("Name") = TranslateText("<< All >>", "")
            'add a new row in zero position in the copied data table
            dtReceiving.Rows.InsertAt(drReceiving, 0)
            'bind the combobox of receiving sites with copied data table
            With cmbReceivingSite
                .DataSource = dtReceiving.DefaultView
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With

            'create a copy of status data
            Dim dtStatus As DataTable = ds.Tables("tblHeadOfficeReturnStatus").Copy()
            'create a new data row
            drStatus = dtStatus.NewRow()
            drStatus("HeadOfficeReturnStatusID") = 0
            drStatus("Name") = TranslateText("<< All >>", "")
            'add a new row in zero position in the copied data table
            dtStatus.Rows.InsertAt(drStatus, 0)
            'bind the combobox of statuses with copied data table
            With cmbStatus
                .DataSource = dtStatus.DefaultView
                .ValueMember = "HeadOfficeReturnStatusID"
                .DisplayMember = "Name"
            End With
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ' refreshes data in the dataset
    Protected Sub MergeSTSearch(ByRef ds As DataSet, ByVal HeadOfficeReturnID As Integer, ByVal Reference As String, ByVal ReturnSiteID As Integer, ByVal ReceivingSiteID As Integer, ByVal HeadOfficeReturnStatusID As Integer, ByVal iTrackbaleItemID As Integer)

        Dim ds1 As DataSet

        Try
            ' The old results are cleared first, otherwise Merge would keep rows from the previous
            ' search next to the new ones.
            ds.Tables("tblHeadOfficeReturnSearch").Clear()
            ds1 = oWS.HeadOfficeReturnSearch(HeadOfficeReturnID, Reference, ReturnSiteID, ReceivingSiteID, HeadOfficeReturnStatusID, iTrackbaleItemID, cSession.DealerCode)
            ds.Merge(ds1, True)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Returns 0 when the text is blank, so the search is not filtered by item. Returns -1 when
    ''' nothing matches, and the first match's TrackableItemID otherwise. The match is a partial
    ''' one, so several items can match and only the first is used.
    ''' </summary>
    Private Function ScanedTracakbleItem(ByVal TrackableNo As String) As Integer

        'get all tracable number
        Dim dt As DataTable
        'datarow from tarcable no
        Dim SearchRows() As DataRow

        Try
            If TrackableNo.Trim.Length <> 0 Then
                'get all tracable number
                dt = oWS.TrackableNumberList(0, 0, 0, 11, cSession.DealerCode).Tables("tblTrackableNumber")
                'search trackable number
                SearchRows = dt.Select("TrackableNo like '%" & TrackableNo.Replace("'", "''") & "%'")
                If SearchRows.Length > 0 Then
                    Return CInt(SearchRows(0)("TrackableItemID"))
                Else
                    Return -1
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function


#End Region

#Region " events "
    ' load event of form
    Private Sub frmHeadOfficeReturnSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The order matters. LoadData fills dsMain, BindData reads the site and status tables from
        ' it, and SetDataGridStyles binds tblHeadOfficeReturnSearch.
        LoadData(dsMain)
        BindData(dsMain)
        SetDataGridStyles()

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Dim iHeadOfficeReturnID As Integer = 0

        Try
            Me.Cursor = Cursors.WaitCursor
            ' All arguments are evaluated before MergeSTSearch runs, so the trackable lookup
            ' happens first. If it throws, the previous results are not cleared. A value of 0
            ' means the "<< All >>" row added in BindData, which means no filter on that field.
            MergeSTSearch(dsMain, iHeadOfficeReturnID, Trim(txtReference.Text), CInt(IIf(cmbReturnSite.SelectedIndex > -1, cmbReturnSite.SelectedValue, 0)), CInt(IIf(cmbReceivingSite.SelectedValue > -1, cmbReceivingSite.SelectedValue, 0)), CInt(IIf(cmbStatus.SelectedValue > -1, cmbStatus.SelectedValue, 0)), ScanedTracakbleItem(txtTrackableNo.Text.Trim))
            ' DefaultView is the same view object made read-only in SetDataGridStyles, so
            ' rebinding keeps AllowNew, AllowEdit and AllowDelete off.
            dgSTSearch.DataSource = dsMain.Tables("tblHeadOfficeReturnSearch").DefaultView
        Catch ex As InvalidCastException
            ' CInt on a combo value that cannot be converted to Integer lands here.
            ShowError("Invalid Stock Transfer Number: ", ex.Message)
        Catch ex As Exception
            ShowError(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub dgSTSearch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgSTSearch.MouseUp

        FullRowSelect(dgSTSearch, e)

    End Sub


    ' select click event to let user select the record for which
    ' they intend to see the data when the calling form opens
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click, dgSTSearch.DoubleClick

        Dim iCurrentRow As Integer      ' will hold the value of current row

        iCurrentRow = dgSTSearch.CurrentRowIndex

        Try
            ' With no current row, or an index past the table's rows, the caller gets -1 and the
            ' dialog still closes with OK.
            If iCurrentRow > -1 AndAlso dsMain.Tables("tblHeadOfficeReturnSearch").Rows.Count > iCurrentRow Then
                Dim bm As CurrencyManager
                Dim drv As DataRowView
                bm = CType(Me.BindingContext(dgSTSearch.DataSource, dgSTSearch.DataMember), CurrencyManager)
                ' The grid is bound to DefaultView, so the grid row index is read against that
                ' view rather than the table.
                drv = dsMain.Tables("tblHeadOfficeReturnSearch").DefaultView.Item(dgSTSearch.CurrentRowIndex)
                HeadOfficeReturnID = CInt(drv("HeadOfficeReturnID"))
            Else
                HeadOfficeReturnID = -1
            End If
            ' Setting DialogResult on a modal form closes it and returns control to the calling
            ' screen.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ShowError(ex.Message)
        End Try

    End Sub
#End Region

End Class
