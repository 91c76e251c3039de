' Searches sites through oWS.SiteSearch using the country, region, name, search option and active
' filters, and lists the results in dgvResults. What happens next depends on the type of
' SalestarOwner. For frmGlobalPurchaseOrder, sites already active in dtPurchaseOrderSites are
' pre-ticked, and on OK the ticks are written back into that same table. For frmMarketingCampaign,
' ticked sites are copied into an allocation table and handed to the owner. For any other owner,
' OK opens frmSiteSetup to edit the highlighted site. Load must fill the lookups and grid columns
' before a search, and OK only acts after a search has bound the grid.
Option Compare Text
Imports Calritro.View.Common

Public Class frmSiteSearch
    ''' <summary>
    ''' Each constant is both the untranslated key passed to TranslateText and the marker kept in
    ''' lnkDisplayMode.Tag, so the mode test never depends on the translated text.
    ''' </summary>
    Const NormalDisplay As String = "<<Normal"
    Const AdvanceDisplay As String = "Advanced>>"
    ''' <summary>
    ''' Holds the latest search result and is Nothing until the first search; SetSiteSearch and
    ''' SetSelectedSiteListForMarketingCampaign read its Selected column.
    ''' </summary>
    Public mdsSiteSearch As DataSet
    ''' <summary>
    ''' Assigned only by the constructor that takes a table, and stays Nothing with the
    ''' parameterless one; the code uses its SiteID, Name, AddressID and bActive columns.
    ''' </summary>
    Private dtPurchaseOrderSites As DataTable
    ''' <summary>
    ''' Filled by SetSelectedSiteListForMarketingCampaign and passed to a marketing campaign owner
    ''' on OK.
    ''' </summary>
    Private dtSelectdSites As DataTable
    ''' <summary>
    ''' The form opens in normal mode with the advanced panel hidden and the link offering Advanced.
    ''' Lookups are loaded before the grid columns are built and styled.
    ''' </summary>
    Private Sub frmSiteSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            pnlAdvance.Visible = False
            lnkDisplayMode.Text = Calritro.View.Common.mCommon.TranslateText(AdvanceDisplay, "")
            lnkDisplayMode.Tag = AdvanceDisplay
            LoadLookUps()
            CreateGridColumnStyle()
            mCommon.GridStyling(dgvResults)
            ' A purchase order owner can only pick existing sites, so creating one from here is
            ' hidden.
            If TypeOf SalestarOwner Is frmGlobalPurchaseOrder Then btnNewSite.Visible = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the setup form modally in add mode and disposes it afterwards. The results grid is not
    ''' refreshed, so a new site appears only after another search.
    ''' </summary>
    Private Sub btnNewSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewSite.Click
        Try
            Dim OfrmSetup As New frmSiteSetup

            OfrmSetup.SalestarOwner = Me
            OfrmSetup.StartPosition = FormStartPosition.CenterScreen
            OfrmSetup.SetMode = frmSiteSetup.Mode.AddNew
            OfrmSetup.ShowDialog()
            OfrmSetup.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' The cursor is reset on both the success and the error path, so a failure never
            ' leaves it busy.
            Cursor = cSession.BusyMousePointer
            SiteSearch()
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Nothing is bound until a search has run, and an empty view has no current row to
            ' read.
            If dgvResults.DataSource Is Nothing Then Exit Sub
            ' This counts the view's rows, after any RowFilter on the view.
            If CType(dgvResults.DataSource, DataView).Count = 0 Then Exit Sub
            ' The grid binds to this same view through the form's BindingContext, so this
            ' manager's current row is the row highlighted in the grid. MultiSelect off and
            ' full-row selection make that one row.
            Dim SiteMgr As CurrencyManager = CType(Me.BindingContext(CType(dgvResults.DataSource, DataView)), CurrencyManager)
            Dim SiteID As Integer = CInt(CType(SiteMgr.Current, DataRowView).Item("SiteID"))
            ' The owner type picks one of three outcomes; the SiteID read above is used only by
            ' the edit branch.
            If TypeOf SalestarOwner Is frmGlobalPurchaseOrder Then
                ' The ticks are written into the caller's table before the dialog returns OK, so
                ' the owner sees the updated rows once ShowDialog returns.
                SetSiteSearch()
                DialogResult = DialogResult.OK
                Me.Close()
            ElseIf TypeOf SalestarOwner Is frmMarketingCampaign Then
                ' If this throws, the exception reaches the catch below and the form stays open.
                ' The owner is given a table only when the service returned exactly two tables.
                SetSelectedSiteListForMarketingCampaign()
                If Not dtSelectdSites Is Nothing Then
                    CType(SalestarOwner, frmMarketingCampaign).SetAllocationOptionTable = dtSelectdSites
                End If
                Me.Close()
            Else
                ' With any other owner, OK opens the highlighted site for editing in a modal setup
                ' form.
                Dim OfrmSetup As New frmSiteSetup
                OfrmSetup.SalestarOwner = Me
                OfrmSetup.StartPosition = FormStartPosition.CenterScreen
                OfrmSetup.SiteID = SiteID
                OfrmSetup.SetMode = frmSiteSetup.Mode.Edit
                OfrmSetup.ShowDialog()
                OfrmSetup.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkDisplayMode_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDisplayMode.LinkClicked
        Try
            ' The Tag holds the mode the link offers. Clicking Advanced shows the panel and
            ' switches the link to offer Normal, and clicking again reverses it.
            If lnkDisplayMode.Tag = AdvanceDisplay Then
                pnlAdvance.Visible = True
                lnkDisplayMode.Text = Calritro.View.Common.mCommon.TranslateText(NormalDisplay, "")
                lnkDisplayMode.Tag = NormalDisplay
            Else
                pnlAdvance.Visible = False
                lnkDisplayMode.Text = Calritro.View.Common.mCommon.TranslateText(AdvanceDisplay, "")
                lnkDisplayMode.Tag = AdvanceDisplay

            End If
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the country, region and search option lists. In each list, value 0 is the translated
    ''' All entry, and that 0 is what SiteSearch sends when All is chosen.
    ''' </summary>
    Private Function LoadLookUps()
        Try
            Dim mds As DataSet
            Dim nrow As DataRow

            'Country
            mds = cSession.CountryList.Copy
            ' Adds an All row with CountryID 0 only when the list has none, otherwise renames the
            ' existing 0 row, so repeated loads never duplicate it.
            If mds.Tables("tblCountry").Select("CountryID=0").Length = 0 Then
                nrow = mds.Tables("tblCountry").NewRow
                nrow("CountryID") = 0
                nrow("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
                mds.Tables("tblCountry").Rows.InsertAt(nrow, 0)
            Else
                mds.Tables("tblCountry").Select("CountryID=0")(0).Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            End If
            ' The combo shows the table's default view, so this sort sets the list order, and
            ' SelectedIndex 0 picks the first item in that sorted order.
            mds.Tables("tblCountry").DefaultView.Sort = "Name"

            With cmbCountry
                .DisplayMember = "Name"
                .ValueMember = "CountryID"
                .DataSource = mds.Tables("tblCountry")
                .SelectedIndex = 0
            End With

            nrow = Nothing
            mds = Nothing

            'Region
            mds = oWS.RegionList(0, cSession.DealerCode)
            nrow = mds.Tables("tblRegion").NewRow
            nrow("RegionID") = 0
            nrow("RegionName") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            mds.Tables("tblRegion").Rows.InsertAt(nrow, 0)
            With cmbRegion
                .DisplayMember = "RegionName"
                .ValueMember = "RegionID"
                .DataSource = mds.Tables("tblRegion")
                .SelectedIndex = 0
            End With
            nrow = Nothing
            mds = Nothing
            ' SiteSearch sends SelectedIndex + 1, so this first option is sent as 1.
            cmbSearchOption.SelectedIndex = 0

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    Private Function SiteSearch() As DataSet
        Try
            Dim dvSiteList As New DataView
            mdsSiteSearch = New DataSet
            ' Combo values are passed as integers, and the site name is trimmed. The search option
            ' is one-based, for example the third entry sends 3.
            mdsSiteSearch = oWS.SiteSearch(CInt(cmbCountry.SelectedValue), CInt(cmbRegion.SelectedValue), Trim(txtSiteName.Text), cmbSearchOption.SelectedIndex + 1, chkActive.Checked, cSession.DealerCode)
            ' For a purchase order owner, sites the caller already holds as active are ticked. If
            ' the caller's table has SiteID 7 with bActive True and the search returns site 7, its
            ' Selected becomes 1. If bActive is False, the returned value is left alone.
            If TypeOf SalestarOwner Is frmGlobalPurchaseOrder AndAlso dtPurchaseOrderSites IsNot Nothing Then
                For Each drPurchaseOrderSite As DataRow In dtPurchaseOrderSites.Rows
                    If mdsSiteSearch.Tables("tblSiteSearch").Select("SiteID =" & drPurchaseOrderSite("SiteID")).Length > 0 AndAlso CBool(drPurchaseOrderSite("bActive")) Then
                        mdsSiteSearch.Tables("tblSiteSearch").Select("SiteID =" & drPurchaseOrderSite("SiteID"))(0).Item("Selected") = 1
                    End If


                Next
                dvSiteList = mdsSiteSearch.Tables("tblSiteSearch").DefaultView
                ' Virtual warehouse rows are hidden from the purchase order picker, although they
                ' remain in the table.
                dvSiteList.RowFilter = "bVirtualWarehouse = 0"
                dgvResults.DataSource = dvSiteList
            End If

            ' DefaultView returns the same view object each time, so a purchase order owner keeps
            ' the filter set above, while other owners see the unfiltered results.
            dvSiteList = mdsSiteSearch.Tables("tblSiteSearch").DefaultView
            dgvResults.DataSource = dvSiteList

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Automatic column generation is switched off, so only the columns added here appear. Each
    ''' column binds by the field name that follows its header, for example SiteName.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            dgvResults.AllowUserToAddRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.EnableHeadersVisualStyles = False
            dgvResults.ScrollBars = ScrollBars.Both
            dgvResults.RowHeadersVisible = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.MultiSelect = False

            dgvResults.ColumnHeadersHeight = 44
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            With dgvResults.Columns
                .Clear()
                'Add Select checkBox Column
                If TypeOf SalestarOwner Is frmGlobalPurchaseOrder Or TypeOf SalestarOwner Is frmMarketingCampaign Then
                    .Add(mCommon.AddDataGridViewColumn("Select", "Selected", 50, _
                                                                        DataGridViewContentAlignment.NotSet, False, _
                                                                        mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, _
                                                                        "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If
                .Add(mCommon.AddDataGridViewColumn("Site Name", "SiteName", 300, _
                                                                            DataGridViewContentAlignment.NotSet, True, _
                                                                             mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, _
                                                    "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Country", "CountryName", 170, _
                                                                             DataGridViewContentAlignment.NotSet, True, _
                                                                              mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, _
                                                    "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Region", "RegionName", 170, _
                                                                            DataGridViewContentAlignment.NotSet, True, _
                                                                             mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, _
                                                    "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Active", "bIsActive", 50, _
                                                                             DataGridViewContentAlignment.NotSet, True, _
                                                                              mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, _
                                                    "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))


            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Merges ticks from every row of the search table, including rows hidden by the view filter,
    ''' into the caller's table. Rows are deactivated rather than removed. If site 12 is ticked and
    ''' absent, a row is added with bActive 1. If site 7 is unticked and present, its bActive is set
    ''' to 0.
    ''' </summary>
    Private Sub SetSiteSearch()
        Try
            For Each drSearch As DataRow In mdsSiteSearch.Tables("tblSiteSearch").Rows
                ' A DBNull Selected counts as unticked.
                If IIf(IsDBNull(drSearch("Selected")), 0, drSearch("Selected")) = 1 Then
                    If dtPurchaseOrderSites.Select("SiteId=" & drSearch("SiteId")).Length = 0 Then
                        Dim dr As DataRow = dtPurchaseOrderSites.NewRow()
                        dr("SiteID") = drSearch("SiteID")
                        dr("Name") = drSearch("SiteName")
                        dr("AddressID") = drSearch("AddressID")
                        dr("bActive") = 1
                        dtPurchaseOrderSites.Rows.Add(dr)
                    ElseIf dtPurchaseOrderSites.Select("SiteId=" & drSearch("SiteId")).Length = 1 AndAlso dtPurchaseOrderSites.Select("SiteId=" & drSearch("SiteId"))(0).Item("bActive") = False Then
                        dtPurchaseOrderSites.Select("SiteId=" & drSearch("SiteId"))(0).Item("bActive") = 1
                    End If
                Else
                    If dtPurchaseOrderSites.Select("SiteId=" & drSearch("SiteId")).Length > 0 Then
                        dtPurchaseOrderSites.Select("SiteId=" & drSearch("SiteId"))(0).Item("bActive") = 0
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' Uses the tblCallListAllocationDetail table from the service call as the target. One row is
    ''' appended per ticked search row, with OwnerID taken from SiteID and Name from SiteName. The
    ''' table is assigned even when nothing is ticked.
    ''' </summary>
    Private Sub SetSelectedSiteListForMarketingCampaign()
        Try
            Dim mdsMktCampaignItems As DataSet = oWS.CallListAllocationList(-1, cSession.DealerCode)

            If Not mdsMktCampaignItems Is Nothing AndAlso mdsMktCampaignItems.Tables.Count = 2 Then
                dtSelectdSites = mdsMktCampaignItems.Tables("tblCallListAllocationDetail")
                If mdsSiteSearch IsNot Nothing AndAlso mdsSiteSearch.Tables("tblSiteSearch") IsNot Nothing Then

                    Dim drArray() As DataRow = mdsSiteSearch.Tables("tblSiteSearch").Select("Selected = 1")
                    For idx As Integer = 0 To drArray.Length - 1
                        Dim drNew As DataRow = drArray(idx)
                        Dim drRow As DataRow = dtSelectdSites.NewRow
                        drRow("OwnerID") = drNew("SiteID")
                        drRow("Name") = drNew("SiteName")
                        dtSelectdSites.Rows.Add(drRow)
                    Next

                End If
            End If

        Catch ex As Exception
            ' Rethrows so the caller's handler shows the error and skips closing the form.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Leaves dtPurchaseOrderSites as Nothing, so SiteSearch skips the pre-ticking step.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Stores the caller's table object itself, so the rows SetSiteSearch adds or changes are seen
    ''' directly by the caller.
    ''' </summary>
    Public Sub New(ByRef dtPurchaseOrderSitesSource As DataTable)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dtPurchaseOrderSites = dtPurchaseOrderSitesSource
    End Sub

End Class
