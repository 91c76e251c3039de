' Manages the blind stock-take screen: property setters switch controls on and off for each stage
' of a stock take, and helpers load the lookup lists and reset the screen. LoadLookups fills the
' shared dsLookups DataSet from web service calls, then calls BindSite, BindLocation and
' CreateItemStatusDataTable to bind the combo boxes. BindSite has to run before BindLocation,
' because the location lists are built from cmbSite's selected value. ClaerScreen clears fields
' and selections, then assigns SetStarted, SetCompleted and SetStockTakeStatus, so the control
' states are rebuilt by the same rules the setters apply during the workflow.
Option Compare Text

#Region "Imports..."

Imports callarel.Salestar.View.Common
Imports callarel.Salestar.View.Common.ws
Imports System.Web.Services.Protocols
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports callarel.Salestar.ReportManager
Imports callarel.Salestar.ReportManager.Reports
Imports callarel.Salestar.ReportManager.Logging

#End Region


Partial Public Class frmBlindStockTake
    Inherits frmBase

#Region "Declarations..."

#End Region

#Region "Properties"
    ''' <summary>
    ''' Every assignment reapplies the control states, even when the value has not changed. True
    ''' locks the scope of the count (site, location, departments and category) and opens the scan
    ''' panel. False reopens the setup controls and closes scanning.
    ''' </summary>
    Public Property SetStarted() As Boolean
        Get
            Return bStarted
        End Get
        Set(ByVal value As Boolean)
            bStarted = value
            Select Case value
                Case True
                    btnStart.Enabled = False
                    btnFileImport.Enabled = False
                    cmbSite.Enabled = False
                    cmbLocation.Enabled = False
                    btnApply.Enabled = True
                    chkListProductDepartments.Enabled = False
                    cboProductCategory.Enabled = False
                    pnlScan.Enabled = True
                    txtScanItem.Focus()
                    btnComplete.Enabled = True
                    ' Both branches pass the started state to DispalyTrackableDetail, so the
                    ' trackable detail shows only while a count is running.
                    DispalyTrackableDetail(True)
                Case Else
                    btnFileImport.Enabled = True
                    btnStart.Enabled = True
                    btnReset.Enabled = True
                    txtDecription.Enabled = True
                    txtNotes.Enabled = True
                    cmbLocation.Enabled = True
                    cboProductCategory.Enabled = True
                    ' cmbSite ends up disabled in both branches. Only the department list depends
                    ' on whether the stock take came from a task.
                    If SetWithTask Then
                        cmbSite.Enabled = False
                        chkListProductDepartments.Enabled = False
                    Else
                        cmbSite.Enabled = False
                        chkListProductDepartments.Enabled = True
                    End If
                    btnComplete.Enabled = False
                    pnlScan.Enabled = False
                    DispalyTrackableDetail(False)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Setting True disables the site and department lists at once. Setting False changes no
    ''' controls, so the lists stay disabled until SetStarted = False re-enables the department
    ''' list.
    ''' </summary>
    Public Property SetWithTask() As Boolean
        Get
            Return bWithTask
        End Get
        Set(ByVal value As Boolean)
            bWithTask = value
            If value = True Then
                cmbSite.Enabled = False
                chkListProductDepartments.Enabled = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores the flag only and touches no controls, unlike the other Set properties.
    ''' </summary>
    Public Property SetCompleted() As Boolean
        Get
            Return bCompleted
        End Get
        Set(ByVal value As Boolean)
            bCompleted = value
        End Set
    End Property

    Public Property BlindStockTakeID() As Integer
        Get
            Return iBlindStockTakeID
        End Get
        Set(ByVal value As Integer)
            iBlindStockTakeID = value
        End Set
    End Property

    ''' <summary>
    ''' The first two states read bStarted for btnComplete and pnlScan, so SetStarted should be
    ''' assigned before this property, as ClaerScreen does. The discrepancy tools follow
    ''' bAllowToViewDiscripencyDetails as it stands at assignment time, so a later change to that
    ''' flag shows only after the status is assigned again. A value matching no case leaves every
    ''' control as it was.
    ''' </summary>
    Public Property SetStockTakeStatus() As frmBlindStockTake.StockTakeStatus
        Get
            Return tStockTakeStatus
        End Get
        Set(ByVal value As frmBlindStockTake.StockTakeStatus)
            tStockTakeStatus = value
            Select Case tStockTakeStatus
                Case StockTakeStatus.Created 'first screen only
                    pnlFilters.Visible = False
                    btnGenerateDiscipencies.Visible = False
                    btnResolveDiscrepancy.Visible = False
                    btnReviewComplete.Visible = False
                    btnExportToExcel.Visible = False
                    btnComplete.Enabled = bStarted
                    btnSave.Enabled = True
                    pnlScan.Visible = True
                    pnlScan.Enabled = bStarted
                    btnReset.Enabled = True
                    lnkSelectAll.Enabled = False
                    lnkSelectNone.Enabled = False
                Case StockTakeStatus.Incompelte 'first screen only
                    pnlFilters.Visible = False
                    btnGenerateDiscipencies.Visible = False
                    btnResolveDiscrepancy.Visible = False
                    btnReviewComplete.Visible = False
                    btnExportToExcel.Visible = False
                    btnComplete.Enabled = bStarted
                    btnSave.Enabled = True
                    pnlScan.Visible = True
                    pnlScan.Enabled = bStarted
                    btnReset.Enabled = True
                    lnkSelectAll.Enabled = False
                    lnkSelectNone.Enabled = False
                ' DiscrepancyReview and ResolveDiscrepancy set identical states. Scanning, saving,
                ' completing and resetting are closed, and the select-all and select-none links
                ' open for choosing rows.
                Case StockTakeStatus.DiscrepancyReview
                    If bAllowToViewDiscripencyDetails Then
                        pnlFilters.Visible = True
                        btnGenerateDiscipencies.Visible = True
                        btnGenerateDiscipencies.Enabled = True
                        btnResolveDiscrepancy.Visible = True
                        btnReviewComplete.Visible = True
                        btnReviewComplete.Enabled = True
                        btnExportToExcel.Visible = True

                    Else
                        pnlFilters.Visible = False
                        btnGenerateDiscipencies.Visible = False
                        btnGenerateDiscipencies.Enabled = False
                        btnResolveDiscrepancy.Visible = False
                        btnReviewComplete.Visible = False
                        btnReviewComplete.Enabled = False
                        btnExportToExcel.Visible = False
                    End If
                    btnComplete.Enabled = False
                    btnSave.Enabled = False
                    pnlScan.Enabled = False
                    btnReset.Enabled = False
                    DispalyTrackableDetail(False)
                    lnkSelectAll.Enabled = True
                    lnkSelectNone.Enabled = True
                Case StockTakeStatus.ResolveDiscrepancy
                    If bAllowToViewDiscripencyDetails Then
                        pnlFilters.Visible = True
                        btnGenerateDiscipencies.Visible = True
                        btnGenerateDiscipencies.Enabled = True
                        btnResolveDiscrepancy.Visible = True
                        btnReviewComplete.Visible = True
                        btnReviewComplete.Enabled = True
                        btnExportToExcel.Visible = True

                    Else
                        pnlFilters.Visible = False
                        btnGenerateDiscipencies.Visible = False
                        btnGenerateDiscipencies.Enabled = False
                        btnResolveDiscrepancy.Visible = False
                        btnReviewComplete.Visible = False
                        btnReviewComplete.Enabled = False
                        btnExportToExcel.Visible = False
                    End If
                    btnComplete.Enabled = False
                    btnSave.Enabled = False
                    pnlScan.Enabled = False
                    btnReset.Enabled = False
                    DispalyTrackableDetail(False)
                    lnkSelectAll.Enabled = True
                    lnkSelectNone.Enabled = True
                ' Differs from the two review states by disabling the generate and review-complete
                ' buttons and the select links, so the tools stay visible but the review cannot be
                ' regenerated or completed again.
                Case StockTakeStatus.ReviewComplete
                    If bAllowToViewDiscripencyDetails Then
                        pnlFilters.Visible = True
                        btnGenerateDiscipencies.Visible = True
                        btnGenerateDiscipencies.Enabled = False
                        btnResolveDiscrepancy.Visible = True
                        btnReviewComplete.Visible = True
                        btnReviewComplete.Enabled = False
                        btnExportToExcel.Visible = True

                    Else
                        pnlFilters.Visible = False
                        btnGenerateDiscipencies.Visible = False
                        btnGenerateDiscipencies.Enabled = False
                        btnResolveDiscrepancy.Visible = False
                        btnReviewComplete.Visible = False
                        btnReviewComplete.Enabled = False
                        btnExportToExcel.Visible = False
                    End If
                    btnComplete.Enabled = False
                    btnSave.Enabled = False
                    pnlScan.Enabled = False
                    btnReset.Enabled = False
                    DispalyTrackableDetail(False)
                    lnkSelectAll.Enabled = False
                    lnkSelectNone.Enabled = False
            End Select
        End Set
    End Property

    Public Property TaskID() As Integer
        Get
            Return iTaskID
        End Get
        Set(ByVal value As Integer)
            iTaskID = value
        End Set
    End Property

