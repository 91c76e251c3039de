Option Compare Text
Option Explicit On

Imports Calritro.View.Common

''' <summary>
''' Search dialog whose behaviour depends on the type or Name of the form in SalestarOwner. That
''' owner decides which fields show on load, which web service runs the search, and how the chosen
''' ConnectionID is handed back on Select or Close.
''' </summary>
Public Class frmConnectionSearch

    ''' <summary>
    ''' Set through ServiceProvider before the form loads. It is read on load only when the owner is
    ''' frmCommissionReconciliationResolve, where it preselects cmbNetwork.
    ''' </summary>
    Private iServiceProviderID As Integer
    ''' <summary>
    ''' Replaced with a new DataSet on every search. Table tblConnectionSearch holds the rows for
    ''' the grid, and the first row of tblConnectionSearch1 carries RecordsCount.
    ''' </summary>
    Private mdsConnectionSearch As DataSet
    ''' <summary>
    ''' Default view of tblConnectionSearch, made read-only in BindSerchData and used as the grid's
    ''' data source.
    ''' </summary>
    Private mdvSearchData As DataView
    ''' <summary>
    ''' Rows chosen in the sales person / dealer manager picker. DisplaySalePersonDealerManagers
    ''' reads their FirstName and LastName columns.
    ''' </summary>
    Private drSelectedSalePersonDealerManagers() As DataRow
    ''' <summary>
    ''' The literal "All" means no filter. Every search call turns it into an empty string before
    ''' passing it to the web service.
    ''' </summary>
    Private strSelectedSalePersonDealerManagerIDs As String = "All"
    ''' <summary>
    ''' Display cap, reset to 100 both on load and in DisplaySearchResults. It is raised to the full
    ''' RecordsCount only when Show All is used.
    ''' </summary>
    Private NumberOfRecordsToBeDisplayed As Integer

#Region "Properties"
    Public Property ServiceProvider() As Integer
        Get
            Return iServiceProviderID
        End Get
        Set(value As Integer)
            iServiceProviderID = value
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores Nothing, so this property cannot clear the selection; the clear button
    ''' resets the field directly instead. A non-empty assignment refreshes the text box at once.
    ''' </summary>
    Public Property SelectedSalePersonDealerManagers() As DataRow()
        Get
            Return drSelectedSalePersonDealerManagers
        End Get
        Set(value As DataRow())
            If value IsNot Nothing Then
                drSelectedSalePersonDealerManagers = value
                DisplaySalePersonDealerManagers()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from the selected rows. Nothing in this class derives the IDs from the rows, so
    ''' a caller must set both for the text box and the search filter to agree.
    ''' </summary>
    Public Property SelectedSalePersonDealerManagerIDs() As String
        Get
            Return strSelectedSalePersonDealerManagerIDs
        End Get
        Set(value As String)
            strSelectedSalePersonDealerManagerIDs = value
        End Set
    End Property
#End Region

#Region "Form Event"

    Private Sub frmConnectionSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Both loading and DisplaySearchResults reset the cap to 100, so a previous Show All
            ' never carries over.
            NumberOfRecordsToBeDisplayed = 100
            lblSearchResults.Visible = False
            lnkShowAll.Visible = False
            ' The activation date range starts one month back from today; for example, on 15 March
            ' the From picker shows 15 February.
            dtpDateFrom.Value = DateAdd(DateInterval.Month, -1, Now.Date)
            ' Unchecked pickers make the search send 01/01/1800 instead of a disconnect date.
            dtpDisconectDateFrom.Checked = False
            dtpDisconectDateTo.Checked = False
            ' Both combos are filled before anything reads or sets their SelectedValue, including
            ' the preselection further down and every search.
            LoadSites()
            LoadServiceProvider()
            Me.Text = TranslateText(mCommon.GetResourceString("frmConnectionSearch_Text"))
            ' The dealer name filter is shown only for this owner. SearchConnection sends its text
            ' only while it is visible.
            If TypeOf SalestarOwner Is frmDealerConnectionRegistrationManually Then
                lblDealerName.Visible = True
                txtDealerName.Visible = True
            ElseIf TypeOf SalestarOwner Is frmAddRemoveConnectionComponent Then
                ' For this owner the note fields move up into the hidden dealer name slot. The
                ' method then returns early, so BindSerchData is not run on load and the grid
                ' columns are first built by a search.
                If txtDealerName.Visible = False Then
                    lblNote.Top = lblDealerName.Top
                    txtNote.Top = txtDealerName.Top
                End If
                Return
            ElseIf TypeOf SalestarOwner Is frmCommissionReconciliationResolve Then
                ' Preselects the network that the caller passed through ServiceProvider.
                cmbNetwork.SelectedValue = iServiceProviderID
            End If
            ' When the dealer name row is hidden, the note label and box take its place so no gap
            ' is left.
            If txtDealerName.Visible = False Then
                lblNote.Top = lblDealerName.Top
                txtNote.Top = txtDealerName.Top
            End If
            ' No search has run yet, so mdsConnectionSearch is Nothing; this call only builds the
            ' grid columns and binds no data.
            BindSerchData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.ApplicationDisplayName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSalePersonDealerManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalePersonDealerManager.Click
        Try
            ' The picker gets this form as its owner and is shown modally. It is disposed
            ' explicitly because a form shown with ShowDialog is not disposed when it closes.
            Dim frm As New frmSalesPersonDealerManagerSearch
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.ApplicationDisplayName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClearSalePersonDealerManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSalePersonDealerManager.Click
        Try
            ' Returns the filter to its initial state: no rows, the "All" marker, and the "All"
            ' caption.
            drSelectedSalePersonDealerManagers = Nothing
            strSelectedSalePersonDealerManagerIDs = "All"
            txtSalePersonDealerManager.Text = TranslateText("All")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs one search and leaves the result in a fresh mdsConnectionSearch. The owner's type picks
    ''' the service call, and DisplaySearchResults then fills the status label. Callers must run
    ''' BindSerchData afterwards to show the new rows.
    ''' </summary>
    Private Function SearchConnection(ByVal iserviceProviderID As Integer, ByVal dtActivatedDateFrom As Date, ByVal dtActivatedDateTo As Date, ByVal sConnectionReference As String, ByVal sPhoneNo As String, ByVal sIMEI As String, ByVal sNote As String, Optional ByVal bShowAll As Boolean = False) As Boolean
        Try
            Dim sDealerName As String = ""

            ' Dealer name is sent only when its box is visible, which happens only for the manual
            ' registration owner; otherwise an empty string goes.
            If txtDealerName.Visible = True Then
                sDealerName = txtDealerName.Text
            End If
            Me.mdsConnectionSearch = New DataSet
            ' A non-empty reference is wrapped for a contains match; for example, AB12 becomes
            ' %AB12%. A blank reference is left blank.
            If sConnectionReference.Trim <> "" Then
                'to add % 
                sConnectionReference = "%" & sConnectionReference & "%"
            End If

            If TypeOf SalestarOwner Is frmDealerConnectionRegistrationManually Or TypeOf SalestarOwner Is frmDealerConnectionReturn Then
                ' Credentials from the session are attached to the shared service object before
                ' the call. Unchecked disconnect pickers send 01/01/1800, and the "All" marker
                ' becomes an empty ID list.
                Dim oSalestarAuthentication1 As New ws.cSalestarAuthentication
                oSalestarAuthentication1.UserName = cSession.UserName
                oSalestarAuthentication1.Password = cSession.Password
                Common.oWS.cSalestarAuthenticationValue = oSalestarAuthentication1

                'Added SiteID and DealerName parameter. Generally Search was executed at Logged In CompanyID level. Now for local ESAs, Search Result will be at Dealer Level, 
                'in other words, it will be restricted to their own dealer's search results only.
                'Added the DealerCode parameter so is used to obtain the tariffs in a central site
                mdsConnectionSearch.Merge(Common.oWS.DealerConnectionSearchWithEmployee(iserviceProviderID, dtActivatedDateFrom, dtActivatedDateTo, sConnectionReference, sPhoneNo, sIMEI, 0, cmbSite.SelectedValue, sDealerName, txtTarrifName.Text.ToString.Trim, sNote, IIf(dtpDisconectDateFrom.Checked = True, dtpDisconectDateFrom.Value.Date, "01/01/1800"), IIf(dtpDisconectDateTo.Checked = True, dtpDisconectDateTo.Value.Date, "01/01/1800"), cSession.LogedInEmployeeID, IIf(strSelectedSalePersonDealerManagerIDs = "All", "", strSelectedSalePersonDealerManagerIDs), cSession.DealerCode, bShowAll))
            ElseIf TypeOf SalestarOwner Is frmAddRemoveConnectionComponent Then
                ' Same credential setup as the branch above, followed by a different service
                ' method with its own fixed arguments.
                Dim oSalestarAuthentication As New ws.cSalestarAuthentication
                oSalestarAuthentication.UserName = cSession.UserName
                oSalestarAuthentication.Password = cSession.Password
                Common.oWS.cSalestarAuthenticationValue = oSalestarAuthentication

                'Added the DealerCode parameter so is used to obtain the tariffs in a central site
                mdsConnectionSearch.Merge(Common.oWS.SearchConnections(iserviceProviderID, dtActivatedDateFrom, dtActivatedDateTo, sConnectionReference, sPhoneNo, sIMEI, 3, cmbSite.SelectedValue, True, txtTarrifName.Text.ToString.Trim, sNote, IIf(dtpDisconectDateFrom.Checked = True, dtpDisconectDateFrom.Value.Date, "01/01/1800"), IIf(dtpDisconectDateTo.Checked = True, dtpDisconectDateTo.Value.Date, "01/01/1800"), cSession.LogedInEmployeeID, True, IIf(strSelectedSalePersonDealerManagerIDs = "All", "", strSelectedSalePersonDealerManagerIDs), cSession.DealerCode, bShowAll))
            Else
                'added code for the search made by sales person or account manager
                mdsConnectionSearch.Merge(Common.oWS.ConnectionSearchWithEmployee(iserviceProviderID, dtActivatedDateFrom, dtActivatedDateTo, sConnectionReference, sPhoneNo, sIMEI, sNote, cmbSite.SelectedValue, cSession.LogedInEmployeeID, IIf(strSelectedSalePersonDealerManagerIDs = "All", "", strSelectedSalePersonDealerManagerIDs), cSession.DealerCode, bShowAll))
            End If
            ' Runs after whichever call was made. The last branch sets no credentials here, so it
            ' uses whatever header Common.oWS already holds.
            DisplaySearchResults(bShowAll)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the grid columns on every call, then binds the read-only view when a search result
    ''' exists. If the result lacks tblConnectionSearch, the Tables lookup returns Nothing and
    ''' reading DefaultView throws.
    ''' </summary>
    Private Function BindSerchData() As Boolean
        Try
            Call CreateGridStyle()
            If Not Me.mdsConnectionSearch Is Nothing Then
                Me.mdvSearchData = Me.mdsConnectionSearch.Tables("tblConnectionSearch").DefaultView
                With mdvSearchData
                    ' Stops the view from deleting, editing or adding rows from the grid.
                    .AllowDelete = False
                    .AllowEdit = False
                    .AllowNew = False
                End With
                Me.dgResult.DataSource = Me.mdvSearchData
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Has no Try block, so a service failure here reaches the Load handler's catch and stops the
    ''' rest of the load.
    ''' </summary>
    Private Sub LoadSites()
        Dim oDataTable As DataTable
        Dim oDataRow As DataRow
        oDataTable = Common.oWS.SiteList(0, cSession.DealerCode).Tables("tblSite")
        ' An "<< All >>" row with SiteID 0 is inserted at the top of the site list.
        oDataRow = oDataTable.NewRow()
        oDataRow.Item("SiteID") = 0
        oDataRow.Item("Name") = TranslateText("<< All >>")
        oDataTable.Rows.InsertAt(oDataRow, 0)
        With Me.cmbSite
            .DisplayMember = "Name"
            .ValueMember = "SiteID"
            .DataSource = oDataTable.DefaultView
            ' Defaults the site filter to the logged-in site rather than to All.
            .SelectedValue = cSession.LogedInSiteID
        End With
    End Sub

    Private Sub LoadServiceProvider()
        Try
            Dim oDataTable As DataTable
            Dim oDataView As DataView
            Dim oDataRow As DataRow
            ' Errors here are shown in a message box and not rethrown, so the form still opens
            ' with an empty network list.
            oDataTable = Common.oWS.ServiceProviderList(0, cSession.DealerCode).Tables(0)
            oDataRow = oDataTable.NewRow()
            oDataRow.Item("SupplierID") = 0
            oDataRow.Item("Name") = TranslateText("<< All >>")
            ' The "<< All >>" row with SupplierID 0 is appended last, but the Name sort below
            ' decides where it appears in the list.
            oDataTable.Rows.Add(oDataRow)
            cmbNetwork.ValueMember = "SupplierID"
            cmbNetwork.DisplayMember = "Name"
            oDataView = oDataTable.DefaultView
            ' DefaultView returns the same view object each time, so this sort applies to the view
            ' bound on the next line.
            oDataView.Sort = "Name"
            cmbNetwork.DataSource = oDataTable.DefaultView
        Catch ex As Exception
            mCommon.MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, cSession.ApplicationDisplayName)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the grid's look and defines its columns by hand. AutoGenerateColumns is off, so only
    ''' the columns added here show, whatever else the search table holds.
    ''' </summary>
    Private Function CreateGridStyle()
        Try
            mCommon.GridStyling(Me.dgResult)
            Me.dgResult.AllowUserToAddRows = False
            Me.dgResult.AllowUserToDeleteRows = True
            Me.dgResult.AutoGenerateColumns = False
            Me.dgResult.MultiSelect = False
            Me.dgResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgResult.AllowUserToResizeColumns = True
            Me.dgResult.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With Me.dgResult.Columns
                ' The column collection is cleared first, so repeated calls from every search do
                ' not stack duplicate columns.
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Service Provider", "ServiceProvider", 150, DataGridViewContentAlignment.MiddleLeft, , mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Connection Reference", "Reference", 150, DataGridViewContentAlignment.MiddleLeft, , mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Date", "ConnectionDate", 100, DataGridViewContentAlignment.MiddleLeft, , mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Tariff", "Tariff", 150, DataGridViewContentAlignment.MiddleLeft, , mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Handset", "HandSet", 150, DataGridViewContentAlignment.MiddleLeft, , mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.MiddleLeft, , mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Status", "ConnectionStatus", 115, DataGridViewContentAlignment.MiddleLeft, , mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Customer/Dealer", "CustomerName", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("ConnectionID", "ConnectionID", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False))
                .Add(mCommon.AddDataGridViewColumn("Note", "Note", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic))
                .Add(mCommon.AddDataGridViewColumn("Sale Person/Account Manager", "SalePersonDealerManager", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic))
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Joins the selected people as "First Last" separated by commas; for example, rows Ann Lee and
    ''' Bo Kim give "Ann Lee, Bo Kim". An empty or missing selection leaves the caption "All".
    ''' </summary>
    Private Sub DisplaySalePersonDealerManagers()
        Dim sSalePersonDealerManagers As String
        Try
            txtSalePersonDealerManager.Text = TranslateText("All")
            If Not drSelectedSalePersonDealerManagers Is Nothing AndAlso drSelectedSalePersonDealerManagers.Length > 0 Then
                sSalePersonDealerManagers = String.Empty
                For Each dr As DataRow In drSelectedSalePersonDealerManagers
                    If sSalePersonDealerManagers = String.Empty Then
                        sSalePersonDealerManagers = dr.Item("FirstName") & " " & dr.Item("LastName")
                    Else
                        sSalePersonDealerManagers += ", " & dr.Item("FirstName") & " " & dr.Item("LastName")
                    End If
                Next
                If Not sSalePersonDealerManagers = String.Empty Then
                    txtSalePersonDealerManager.Text = TranslateText(sSalePersonDealerManagers)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Hands the ConnectionID of the current grid row to the owner and usually closes the form. How
    ''' it is handed back depends on the owner, as for Close.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim m_CurrencyManager As CurrencyManager
        Dim m_DataRowView As DataRowView
        Dim iDetails() As Integer
        Try
            If dgResult.CurrentRow Is Nothing Then
                Return
            End If
            If Not dgResult.CurrentRow.Index = -1 Then
                ' ReDim with upper bound 1 makes a two-element array; only element 0 is filled,
                ' and the whole array goes to the commission reconciliation owners.
                ReDim iDetails(1)
                ' The ID comes from the binding's current DataRowView for the grid's data source,
                ' not from the grid row's cells.
                m_CurrencyManager = BindingContext(Me.dgResult.DataSource)
                m_DataRowView = m_CurrencyManager.Current
                iDetails(0) = m_DataRowView("ConnectionID")


                If TypeOf SalestarOwner Is frmDealerConnectionRegistrationManually Then
                    CType(SalestarOwner, frmDealerConnectionRegistrationManually).SetConnection(iDetails(0), Nothing, True, False)
                    Me.Close()
                ElseIf TypeOf Me.SalestarOwner Is frmDealerConnectionReturn Then
                    'check if search complete
                    CType(SalestarOwner, frmDealerConnectionReturn).SetConnection = iDetails(0)
                    ' The return owner receives the connection first. If it then reports that the
                    ' search is not complete, the dialog stays open without a result.
                    If CType(SalestarOwner, frmDealerConnectionReturn).SearchComplete = False Then Exit Sub
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                ElseIf TypeOf SalestarOwner Is frmAddRemoveConnectionComponent Then
                    CType(SalestarOwner, frmAddRemoveConnectionComponent).SetConnection(iDetails(0), Nothing)
                    Me.Close()
                Else
                    ' The remaining owners are matched by their Name text. Any other owner name
                    ' falls through, and the dialog stays open.
                    Select Case SalestarOwner.Name
                        Case "frmCommissionReconciliationResolve"
                            CType(SalestarOwner, frmCommissionReconciliationResolve).MappedConnectionID = iDetails
                            Me.Close()
                        Case "frmCommissionReconciliation"
                            CType(SalestarOwner, frmCommissionReconciliation).MappedConnectionID = iDetails
                            Me.Close()
                    End Select
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.ApplicationDisplayName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' The button is disabled and the wait cursor shown during the search. The Finally
            ' block restores both even when the search throws.
            btnSearch.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            lblCount.Text = ""
            ' An unchecked activation date picker sends 01/01/1800 in place of its date.
            Call SearchConnection(cmbNetwork.SelectedValue, IIf(dtpDateFrom.Checked = True, dtpDateFrom.Value.Date, "01/01/1800"), IIf(dtpDateTo.Checked = True, dtpDateTo.Value.Date, "01/01/1800"), txtReference.Text.Trim, txtPhoneNO.Text.Trim, txtIMEI.Text.Trim, txtNote.Text.Trim)
            Call BindSerchData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, cSession.ApplicationDisplayName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            btnSearch.Enabled = True
            ' The count shown is the number of grid rows, which is the rows returned. It can be
            ' below the RecordsCount shown in lblSearchResults.
            lblCount.Text = "[" & dgResult.Rows.Count & "] " & TranslateText("records found.")
        End Try
    End Sub

    ''' <summary>
    ''' The manual registration owner gets SetConnection with 0, and the commission owners get
    ''' MappedConnectionID set to Nothing. Every other owner, including
    ''' frmAddRemoveConnectionComponent, just closes through Case Else.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If TypeOf SalestarOwner Is frmDealerConnectionRegistrationManually Then
            CType(SalestarOwner, frmDealerConnectionRegistrationManually).SetConnection(0, Nothing, True, False)
            Me.Close()
        ElseIf TypeOf SalestarOwner Is frmDealerConnectionReturn Then
            Me.Close()
        Else
            Select Case SalestarOwner.Name
                Case "frmCommissionReconciliationResolve"
                    CType(SalestarOwner, frmCommissionReconciliationResolve).MappedConnectionID = Nothing
                    Me.Close()
                Case "frmCommissionReconciliation"
                    CType(SalestarOwner, frmCommissionReconciliation).MappedConnectionID = Nothing
                    Me.Close()
                Case Else
                    Me.Close()
            End Select
        End If
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNote.Click

    End Sub
    ''' <summary>
    ''' Moving the From disconnect date also moves the To date to the same value, so the range
    ''' starts as a single day until To is changed.
    ''' </summary>
    Private Sub dtpDisconectDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDisconectDateFrom.ValueChanged
        dtpDisconectDateTo.Value = dtpDisconectDateFrom.Value
    End Sub

    Private Sub dtpDisconectDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDisconectDateTo.ValueChanged

    End Sub

    ''' <summary>
    ''' Repeats the current search with bShowAll set, so the service returns every match, and then
    ''' rebinds the grid. It does nothing until a search has bound data.
    ''' </summary>
    Private Sub lnkShowAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkShowAll.LinkClicked
        Try
            If dgResult.DataSource Is Nothing Then
                Return
            End If
            Me.Cursor = cSession.BusyMousePointer
            SearchConnection(cmbNetwork.SelectedValue, IIf(dtpDateFrom.Checked = True, dtpDateFrom.Value.Date, "01/01/1800"), IIf(dtpDateTo.Checked = True, dtpDateTo.Value.Date, "01/01/1800"), txtReference.Text.Trim, txtPhoneNO.Text.Trim, txtIMEI.Text.Trim, txtNote.Text.Trim, True)
            BindSerchData()
            ' Found and displayed counts are both set to RecordsCount, replacing the label text
            ' that DisplaySearchResults just wrote.
            Dim RecordCount As String = mdsConnectionSearch.Tables("tblConnectionSearch1").Rows(0).Item("RecordsCount")
            lblSearchResults.Text = RecordCount & " " & TranslateText("record(s) found") & ", " & RecordCount & " " & TranslateText("record(s) displayed.")
            ' The link stays disabled until a later search lets DisplaySearchResults enable it
            ' again.
            lnkShowAll.Enabled = False
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, cSession.ApplicationDisplayName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the "found, displayed" status text from RecordsCount in the first row of
    ''' tblConnectionSearch1. If that table has no rows, Rows(0) throws and the error is shown here
    ''' instead of reaching the caller.
    ''' </summary>
    Private Sub DisplaySearchResults(bShowAll As Boolean)
        Dim NumberOfRecordstobeDisplayed_ As Integer
        Dim RecordsFound As Integer
        Try
            NumberOfRecordsToBeDisplayed = 100
            lblSearchResults.Text = ""
            lblSearchResults.Text = mdsConnectionSearch.Tables("tblConnectionSearch1").Rows(0).Item("RecordsCount") & " record(s) found, "
            ' The link is enabled only when more than the cap of 100 exist. Otherwise it stays
            ' visible but disabled.
            If NumberOfRecordsToBeDisplayed < mdsConnectionSearch.Tables("tblConnectionSearch1").Rows(0).Item("RecordsCount") Then
                pnlSearchStatus.Visible = True
                lnkShowAll.Visible = True
                lnkShowAll.Enabled = True
                lblSearchResults.Visible = True
            Else
                lblSearchResults.Visible = True
                lnkShowAll.Visible = True
                lnkShowAll.Enabled = False
            End If
            RecordsFound = mdsConnectionSearch.Tables("tblConnectionSearch1").Rows(0).Item("RecordsCount")
            If bShowAll = True Then
                NumberOfRecordsToBeDisplayed = RecordsFound
            End If
            ' Displayed count is the smaller of RecordsCount and the cap. For example, 250 found
            ' without Show All gives 100 and the hint text; 40 found gives 40; with Show All the
            ' cap becomes 250, so 250 shows.
            NumberOfRecordstobeDisplayed_ = IIf(RecordsFound < NumberOfRecordsToBeDisplayed, RecordsFound, NumberOfRecordsToBeDisplayed)
            If NumberOfRecordstobeDisplayed_ < RecordsFound Then
                lblSearchResults.Text = lblSearchResults.Text & NumberOfRecordstobeDisplayed_ & " " & TranslateText("record(s) displayed. (Click ‘Show All’ to display the rest of the records)")
            Else
                lblSearchResults.Text = lblSearchResults.Text & NumberOfRecordstobeDisplayed_ & " " & TranslateText("record(s) displayed.")
            End If
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, cSession.ApplicationDisplayName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
