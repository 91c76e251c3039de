' Lists credit check results in a grid, filtered by site, credit status, connected flag,
' connection type and a date range, and lets the user open a sale from a row. On load the grid
' columns are built first, then the filter combos and date pickers are filled, then LoadData asks
' the web service for matching rows and styles each one. The refresh button runs
' LoadDataAndRefresh, which asks the network service about each pending or referred check, logs
' each answer through SaveNetworkIntegTransaction, sends changed statuses back in one call and
' reloads the grid. Clicking a row's image cell either starts a new sale from the credit check
' through LoadSale and ValidateCreditCheck or opens the existing sale order, and FormLoaded stops
' a second sale screen from being opened. Option Compare Text makes every string comparison here
' ignore case, including the connection type text and the form names.
Option Compare Text

Imports Calritro.View.Common

Public Class frmCreditResults

    ''' <summary>
    ''' Customer data fetched by LoadSale; the customer row handed to the sale screen is picked from
    ''' its tblCustomer table, and it is replaced on every LoadSale call.
    ''' </summary>
    Private mdsCustomer As DataSet
    Private intTariffEbusinessProcessID As Integer = 14 'ID for the Credit Check Ebusiness Process
    ''' <summary>
    ''' Network ID sent to GetNetworkIntegratePassword and QueryStatus and used to find the network
    ''' row that holds the default service provider; SaveNetworkIntegTransaction writes the literal
    ''' 21 instead, so changing this field does not change the logged NetworkID.
    ''' </summary>
    Private mEEetworkID As Integer = 21

#Region "Form Events"

    ''' <summary>
    ''' Order matters: LoadData reads CreditCheckStatusID and writes btnEE by column name, so the
    ''' columns must exist first, and it reads the combo and date picker values, so LoadLookUPs must
    ''' run before it. An exception in any step is shown in a message box and the form stays open.
    ''' </summary>
    Private Sub frmCampaignSearchForSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            CreateGridColumnStyle()

            LoadLookUPs()
            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the search button, which only reloads the list, this refresh also asks the network
    ''' service for the current status of outstanding checks.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try

            LoadDataAndRefresh()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub dgvDetails_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDetails.CellClick
        Try

            Dim strConnectionType As String
            Dim EEConnectionTypeID As Integer
            Dim intCustomerID As Integer
            Dim EENetworkIntegCreditCheckID As Integer

            ' A column index of -1 is the row header column, which has no Columns entry, so the
            ' handler exits before the name lookup below.
            If e.ColumnIndex = -1 Then
                Exit Sub
            End If
            ' A click on the header of the image column gives RowIndex -1, which would fail the
            ' Rows lookup below; header clicks on other columns fall through but fail the next
            ' test, because AndAlso checks for btnEE before reading any row.
            If dgvDetails.Columns(e.ColumnIndex).Name = "btnEE" Then
                If e.RowIndex = -1 Then
                    Exit Sub
                End If
            End If
            ' Only the image column acts, and only when the row's status is not Declined; a null
            ' status counts as 0. SaleOrderID is read with CInt, so a null there throws and ends
            ' in the message box below.
            If dgvDetails.Columns(e.ColumnIndex).Name = "btnEE" AndAlso IIf(IsDBNull(dgvDetails.Rows(e.RowIndex).Cells("CreditCheckStatusID").Value), 0, dgvDetails.Rows(e.RowIndex).Cells("CreditCheckStatusID").Value) <> wsNetworkIntegration.NetworkConnectionStatus.Declined Then
                'Open sale or Credit check result

                If CInt(dgvDetails.Rows(e.RowIndex).Cells("SaleOrderID").Value) = 0 Then
                    'Open credit check result and start change of ownership
                    intCustomerID = IIf(IsDBNull(dgvDetails.Rows(e.RowIndex).Cells("CustomerID").Value), 0, dgvDetails.Rows(e.RowIndex).Cells("CustomerID").Value)
                    ' Null cells become 0 or an empty string, so a row with missing data is
                    ' skipped by the test below instead of throwing.
                    strConnectionType = IIf(IsDBNull(dgvDetails.Rows(e.RowIndex).Cells("ConnectionType").Value), "", dgvDetails.Rows(e.RowIndex).Cells("ConnectionType").Value)
                    EENetworkIntegCreditCheckID = IIf(IsDBNull(dgvDetails.Rows(e.RowIndex).Cells("NetworkIntegCreditCheckID").Value), 0, dgvDetails.Rows(e.RowIndex).Cells("NetworkIntegCreditCheckID").Value)
                    ' The text is trimmed and compared without case, then mapped to the ID passed
                    ' to the sale screen: for example "upgrade " becomes 3 and "Migration" 4, and
                    ' any other text gives 0.
                    If strConnectionType.Trim = "New" Then
                        EEConnectionTypeID = 1
                    ElseIf strConnectionType.Trim = "Upgrade" Then
                        EEConnectionTypeID = 3
                    ElseIf strConnectionType.Trim = "Migration" Then
                        EEConnectionTypeID = 4
                    Else
                        EEConnectionTypeID = 0
                    End If
                    ' A zero customer or connection type skips LoadSale without any message, so
                    ' ValidateCreditCheck only ever sees negative values for these two.
                    If intCustomerID <> 0 And EEConnectionTypeID <> 0 Then
                        LoadSale(intCustomerID, EEConnectionTypeID, EENetworkIntegCreditCheckID)
                    End If
                ElseIf CInt(dgvDetails.Rows(e.RowIndex).Cells("SaleOrderID").Value) > 0 Then
                    ' A row with a positive sale order ID opens that order, but not while any of
                    ' these sale screens is open under this form, its owner or the owner's owner;
                    ' the click is then ignored without a message. A negative ID does nothing.
                    If Me.FormLoaded("frmSale") Or Me.FormLoaded("frmSaleDistribution") Or _
                   Me.FormLoaded("frmSaleExternalCallCentre") Or Me.FormLoaded("frmSaleCallCentre") Or _
                   Me.FormLoaded("frmSaleB2B") Or Me.FormLoaded("frmDealsandMatrix") Or _
                   Me.FormLoaded("frmSaleBase") Or Me.FormLoaded("frmFulfilmentSales") Or Me.FormLoaded("frmRetailNew") Then
                        Exit Sub
                    End If

                    ' The retail sale screen right must be granted before the existing order is
                    ' opened.
                    Dim eEmployeeRight As mCommon.SaleScreenRight = 0
                    eEmployeeRight = mCommon.SaleScreenRight.Retail
                    If mCommon.EmployeeAccessPermited(eEmployeeRight, True) = False Then
                        Exit Sub
                    End If
                    'Open sale
                    Dim frmsale As New frmRetailNew()
                    ' frmRetailNew gets the order ID and this form as SalestarOwner and is shown
                    ' modeless, so this list stays usable while the sale is open.
                    frmsale.LoadSale = CInt(dgvDetails.Rows(e.RowIndex).Cells("SaleOrderID").Value)
                    frmsale.SalestarOwner = Me
                    frmsale.StartPosition = FormStartPosition.CenterParent
                    frmsale.Show()


                End If


            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region


#Region "Methods"

    ''' <summary>
    ''' Fills the four filter combos and sets their defaults: the logged-in site, Connected No (2),
    ''' Connection Type New (1) and Credit Check Status Accepted (1). Each combo is bound to a small
    ''' table with an ID column and a Name column whose first, translated entry has ID 0.
    ''' </summary>
    Private Sub LoadLookUPs()

        Try

            Dim dtConnected As DataTable
            Dim dcConnectedID As DataColumn
            Dim dcConnectedName As DataColumn
            Dim drNewRow0 As DataRow
            Dim drNewRow1 As DataRow
            Dim drNewRow2 As DataRow
            Dim drSite As DataRow

            'Site list
            Dim dsSite As New DataSet
            dsSite.Merge(cSession.SiteList.Copy)
            With Me.cboSite
                ' A << All >> row with SiteID 0 goes to the top before binding, so index 0 selects
                ' it.
                drSite = dsSite.Tables("tblSite").NewRow
                drSite.Item("Name") = mCommon.TranslateText("<< All >>", "")
                drSite.Item("SiteID") = 0
                dsSite.Tables("tblSite").Rows.InsertAt(drSite, 0)
                .DisplayMember = "Name"
                .ValueMember = "SiteID"
                .DataSource = dsSite.Tables("tblSite")
                .SelectedIndex = 0
            End With
            If Not Me.cboSite.DataSource Is Nothing Then
                ' After the index 0 default, the logged-in site is chosen by value; the DataSource
                ' set just above makes this test pass.
                Me.cboSite.SelectedValue = cSession.LogedInSiteID
            End If
            drSite = Nothing
            dsSite = Nothing
            ' The Connected list is 0 Any, 1 Yes, 2 No; these IDs are what both loaders send to
            ' ListCreditResults as the connected filter.
            dtConnected = New DataTable("tblConnected")
            dcConnectedID = New DataColumn("ConnectedID")
            dcConnectedID.DataType = System.Type.GetType("System.Int16")
            dtConnected.Columns.Add(dcConnectedID)

            dcConnectedName = New DataColumn("Name")
            dcConnectedName.DataType = System.Type.GetType("System.String")
            dtConnected.Columns.Add(dcConnectedName)

            With Me.cboConnected
                Dim drNewAny As DataRow = dtConnected.NewRow
                drNewAny.Item("Name") = mCommon.TranslateText("<< Any >>", "")
                drNewAny.Item("ConnectedID") = 0
                dtConnected.Rows.InsertAt(drNewAny, 0)
                drNewRow1 = dtConnected.NewRow()
                drNewRow1.Item("Name") = mCommon.TranslateText("Yes", "")
                drNewRow1.Item("ConnectedID") = 1
                dtConnected.Rows.InsertAt(drNewRow1, 1)

                drNewRow2 = dtConnected.NewRow()
                drNewRow2.Item("Name") = mCommon.TranslateText("No", "")
                drNewRow2.Item("ConnectedID") = 2
                dtConnected.Rows.InsertAt(drNewRow2, 2)

                .DisplayMember = "Name"
                .ValueMember = "ConnectedID"
                .DataSource = dtConnected
                .SelectedIndex = 0
            End With
            If Not Me.cboConnected.DataSource Is Nothing Then
                Me.cboConnected.SelectedValue = 2
            End If
            drNewRow0 = Nothing
            drNewRow1 = Nothing
            drNewRow2 = Nothing
            dtConnected = Nothing
            dcConnectedID = Nothing
            dcConnectedName = Nothing

            ' These filter IDs (1 New, 2 Upgrade, 3 Migrate) are separate from the connection type
            ' IDs the grid click passes to LoadSale (New 1, Upgrade 3, Migration 4).
            dtConnected = New DataTable("tblConnectionType")
            dcConnectedID = New DataColumn("ConnectionTypeID")
            dcConnectedID.DataType = System.Type.GetType("System.Int16")
            dtConnected.Columns.Add(dcConnectedID)

            dcConnectedName = New DataColumn("Name")
            dcConnectedName.DataType = System.Type.GetType("System.String")
            dtConnected.Columns.Add(dcConnectedName)

            With Me.cboConnectionType
                drNewRow0 = dtConnected.NewRow
                drNewRow0.Item("Name") = mCommon.TranslateText("<< All >>", "")
                drNewRow0.Item("ConnectionTypeID") = 0
                dtConnected.Rows.InsertAt(drNewRow0, 0)

                drNewRow2 = dtConnected.NewRow()
                drNewRow2.Item("Name") = mCommon.TranslateText("New", "")
                drNewRow2.Item("ConnectionTypeID") = 1
                dtConnected.Rows.InsertAt(drNewRow2, 1)

                drNewRow1 = dtConnected.NewRow()
                drNewRow1.Item("Name") = mCommon.TranslateText("Upgrade", "")
                drNewRow1.Item("ConnectionTypeID") = 2
                dtConnected.Rows.InsertAt(drNewRow1, 2)

                Dim drNewRow3 As DataRow
                drNewRow3 = dtConnected.NewRow()
                drNewRow3.Item("Name") = mCommon.TranslateText("Migrate", "")
                drNewRow3.Item("ConnectionTypeID") = 3
                dtConnected.Rows.InsertAt(drNewRow3, 3)

                .DisplayMember = "Name"
                .ValueMember = "ConnectionTypeID"
                .DataSource = dtConnected
                .SelectedIndex = 0
            End With
            If Not Me.cboConnectionType.DataSource Is Nothing Then
                Me.cboConnectionType.SelectedValue = 1
            End If
            drNewRow0 = Nothing
            drNewRow1 = Nothing
            drNewRow2 = Nothing
            drNewRow1 = Nothing
            dtConnected = Nothing
            dcConnectedID = Nothing
            dcConnectedName = Nothing

            ' Status IDs 0, 1, 3, 6 and 7 are sent to ListCreditResults as the status filter;
            ' LoadDataAndRefresh uses 6 and 7, Pending and Referred in this list, to pick the
            ' checks it queries.
            dtConnected = New DataTable("tblCreditCheckStatus")
            dcConnectedID = New DataColumn("CreditCheckStatusID")
            dcConnectedID.DataType = System.Type.GetType("System.Int16")
            dtConnected.Columns.Add(dcConnectedID)

            dcConnectedName = New DataColumn("Name")
            dcConnectedName.DataType = System.Type.GetType("System.String")
            dtConnected.Columns.Add(dcConnectedName)

            With Me.cboCreditCheckStatus
                drNewRow0 = dtConnected.NewRow
                drNewRow0.Item("Name") = mCommon.TranslateText("<< All >>", "")
                drNewRow0.Item("CreditCheckStatusID") = 0
                dtConnected.Rows.InsertAt(drNewRow0, 0)

                drNewRow2 = dtConnected.NewRow()
                drNewRow2.Item("Name") = mCommon.TranslateText("Accepted", "")
                drNewRow2.Item("CreditCheckStatusID") = 1
                dtConnected.Rows.InsertAt(drNewRow2, 1)

                drNewRow1 = dtConnected.NewRow()
                drNewRow1.Item("Name") = mCommon.TranslateText("Declined", "")
                drNewRow1.Item("CreditCheckStatusID") = 3
                dtConnected.Rows.InsertAt(drNewRow1, 2)

                drNewRow1 = dtConnected.NewRow()
                drNewRow1.Item("Name") = mCommon.TranslateText("Pending", "")
                drNewRow1.Item("CreditCheckStatusID") = 6
                dtConnected.Rows.InsertAt(drNewRow1, 3)

                drNewRow1 = dtConnected.NewRow()
                drNewRow1.Item("Name") = mCommon.TranslateText("Referred", "")
                drNewRow1.Item("CreditCheckStatusID") = 7
                dtConnected.Rows.InsertAt(drNewRow1, 4)

                .DisplayMember = "Name"
                .ValueMember = "CreditCheckStatusID"
                .DataSource = dtConnected
                .SelectedIndex = 0
            End With
            If Not Me.cboCreditCheckStatus.DataSource Is Nothing Then
                Me.cboCreditCheckStatus.SelectedValue = 1
            End If
            drNewRow0 = Nothing
            drNewRow1 = Nothing
            drNewRow2 = Nothing
            drNewRow1 = Nothing
            dtConnected = Nothing
            dcConnectedID = Nothing
            dcConnectedName = Nothing

            ' Both pickers start at today's midnight and checked, so the first search sends today
            ' as both bounds; an unchecked picker makes the loaders send 1 January 1800 in its
            ' place.
            Me.dtpDateFrom.Value = New Date(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day)
            Me.dtpDateFrom.Checked = True
            Me.dtpDateTo.Value = New Date(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day)
            Me.dtpDateTo.Checked = True

            'UserRights
            'As this leads to the creation of the customer screen, apply the access levels to the user rights
            If Calritro.View.Common.mCommon.UserRightsValidate(1226, 1, cSession.LogedInEmployeeID, False) = False Then
                ' Without right 1226 the site combo is locked, so searches stay on the logged-in
                ' site chosen above.
                Me.cboSite.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the grid's fixed column set; AutoGenerateColumns is off, so only these columns show
    ''' and any other column of tblCreditResults stays hidden.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        'Create columns style for gridview
        Try
            mCommon.GridStyling(dgvDetails)

            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AutoGenerateColumns = False
            dgvDetails.EnableHeadersVisualStyles = False
            dgvDetails.ScrollBars = Windows.Forms.ScrollBars.Both
            dgvDetails.RowHeadersVisible = True
            dgvDetails.MultiSelect = False
            ' Cell selection with no multi-select means one click on the image cell acts on
            ' exactly one row.
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect

            ' The second argument is the column name the rest of the form uses for cell lookups,
            ' so ConnectionType, SaleOrderID, CreditCheckStatusID, CustomerID,
            ' NetworkIntegCreditCheckID and btnEE must keep these names for the click, styling and
            ' refresh code to work.
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Site", "Site", 85, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 0, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Credit Checked Date", "Date", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy h:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 1, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer Name", "CustomerName", 145, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 2, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Customer Phone Number", "CustomerMobile", 88, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 3, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Connection Type", "ConnectionType", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 4, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Application Number", "ApplicationNumber", 85, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 5, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Credit Result Status", "CreditCheckStatus", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 6, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("No of days from Credit Check", "NoOfDaysFromCredit", 97, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 7, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Connected?", "ConnectionStatus", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 8, True, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("Sale Order", "SaleOrderRef", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 9, True, 0, Nothing))
            ' These ID columns are read by the click handler and the row styling; the click code
            ' takes SaleOrderID, CustomerID and NetworkIntegCreditCheckID from the chosen row.
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 8, False, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("CreditCheckStatusID", "CreditCheckStatusID", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 8, False, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("bConnectedAndRefered", "bConnectedAndRefered", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 8, False, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("CustomerID", "CustomerID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 8, False, 0, Nothing))
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("NetworkIntegCreditCheckID", "NetworkIntegCreditCheckID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, 8, False, 0, Nothing))
            ' The clickable image column; its cell images and tooltips are set by the styling
            ' loops in LoadData, LoadDataAndRefresh and dgvDetails_Sorted, and it cannot be
            ' sorted.
            dgvDetails.Columns.Add(mCommon.AddDataGridViewColumn("", "btnEE", 20, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))

        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid from ListCreditResults with the current filters, without contacting the
    ''' network service, then styles each row by its status.
    ''' </summary>
    Private Sub LoadData()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' IIf returns an Object, so the string "01/01/1800" is converted to a DateTime on
            ' assignment; with day and month both 01 it reads as 1 January whether the culture
            ' puts the day or the month first.
            Dim fromDate As DateTime = IIf(dtpDateFrom.Checked, dtpDateFrom.Value, "01/01/1800")
            Dim toDate As DateTime = IIf(dtpDateTo.Checked, dtpDateTo.Value, "01/01/1800")

            ' Site, status, connected and connection type are sent as the combos' selected values,
            ' so the 0 entries added by LoadLookUPs are what the service receives for All or Any.
            Dim ds As DataSet = Common.oWS.ListCreditResults(fromDate, toDate, cboSite.SelectedValue, cboCreditCheckStatus.SelectedValue, cboConnected.SelectedValue, cboConnectionType.SelectedValue, cSession.DealerCode)
            Dim dv As New DataView(ds.Tables("tblCreditResults"), Nothing, Nothing, DataViewRowState.CurrentRows)
            ' Binding to a DataView lets header clicks sort the rows, after which
            ' dgvDetails_Sorted restyles them.
            Me.dgvDetails.DataSource = dv

            Dim dr As DataGridViewRow
            ' Referred rows get a pale yellow background; each row that is not Declined gets image
            ' 1 and a tooltip, and Declined rows get image 0, matching the click handler, which
            ' ignores Declined rows. A null status counts as 0, so it shows image 1.
            For Each dr In dgvDetails.Rows
                If IIf(IsDBNull(dr.Cells("CreditCheckStatusID").Value), 0, dr.Cells("CreditCheckStatusID").Value) = CInt(wsNetworkIntegration.NetworkConnectionStatus.Referred) Then
                    dr.DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 195)
                End If
                If IIf(IsDBNull(dr.Cells("CreditCheckStatusID").Value), 0, dr.Cells("CreditCheckStatusID").Value) <> CInt(wsNetworkIntegration.NetworkConnectionStatus.Declined) Then
                    dr.Cells("btnEE").Value = Me.ilEmail.Images(1)
                    dr.Cells("btnEE").ToolTipText = "Go to Sale Order"
                Else
                    dr.Cells("btnEE").Value = Me.ilEmail.Images(0)
                End If
            Next

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' The Finally restores the cursor even when the service call throws.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Asks the network service about checks that are still open and writes back any status it
    ''' reports. It needs the credit check eBusiness process row, ID 14, for the service address and
    ''' login; without that row only an information message is shown.
    ''' </summary>
    Private Sub LoadDataAndRefresh()
        Try
            Dim objEENetworkAuth As wsNetworkIntegration.Authentication
            Dim objDealerNetworkAuth As wsNetworkIntegration.Authentication

            Me.Cursor = Cursors.WaitCursor

            Dim fromDate As DateTime = IIf(dtpDateFrom.Checked, dtpDateFrom.Value, "01/01/1800")
            Dim toDate As DateTime = IIf(dtpDateTo.Checked, dtpDateTo.Value, "01/01/1800")

            ' This first list is used only to choose which rows to query; the grid is rebound only
            ' when at least one status is written back, otherwise it keeps what it showed before.
            Dim dsNetworkCreditResults As DataSet = Common.oWS.ListCreditResults(fromDate, toDate, cboSite.SelectedValue, cboCreditCheckStatus.SelectedValue, cboConnected.SelectedValue, cboConnectionType.SelectedValue, cSession.DealerCode)

            Dim strEEUserName As String = ""
            Dim strEEPassword As String = ""
            Dim strEETransactionID As String = ""

            ' The filter is built by joining the field into the text, giving
            ' EBusinessProcessID=14; only the first matching row is used.
            Dim drEETariffRow() As DataRow = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & intTariffEbusinessProcessID)
            Dim dsNetworkRefresh As DataSet
            Dim objOutOfContractResults As wsNetworkIntegration.BusinessObjectOutOfContractInfo

            Dim nRetrySend As Integer

            If drEETariffRow.Length > 0 Then
                Dim objEENetworkService As New wsNetworkIntegration.NetworkService()
                ' Timeout is in milliseconds, so 600000 allows ten minutes for each call to the
                ' service.
                objEENetworkService.Timeout = 600000
                objEENetworkService.Url = drEETariffRow(0)("AddressToSend").ToString
                ' CInt on the text of ReSendAttempts throws if that field is empty or not numeric,
                ' which ends the refresh in the outer catch.
                nRetrySend = CInt(drEETariffRow(0)("ReSendAttempts").ToString)
                strEETransactionID = drEETariffRow(0)("AddressToSend").ToString
                strEEUserName = drEETariffRow(0)("LoginID").ToString
                strEEPassword = drEETariffRow(0)("Password").ToString

                If objEENetworkAuth Is Nothing Then
                    ' Network credentials come from the first row of tblNetworkIntegDetail for
                    ' this network and dealer; with no rows, Rows(0) throws and the refresh stops
                    ' in the outer catch.
                    dsNetworkRefresh = Common.oWS.GetNetworkIntegratePassword(Me.mEEetworkID, cSession.DealerCode)
                    objEENetworkAuth = New wsNetworkIntegration.Authentication
                    objEENetworkAuth.UserName = dsNetworkRefresh.Tables("tblNetworkIntegDetail").Rows(0)("UserName")
                    objEENetworkAuth.Password = dsNetworkRefresh.Tables("tblNetworkIntegDetail").Rows(0)("Password")
                    objEENetworkAuth.DealerCode = dsNetworkRefresh.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")
                End If
                If objDealerNetworkAuth Is Nothing Then
                    ' The dealer credentials pair the session dealer code with the login stored on
                    ' the eBusiness process row.
                    objDealerNetworkAuth = New wsNetworkIntegration.Authentication
                    objDealerNetworkAuth.DealerCode = cSession.DealerCode
                    objDealerNetworkAuth.UserName = strEEUserName
                    objDealerNetworkAuth.Password = strEEPassword
                End If

                objOutOfContractResults = New wsNetworkIntegration.BusinessObjectOutOfContractInfo()
                Dim strTransID As String = ""
                Dim strLinkCheck As String = ""
                ' One transaction ID is built for the whole refresh from the network dealer code,
                ' the workstation ID and the current tick count, and each query appends a pipe and
                ' the row's application number: with dealer D1, workstation 5 and ticks 638000,
                ' application A100 is queried as D15638000|A100.
                strTransID = objEENetworkAuth.DealerCode & cSession.LogedInWorkstationID & Date.Now.Ticks.ToString

                ' Collects one row per credit check whose status is written back, holding its
                ' NetworkIntegCreditCheckID and the numeric connection status, so that all of them
                ' go in one update call.
                Dim ndtNetworkCreditResults As New DataTable("tblNetworkIntegCreditCheck")
                Dim ndcNetworkCreditResultsID As DataColumn = New DataColumn("NetworkIntegCreditCheckID")
                ndcNetworkCreditResultsID.DataType = System.Type.GetType("System.Int32")
                ndtNetworkCreditResults.Columns.Add(ndcNetworkCreditResultsID)
                Dim ndcStatus As DataColumn = New DataColumn("Status")
                ndcStatus.DataType = System.Type.GetType("System.Int16")
                ndtNetworkCreditResults.Columns.Add(ndcStatus)
                Dim ndrNetworkCreditResults As DataRow
                Try
                    ' The flag is False when the progress window thread starts and is set back to
                    ' True in the Finally below, so it ends True whether or not a query throws.
                    gbAbortPregressThread = True
                    gbAbortPregressThread = False
                    gsProgressMessage = "Refreshing Credit Checks..."
                    gbShowTPointLog = False
                    Dim heavyWorkThread As New System.Threading.Thread(AddressOf mCommon.ShowProgressWindow)
                    heavyWorkThread.Start()
                    ' DoEvents lets pending window messages run once before the long loop, which
                    ' runs on the UI thread while the progress window has its own thread.
                    System.Windows.Forms.Application.DoEvents()

                    ' Only rows with status 6 or 7 and a non-zero credit check ID are queried; a
                    ' null ID makes the <> 0 comparison null in the filter expression, so those
                    ' rows are skipped too.
                    Dim dr() As DataRow = dsNetworkCreditResults.Tables(0).Select("CreditCheckStatusID IN (6,7) And NetworkIntegCreditCheckID <> 0")
                    If Not dr Is Nothing AndAlso dr.Length > 0 Then
                        For Each drNetworkCredit As DataRow In dr
                            ' A null application number is sent as an empty string after the pipe,
                            ' and a null customer is logged as 0.
                            strLinkCheck = IIf(IsDBNull(drNetworkCredit.Item("ApplicationNumber")) = True, "", drNetworkCredit.Item("ApplicationNumber"))
                            Dim intCustomerID As Integer = IIf(IsDBNull(drNetworkCredit.Item("CustomerID")) = True, 0, drNetworkCredit.Item("CustomerID"))
                            ' Each row is a separate synchronous call, so a slow service can hold
                            ' the loop for up to the ten-minute timeout per row.
                            objOutOfContractResults = objEENetworkService.QueryStatus(mEEetworkID, strTransID & "|" & strLinkCheck, objDealerNetworkAuth, objEENetworkAuth)
                            ' Only a non-null, non-error answer with a business object list is
                            ' used, and only its first entry is read; an empty list makes index 0
                            ' throw into the inner catch, which ends the loop.
                            If Not objOutOfContractResults Is Nothing AndAlso objOutOfContractResults.IsError = False AndAlso Not objOutOfContractResults.BusinessObjectList Is Nothing Then
                                ' The external transaction ID replaces the entry's TransactionID
                                ' and becomes the vendor ID that SaveNetworkIntegTransaction
                                ' stores; each accepted answer is logged whatever its status, and
                                ' a False return does not stop the loop.
                                objOutOfContractResults.BusinessObjectList(0).TransactionID = objOutOfContractResults.BusinessObjectList(0).ExternalTransactionID
                                strLinkCheck = objOutOfContractResults.BusinessObjectList(0).ExternalTransactionID
                                SaveNetworkIntegTransaction(objOutOfContractResults, strLinkCheck, intCustomerID)

                                ' Only these four statuses are written back; any other status is
                                ' logged above but leaves the stored credit check unchanged.
                                If objOutOfContractResults.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Referred Or objOutOfContractResults.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.UnkownResult Or objOutOfContractResults.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Connected Or objOutOfContractResults.BusinessObjectList(0).ConnectionStatus = wsNetworkIntegration.NetworkConnectionStatus.Declined Then
                                    If IIf(IsDBNull(drNetworkCredit.Item("NetworkIntegCreditCheckID")) = True, 0, drNetworkCredit.Item("NetworkIntegCreditCheckID")) <> 0 Then
                                        ndrNetworkCreditResults = ndtNetworkCreditResults.NewRow()
                                        ndrNetworkCreditResults.Item("NetworkIntegCreditCheckID") = IIf(IsDBNull(drNetworkCredit.Item("NetworkIntegCreditCheckID")) = True, 0, drNetworkCredit.Item("NetworkIntegCreditCheckID"))
                                        ndrNetworkCreditResults.Item("Status") = CInt(objOutOfContractResults.BusinessObjectList(0).ConnectionStatus)
                                        ndtNetworkCreditResults.Rows.Add(ndrNetworkCreditResults)
                                    End If
                                End If
                            End If
                        Next
                    End If
                    ' AcceptChanges marks the collected rows as Unchanged before the table is
                    ' sent.
                    ndtNetworkCreditResults.AcceptChanges()

                    Dim ndsNetworkCreditResults As New DataSet
                    ndsNetworkCreditResults.Tables.Add(ndtNetworkCreditResults)
                    ' With no statuses to write back, no update is sent and the grid is left as it
                    ' was.
                    If ndsNetworkCreditResults.Tables(0).Rows.Count > 0 Then
                        Dim intNetworkCreditResultID As Integer = Common.oWS.NetworkIntegrationCreditCheckStatusUpdate(ndsNetworkCreditResults, cSession.DealerCode)
                        ' The list is fetched again so the grid shows the new statuses; this
                        ' reload sends the pickers' dates without their time part, while LoadData
                        ' sends the full Value.
                        dsNetworkCreditResults = Common.oWS.ListCreditResults(IIf(dtpDateFrom.Checked, dtpDateFrom.Value.Date, "01/01/1800"), IIf(dtpDateTo.Checked, dtpDateTo.Value.Date, "01/01/1800"), cboSite.SelectedValue, cboCreditCheckStatus.SelectedValue, cboConnected.SelectedValue, cboConnectionType.SelectedValue, cSession.DealerCode)
                        Dim dv As New DataView(dsNetworkCreditResults.Tables("tblCreditResults"), Nothing, Nothing, DataViewRowState.CurrentRows)
                        Me.dgvDetails.DataSource = dv
                        Dim dr1 As DataGridViewRow
                        ' The same styling as LoadData is applied again because rebinding replaces
                        ' the rows.
                        For Each dr1 In dgvDetails.Rows
                            If IIf(IsDBNull(dr1.Cells("CreditCheckStatusID").Value), 0, dr1.Cells("CreditCheckStatusID").Value) = CInt(wsNetworkIntegration.NetworkConnectionStatus.Referred) Then
                                dr1.DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 195)
                            End If
                            If IIf(IsDBNull(dr1.Cells("CreditCheckStatusID").Value), 0, dr1.Cells("CreditCheckStatusID").Value) <> CInt(wsNetworkIntegration.NetworkConnectionStatus.Declined) Then
                                dr1.Cells("btnEE").Value = Me.ilEmail.Images(1)
                                dr1.Cells("btnEE").ToolTipText = "Go to Sale Order"
                            Else
                                dr1.Cells("btnEE").Value = Me.ilEmail.Images(0)
                            End If
                        Next
                    End If


                Catch ex As Exception
                    ' A failure inside the query loop is shown here, so the outer catch is not
                    ' reached, and the outer Finally still resets the cursor.
                    mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
                Finally
                    gbAbortPregressThread = True
                End Try
            Else
                ' Shown when the session's eBusiness process list has no row with ID 14; nothing
                ' is queried and the grid is unchanged.
                mCommon.MsgBox("eBusiness process not set.", MsgBoxStyle.Information, "salestar connect")
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Logs one network answer through the web service as a single-row tblNetworkIntegTransaction
    ''' table and returns True only when the service returns a positive result; ConnectionID and
    ''' PhoneNumber are added as columns but left null.
    ''' </summary>
    Private Function SaveNetworkIntegTransaction(ByVal result As wsNetworkIntegration.BusinessObjectOutOfContractInfo, ByVal strTransactionID As String, ByVal iCustomerID As Integer) As Boolean
        Try
            Dim ndsTransaction As New DataSet
            ndsTransaction.Tables.Add(New DataTable("tblNetworkIntegTransaction"))

            ' The column names and types define the table the service receives; every column is
            ' added before NewRow so the row has each field.
            Dim dcNetworkTransactionID As DataColumn = New DataColumn("NetworkTrasactionID")
            dcNetworkTransactionID.DataType = System.Type.GetType("System.Int32")
            ndsTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcNetworkTransactionID)

            Dim dcVendorTransactionID As DataColumn = New DataColumn("VendorTransactionID")
            dcVendorTransactionID.DataType = System.Type.GetType("System.String")
            ndsTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcVendorTransactionID)


            Dim dcNetworkID As DataColumn = New DataColumn("NetworkID")
            dcNetworkID.DataType = System.Type.GetType("System.Int32")
            ndsTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcNetworkID)

            Dim dcTransactionType As DataColumn = New DataColumn("TransactionType")
            dcTransactionType.DataType = System.Type.GetType("System.Int32")
            ndsTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcTransactionType)

            Dim dcCustomerID As DataColumn = New DataColumn("CustomerID")
            dcCustomerID.DataType = System.Type.GetType("System.Int32")
            ndsTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcCustomerID)

            Dim dcConnectionID As DataColumn = New DataColumn("ConnectionID")
            dcConnectionID.DataType = System.Type.GetType("System.Int32")
            ndsTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcConnectionID)

            Dim dcNetworkStatus As DataColumn = New DataColumn("NetworkStatus")
            dcNetworkStatus.DataType = System.Type.GetType("System.Int32")
            ndsTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcNetworkStatus)

            Dim dcLastUpdatedBy As DataColumn = New DataColumn("LastUpdatedBy")
            dcLastUpdatedBy.DataType = System.Type.GetType("System.Int32")
            ndsTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcLastUpdatedBy)

            Dim dcSaleOrderID As DataColumn = New DataColumn("SaleOrderID")
            dcSaleOrderID.DataType = System.Type.GetType("System.Int32")
            ndsTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcSaleOrderID)

            Dim dcPhoneNumber As DataColumn = New DataColumn("PhoneNumber")
            dcPhoneNumber.DataType = System.Type.GetType("System.Int32")
            ndsTransaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcPhoneNumber)


            Dim ndr As DataRow = ndsTransaction.Tables(0).NewRow()
            ' The row is given ID -1, transaction type 1 and network 21 and records the logged-in
            ' employee; SaleOrderID is always 0 from this form.
            ndr.Item("NetworkTrasactionID") = -1
            ndr.Item("VendorTransactionID") = strTransactionID
            ndr.Item("TransactionType") = 1
            ndr.Item("NetworkID") = 21
            ndr.Item("CustomerID") = iCustomerID
            ' The answer's ErrorCode is parsed as an Int32 from its text; a non-numeric code
            ' throws, which shows an information message and returns False.
            ndr.Item("NetworkStatus") = Int32.Parse(result.ErrorCode.ToString)
            ndr.Item("LastUpdatedBy") = cSession.LogedInEmployeeID
            ndr.Item("SaleOrderID") = 0
            ndsTransaction.Tables(0).Rows.Add(ndr)

            If Not ndsTransaction.Tables(0) Is Nothing Then
                ' Any result greater than 0 counts as saved; 0 or a negative value returns False
                ' without a message.
                Dim iResult As Integer = Common.oWS.SaveNetworkIntegTransaction(ndsTransaction, cSession.DealerCode)
                If iResult > 0 Then
                    Return True
                Else
                    Return False
                End If

            Else
                Return False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Information, "salestar connect")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Starts a new sale for the customer of a credit check row. It fetches the customer and the
    ''' default service provider of network mEEetworkID, then stops if sales data is refreshing, if
    ''' ValidateCreditCheck fails or if a sale screen is already open, and only then opens the old
    ''' or the new retail screen.
    ''' </summary>
    Private Sub LoadSale(ByVal CustomerID As Integer, ByVal ConnectionTypeID As Integer, ByVal NetworkIntegCreditCheckID As Integer)
        Try
            Dim EEDefaultServiceProviderID As Integer

            ' The customer is fetched before the checks below, so this web call happens even when
            ' the sale is then refused.
            Me.mdsCustomer = Common.oWS.CustomerList(CustomerID, cSession.DealerCode)

            Dim dsSoh As DataSet = cSession.NetworksList
            ' With no network row, or a null DefaultServiceProviderID, the provider stays 0 and
            ' ValidateCreditCheck rejects the sale.
            Dim drEE() As DataRow = dsSoh.Tables("tblNetwork").Select("NetworkID =" & mEEetworkID)
            If Not drEE Is Nothing AndAlso drEE.Length > 0 Then
                EEDefaultServiceProviderID = IIf(IsDBNull(drEE(0).Item("DefaultServiceProviderID")), 0, drEE(0).Item("DefaultServiceProviderID"))
            End If


            ' The wait cursor is set before the early exits below; the Finally resets it on each
            ' of them.
            Me.Cursor = Cursors.WaitCursor

            'Ensure no multiple creation of new sale
            If cSession.bRefreshDataAfterSaleInProgress = True Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If ValidateCreditCheck(CustomerID, ConnectionTypeID, EEDefaultServiceProviderID) = False Then
                Exit Sub
            End If

            If Me.FormLoaded("frmSale") Or Me.FormLoaded("frmSaleDistribution") Or _
           Me.FormLoaded("frmSaleExternalCallCentre") Or Me.FormLoaded("frmSaleCallCentre") Or _
           Me.FormLoaded("frmSaleB2B") Or Me.FormLoaded("frmDealsandMatrix") Or _
           Me.FormLoaded("frmSaleBase") Or Me.FormLoaded("frmFulfilmentSales") Or Me.FormLoaded("frmRetailNew") Then
                'ensure to not have two copies of the screen
                Exit Sub
            End If

            'do the usual stuff 
            Dim dtChannels As DataTable = mCommon.SiteChannels(cSession.LogedInSiteID, True)
            Dim dr As DataRow() = dtChannels.Select("ChannelID=1")  'get rr direct
            ' The sale opens only if the logged-in site has channel 1 and permission 38 is
            ' granted; otherwise the method ends without a message.
            If dr.Length > 0 Then
                If mCommon.EmployeeAccessPermited(38, False) Then
                    Dim UseOldScreen As Boolean = False
                    ' UseOldRetailScreen picks frmSale, which gets only the customer row, or
                    ' frmRetailNew, which also gets the credit check data, connection type and
                    ' service provider for its connection wizard.
                    UseOldScreen = mCommon.UseOldRetailScreen()
                    If UseOldScreen Then
                        Dim frm As Object = New frmSale
                        frm.SalestarOwner = Me
                        frm.StartPosition = FormStartPosition.CenterScreen
                        ' The customer row is the first match for CustomerID in mdsCustomer; if
                        ' the service returned no such row, index 0 throws and the catch shows the
                        ' message.
                        frm.SaleCustomer = Me.mdsCustomer.Tables("tblCustomer").Select(" CustomerID=" & CustomerID, Nothing, DataViewRowState.CurrentRows)(0)
                        frm.Show()
                    Else
                        Dim objOutOfContractService As wsNetworkIntegration.BusinessObjectOutOfContractInfo
                        objOutOfContractService = New wsNetworkIntegration.BusinessObjectOutOfContractInfo()
                        ' The credit check details are fetched by ID before the form is created
                        ' and handed over as NetworkIntegCreditClassByID.
                        Dim EENetworkIntegCreditClassByID As DataSet = Common.oWS.ListNetworkIntegrationCreditCheckByID(NetworkIntegCreditCheckID, cSession.DealerCode)
                        Dim frmsale As Object = New frmRetailNew()
                        frmsale.SalestarOwner = Me
                        frmsale.StartPosition = FormStartPosition.CenterParent
                        frmsale.SaleCustomer = Me.mdsCustomer.Tables("tblCustomer").Select(" CustomerID=" & CustomerID, Nothing, DataViewRowState.CurrentRows)(0)
                        ' All of these properties are set before Show, so they are already in
                        ' place when the new form's Load event runs.
                        frmsale.AutoLoadEEConnectionVizard = True
                        frmsale.EENetworkIntegCreditCheckID = NetworkIntegCreditCheckID
                        frmsale.EEConnectionTypeID = ConnectionTypeID
                        frmsale.EEServiceProviderID = EEDefaultServiceProviderID
                        frmsale.NetworkIntegCreditClassByID = EENetworkIntegCreditClassByID
                        frmsale.Show()
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Checks the three IDs in this order and stops at the first one that is zero or negative,
    ''' showing its message and returning False, so only one missing value is reported at a time. No
    ''' return type is declared, so the Boolean comes back as Object and the caller compares it with
    ''' False.
    ''' </summary>
    Private Function ValidateCreditCheck(ByVal CustomerID As Integer, ByVal ConnectionTypeID As Integer, ByVal EEDefaultServiceProviderID As Integer)

        If CustomerID <= 0 Then
            mCommon.MsgBox("Customer not found for selected credit check.", MsgBoxStyle.Critical, "salestar connect")
            Return False
        End If

        If ConnectionTypeID <= 0 Then
            mCommon.MsgBox("Connection Type not found for selected credit check.", MsgBoxStyle.Critical, "salestar connect")
            Return False

        End If

        If EEDefaultServiceProviderID <= 0 Then
            mCommon.MsgBox("Sevice provider not found for EE network.", MsgBoxStyle.Critical, "salestar connect")
            Return False

        End If
        Return True

    End Function

    ''' <summary>
    ''' Searches, by form Name, the forms owned by this form, by its SalestarOwner, and by that
    ''' owner's own SalestarOwner, and returns True at the first match; because of Option Compare
    ''' Text the match ignores case. Any exception, such as a null owner or an owner that is not a
    ''' frmBase, returns False, which the callers treat as not open and carry on.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        Try
            For Each sForm As Form In Me.OwnedForms
                If FormName = sForm.Name Then
                    Return True
                End If
            Next
            For Each sForm As Form In SalestarOwner.OwnedForms
                If FormName = sForm.Name Then
                    Return True
                End If
            Next
            'Check if form is opened in main tab screen
            If CType(SalestarOwner, frmBase).SalestarOwner IsNot Nothing Then
                For Each sForm As Form In CType(SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = sForm.Name Then
                        Return True
                    End If
                Next
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Handling DataError with an empty body stops the grid from showing its default error dialog,
    ''' so cell value and formatting errors pass without notice.
    ''' </summary>
    Private Sub dgvDetails_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDetails.DataError
        Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The search button only reloads the list with the current filters; it does not query the
    ''' network service.
    ''' </summary>
    Private Sub btnSearchLoyaltyCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchLoyaltyCustomer.Click
        LoadData()
    End Sub

    ''' <summary>
    ''' The status styling from LoadData is applied again to every row after each sort, so the
    ''' background, image and tooltip match each row's status in its new position.
    ''' </summary>
    Private Sub dgvDetails_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetails.Sorted
        Dim dr As DataGridViewRow
        For Each dr In dgvDetails.Rows
            If IIf(IsDBNull(dr.Cells("CreditCheckStatusID").Value), 0, dr.Cells("CreditCheckStatusID").Value) = CInt(wsNetworkIntegration.NetworkConnectionStatus.Referred) Then
                dr.DefaultCellStyle.BackColor = Color.FromArgb(255, 255, 195)
            End If
            If IIf(IsDBNull(dr.Cells("CreditCheckStatusID").Value), 0, dr.Cells("CreditCheckStatusID").Value) <> CInt(wsNetworkIntegration.NetworkConnectionStatus.Declined) Then
                dr.Cells("btnEE").Value = Me.ilEmail.Images(1)
                dr.Cells("btnEE").ToolTipText = "Go to Sale Order"
            Else
                dr.Cells("btnEE").Value = Me.ilEmail.Images(0)
            End If
        Next
    End Sub
End Class