#End Region

#Region "Private Methods..."
    ''' <summary>
    ''' Recomputes the expand image and row shading of every grid row from its hidden flag columns.
    ''' </summary>
    Private Sub SetGridImage()
        For Each row As DataGridViewRow In dgvDetails.Rows
            Dim img As DataGridViewImageCell = CType(row.Cells("Collaps"), DataGridViewImageCell)

            ' Both flags must be true for the MINUS image. For example, a header row with
            ' bTrackable False gets BLANK. The Tag string records which image is shown, so other
            ' code can test the state without comparing images.
            If CBool(row.Cells("bHeader").Value) AndAlso CBool(row.Cells("bTrackable").Value) Then
                img.Value = MINUS
                img.Tag = "MINUS"
            Else
                img.Value = BLANK
                img.Tag = "BLANK"
            End If
            ' IIf yields 0 for a DBNull flag, and 0 does not equal True (-1 in VB), so such rows
            ' stay uncoloured. No branch resets BackColor, so a row that is already grey stays
            ' grey.
            If IIf(IsDBNull(row.Cells("bDiscrepancyGenerated").Value), 0, row.Cells("bDiscrepancyGenerated").Value) = True Then
                row.DefaultCellStyle.BackColor = Color.LightGray
            End If

        Next
    End Sub
    ''' <summary>
    ''' Every lookup is merged into the single dsLookups DataSet, which is replaced on each call, so
    ''' repeated calls do not pile up old tables.
    ''' </summary>
    Private Sub LoadLookups()
        Dim oDataRow As DataRow
        dsLookups = New DataSet
        Dim ds As DataSet

        Dim oWSAuthentication As New ws.cSalestarAuthentication
        Try
            oWSAuthentication.UserName = cSession.UserName
            oWSAuthentication.Password = cSession.Password
            ' The credentials are placed on the shared Common.oWS proxy before its first call, and
            ' the calls after the Try block rely on the same header.
            Common.oWS.cSalestarAuthenticationValue = oWSAuthentication
            dsLookups.Merge(Common.oWS.EmployeeList(cSession.DealerCode))
        Catch ex As SoapException
            ' For the two credential messages, only a message box is shown and the method carries
            ' on to the department call. Any other SOAP fault is rethrown unchanged.
            If ex.Message.Contains("Authentication failed") = True Then
                MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf ex.Message.Contains("Please supply credentials") Then
                MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Throw
            End If
        Catch ex As Exception
            Throw ex
        End Try

        '-----------Departments
        ds = Common.oWS.DepartmentList(False, cSession.DealerCode)
        dsLookups.Merge(ds)
        oDataRow = Nothing
        ds = Nothing

        ' Each department becomes a cListItems entry in the checked list. When the service
        ' returned no department table, the list is left empty.
        If dsLookups.Tables("tblDepartment") Is Nothing = False Then
            For Each R As DataRow In dsLookups.Tables("tblDepartment").Rows
                Dim itm As New cListItems(R("Name").ToString.Trim, R("DepartmentID"), R("DepartmentID").ToString.Trim)
                chkListProductDepartments.Items.Add(itm)
            Next
        End If
        '-----------ProductCategory
        ds = Common.oWS.ProductCategoryTangibleList(0, cSession.CountryID, 0, cSession.DealerCode)
        ' An "<< All >>" row with ID 0 is inserted at position 0 before merging, so SelectedIndex
        ' 0 below selects it.
        oDataRow = ds.Tables("tblProductCategory").NewRow()
        oDataRow("ProductCategoryID") = 0
        oDataRow("Name") = mCommon.TranslateText("<< All >>", "")
        ds.Tables("tblProductCategory").Rows.InsertAt(oDataRow, 0)
        dsLookups.Merge(ds)
        ds = Nothing
        oDataRow = Nothing

        With cboProductCategory
            .DisplayMember = "Name"
            .ValueMember = "ProductCategoryID"
            .DataSource = dsLookups.Tables("tblProductCategory")
            .SelectedIndex = 0
        End With
        'Sites and Locations
        BindSite()
        ' BindLocation reads cmbSite.SelectedValue, so it depends on BindSite having bound the
        ' site list first.
        BindLocation()

        ' The item status list is built locally rather than fetched from the service, and it is
        ' rebuilt on each call.
        CreateItemStatusDataTable()

        If (dtItemStatus Is Nothing = False) Then
            With cmbItemStatus
                .DisplayMember = "Name"
                .ValueMember = "ItemStatusID"
                .DataSource = dtItemStatus.DefaultView
                ' Index 0 is the first row added in CreateItemStatusDataTable ("In Stock").
                .SelectedIndex = 0
            End With
        End If

    End Sub
    ''' <summary>
    ''' Puts a "&lt;&lt;Not Set&gt;&gt;" row with SiteID 0 at the top of the site list and binds it.
    ''' Errors are shown in a message box rather than thrown, so LoadLookups continues, and an empty
    ''' cmbSite makes BindLocation exit at once.
    ''' </summary>
    Private Sub BindSite()
        Try
            Dim oDataSet As DataSet = Common.oWS.SiteList(0, cSession.DealerCode)
            Dim oDataRow As DataRow = oDataSet.Tables(0).NewRow()
            oDataRow("SiteID") = 0
            oDataRow("Name") = mCommon.TranslateText("<<Not Set>>", "")
            oDataSet.Tables(0).Rows.InsertAt(oDataRow, 0)

            With cmbSite
                .DataSource = oDataSet.Tables(0)
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With

            dsLookups.Merge(oDataSet.Tables(0))

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Binds two location combos from the selected site. cmbLocation may carry an "&lt;&lt; All
    ''' &gt;&gt;" entry, while cmbLocation2 always holds only real locations. When the site is 0
    ''' ("&lt;&lt;Not Set&gt;&gt;"), both combos keep whatever they were bound to before. Errors are
    ''' shown rather than thrown.
    ''' </summary>
    Private Sub BindLocation()
        Dim oDataSet As DataSet
        Dim dt As DataTable
        Dim iSiteID As Integer
        Dim oDatarow As DataRow
        Try
            If cmbSite.Items.Count < 1 Then Exit Sub
            ' SelectedValue is converted implicitly to Integer. A site ID of 0 skips the service
            ' call.
            iSiteID = cmbSite.SelectedValue
            If iSiteID > 0 Then
                oDataSet = Common.oWS.SiteLocationList(iSiteID, cSession.DealerCode)
                ' The copy is taken before the "<< All >>" row is inserted, so cmbLocation2 never
                ' gets that row.
                dt = oDataSet.Tables(0).Copy

                ' The "<< All >>" row is added only when there is more than one location. For
                ' example, a site with 3 locations gives cmbLocation 4 entries, starting with All
                ' (ID 0), and cmbLocation2 3 entries. A site with 1 location gives that single
                ' entry in both.
                If oDataSet.Tables(0).Rows.Count > 1 Then
                    oDatarow = oDataSet.Tables(0).NewRow
                    oDatarow("LocationID") = 0
                    oDatarow("Name") = mCommon.TranslateText("<< All >>", "")
                    oDataSet.Tables(0).Rows.InsertAt(oDatarow, 0)
                End If

                With cmbLocation
                    .DataSource = oDataSet.Tables(0)
                    .ValueMember = "LocationID"
                    .DisplayMember = "Name"
                End With

                With cmbLocation2
                    .DataSource = dt
                    .ValueMember = "LocationID"
                    .DisplayMember = "Name"
                End With
                dsLookups.Merge(oDataSet.Tables(0))

                If cmbLocation2.Items.Count > 0 Then

                    ' Bins and bulk are bound only when bExpandBinBulk is set. The call uses the
                    ' location selected in cmbLocation2 and the logged-in site, not the site
                    ' chosen in cmbSite.
                    If bExpandBinBulk Then
                        BindBinBulk(0, 0, CInt(cmbLocation2.SelectedValue), cSession.LogedInSiteID)
                    End If


                End If


            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the screen for a new stock take. Item and detail IDs go back to -1, the selections
    ''' return to their first entries or the logged-in site, and the cached tables are dropped. Any
    ''' error is rethrown to the caller.
    ''' </summary>
    Private Sub ClaerScreen()
        Try
            iStockTakeDetailID = -1
            iStockTakeItemID = -1
            iDescepancyTypeForExport = 0
            txtDecription.Text = ""
            txtNotes.Text = ""
            txtScanItem.Text = ""
            txtQuantity.Text = ""
            lblTrackableInfo.Text = ""
            lblDispalyScanedProductName.Text = ""
            bWithDiscrepancies = False

            ' A copy of the indices: Mono's CheckedIndices is live, and unticking changes it.
            For Each iIndex As Integer In chkListProductDepartments.CheckedIndices.Cast(Of Integer).ToList()
                chkListProductDepartments.SetItemChecked(iIndex, False)
            Next

            If (cmbSite Is Nothing = False AndAlso cmbSite.Items.Count > 0) Then
                ' Selects the logged-in site rather than the "<<Not Set>>" row at index 0.
                cmbSite.SelectedValue = cSession.LogedInSiteID
            End If

            If cmbLocation Is Nothing = False AndAlso cmbLocation.Items.Count > 0 Then
                cmbLocation.SelectedIndex = 0
            End If
            If cmbLocation2 Is Nothing = False AndAlso cmbLocation2.Items.Count > 0 Then
                cmbLocation2.SelectedIndex = 0
            End If

            If cboProductCategory Is Nothing = False AndAlso cboProductCategory.Items.Count > 0 Then
                cboProductCategory.SelectedIndex = 0
            End If
            If (cmbItemStatus Is Nothing = False AndAlso cmbItemStatus.Items.Count > 0) Then
                cmbItemStatus.SelectedIndex = 0
            End If
            ' SetStarted is assigned before SetStockTakeStatus because the Incompelte branch reads
            ' bStarted for btnComplete and pnlScan. With False already set, both end up disabled.
            SetStarted = False
            SetCompleted = False
            SetStockTakeStatus = frmBlindStockTake.StockTakeStatus.Incompelte
            ' Setting the cached DataSet and tables to Nothing makes later code that loads a stock
            ' take build them again, rather than reuse data from the previous one.
            If dsBlindStockTake Is Nothing = False Then dsBlindStockTake = Nothing

            If dtStockTake Is Nothing = False Then dtStockTake = Nothing
            If dtStockTakeDepartment Is Nothing = False Then dtStockTakeDepartment = Nothing
            If dtStockTakeDetail Is Nothing = False Then dtStockTakeDetail = Nothing
            If dtStockTakeItem Is Nothing = False Then dtStockTakeItem = Nothing
            If dtDetailDisplay Is Nothing = False Then dtDetailDisplay = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds a fixed two-row table of ID and translated name for cmbItemStatus. The Int64 ID
    ''' column defaults to 0 and the name column to an empty string. Each call replaces dtItemStatus
    ''' with a new table.
    ''' </summary>
    Private Sub CreateItemStatusDataTable()
        dtItemStatus = New DataTable("tblItemStatus")
        Dim c1 As New DataColumn
        c1.ColumnName = "ItemStatusID"
        c1.DataType = Type.GetType("System.Int64")
        c1.DefaultValue = 0
        Dim c2 As New DataColumn
        c2.ColumnName = "Name"
        c2.DataType = Type.GetType("System.String")
        c2.DefaultValue = ""

        dtItemStatus.Columns.Add(c1)
        dtItemStatus.Columns.Add(c2)


        Dim dRow As DataRow

        ' The rows keep the order they are added in, and that order is the order shown in
        ' cmbItemStatus.
        dRow = dtItemStatus.NewRow()
        dRow("ItemStatusID") = 1
        dRow("Name") = mCommon.TranslateText("In Stock", "")
        dtItemStatus.Rows.Add(dRow)

        dRow = dtItemStatus.NewRow()
        dRow("ItemStatusID") = 6
        dRow("Name") = mCommon.TranslateText("Return Pool", "")
        dtItemStatus.Rows.Add(dRow)

    End Sub

#End Region


End Class
