' Searches phone connections through the shared web service proxy, lists the results in a grid
' with a tick column, and opens a frmConnectionView for the ticked connection IDs. A search runs
' SearchConnection, which rebuilds mdsConnectionSearch from the service reply and reports counts
' through DisplaySearchResults. BindSerchData then rebuilds the grid columns and binds the new
' table, so it must run after every search. Search values come from header and advanced-panel
' controls, and the lookup combos are filled each time the Advanced label is clicked. Sales person
' and account manager choices arrive through the two public selection properties, with the ID
' string defaulting to "All".
Option Compare Text

Imports Calritro.View.Common

Public Class frmConnectionViewSearch
    Inherits frmBase

    Private iServiceProviderID As Integer
    ''' <summary>
    ''' Replaced by a new DataSet on every search. It holds tblConnectionSearch (the result rows)
    ''' and tblConnectionSearch1, whose first row carries RecordsCount. It stays Nothing until the
    ''' first search, so code before then must not touch its tables.
    ''' </summary>
    Private mdsConnectionSearch As DataSet
    ''' <summary>
    ''' Default view of tblConnectionSearch, bound to dgResult. Select All walks this view, so it
    ''' reaches only the rows the view exposes.
    ''' </summary>
    Private mdvSearchData As DataView
    Private drSelectedSalePersonDealerManagers() As DataRow
    ''' <summary>
    ''' "All" is a marker for no filter. SearchConnection sends an empty string in its place, and
    ''' with Option Compare Text that check ignores letter case.
    ''' </summary>
    Private strSelectedSalePersonDealerManagerIDs As String = "All"
    ''' <summary>
    ''' Cap on the number of rows shown. DisplaySearchResults resets it to 100 each time and raises
    ''' it to the total count only for Show All.
    ''' </summary>
    Private NumberOfRecordsToBeDisplayed As Integer

#Region "Properties"

    Public Property ServiceProvider() As Integer
        Get
            Return iServiceProviderID
        End Get
        Set(ByVal value As Integer)
            iServiceProviderID = value
        End Set
    End Property

    ''' <summary>
    ''' A Nothing value is ignored, so the previous rows and textbox text stay as they are; clearing
    ''' is done by btnClearSalePersonDealerManager_Click. Any other value refreshes the textbox at
    ''' once.
    ''' </summary>
    Public Property SelectedSalePersonDealerManagers() As DataRow()
        Get
            Return Me.drSelectedSalePersonDealerManagers
        End Get
        Set(ByVal value As DataRow())
            If value IsNot Nothing Then
                Me.drSelectedSalePersonDealerManagers = value
                DisplaySalePersonDealerManagers()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from the rows and never rebuilt from them, so whoever sets the rows must also set
    ''' this string for the textbox and the search to agree.
    ''' </summary>
    Public Property SelectedSalePersonDealerManagerIDs() As String
        Get
            Return Me.strSelectedSalePersonDealerManagerIDs
        End Get
        Set(ByVal value As String)
            Me.strSelectedSalePersonDealerManagerIDs = value
        End Set
    End Property

#End Region

#Region "Event"

    Private Sub frmConnectionViewSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            NumberOfRecordsToBeDisplayed = 100
            lblSearchResults.Visible = False
            lnkShowAll.Visible = False
            ' The From date defaults to one calendar month before today but starts unchecked, so
            ' it filters nothing until the user ticks it.
            dtpDateFrom.Value = DateAdd(DateInterval.Month, -1, Now.Date)
            dtpDateFrom.Checked = False
            ' No search has run yet, so this call only builds the empty grid columns.
            BindSerchData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            If dgResult.CurrentRow Is Nothing Then
                Exit Sub
            End If
            If dgResult.CurrentRow.Index <> -1 Then
                Dim iConnection() As Integer, drs() As DataRow
                ' Counts the ticked rows first so that an empty selection gets a message instead
                ' of opening an empty view.
                drs = mdsConnectionSearch.Tables("tblCOnnectionSearch").Select("bSelect = True")
                If drs.Length = 0 Then
                    MessageBox.Show("No connections selected.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                iConnection = GetSelected()
                ' Only one frmConnectionView may be open. If one is found among the forms owned by
                ' this form or its owner chain, the click does nothing and the open view keeps its
                ' old IDs.
                If FormLoaded("frmConnectionView") Then
                    Exit Sub
                Else
                    Dim oScreen As New frmConnectionView
                    oScreen.SalestarOwner = Me
                    oScreen.ConnectionIDs = iConnection
                    oScreen.Show()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' A search with no filter at all asks for confirmation first; Yes falls through to the
            ' search and No returns.
            If IsWithFilter() = False Then
                Dim oMsgBoxResult As DialogResult = MessageBox.Show("Search will take several minutes.Do you want to continue?",
                            "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                Select Case oMsgBoxResult
                    Case DialogResult.Yes
                    Case DialogResult.No
                        Exit Sub
                End Select
            End If

            ' Blocks a second click while the call runs. The Finally block re-enables the button
            ' and restores the cursor even when the search fails.
            btnSearch.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            lblCount.Text = ""

            ' An unchecked date picker sends the fixed date 01/01/1800, and a combo with no value
            ' sends 0, the same ID as the << All >> entries. bShowAll is False, so the row cap
            ' applies.
            SearchConnection(IIf(cmbNetwork.SelectedValue Is Nothing, 0, cmbNetwork.SelectedValue), IIf(dtpDateFrom.Checked, dtpDateFrom.Value.Date, "01/01/1800"), IIf(dtpDateTo.Checked, dtpDateTo.Value.Date, "01/01/1800"), txtReference.Text.Trim, txtSaleReference.Text.Trim, _
                             txtPhoneNO.Text.Trim, txtIMEI.Text.Trim, txtNote.Text.Trim, IIf(cmbConStatus.SelectedValue Is Nothing, 0, cmbConStatus.SelectedValue), False)

            ' SearchConnection swapped in a new DataSet, so the grid must be rebound or it would
            ' keep showing the old table.
            BindSerchData()

            ' A single result is ticked automatically so Select can open it without a manual tick.
            If (mdsConnectionSearch IsNot Nothing) AndAlso (mdsConnectionSearch.Tables.Count > 0) AndAlso (mdsConnectionSearch.Tables(0).Rows.Count = 1) Then
                mdsConnectionSearch.Tables(0).Rows(0)("bSelect") = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            btnSearch.Enabled = True
            ' Counts the grid rows, which is the capped number returned, not RecordsCount; with
            ' 250 matches and a cap of 100 it shows [100].
            Me.lblCount.Text = "[" & dgResult.Rows.Count & "] " & Calritro.View.Common.mCommon.TranslateText("records found.")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub dtpDisconectDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDisconectDateFrom.ValueChanged
        ' Moving the From date drags the To date to the same value, so the range starts as a
        ' single day.
        dtpDisconectDateTo.Value = dtpDisconectDateFrom.Value
    End Sub

    Private Sub lblAdvance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAdvance.Click
        Try

            ' Tag toggles between 0 and 1. An unset Tag is Nothing, which VB compares as equal to
            ' 0, so the first click opens the advanced panel.
            If lblAdvance.Tag = 0 Then
                lblAdvance.Tag = 1
                lblAdvance.Text = ">> Simple"
                pnlAdvance.Visible = True
            Else
                lblAdvance.Tag = 0
                lblAdvance.Text = "<< Advanced Search"
                pnlAdvance.Visible = False
            End If
            ' Runs on both toggles and resets the Site, Network and Status combos to fresh data
            ' sources, which drops any value chosen earlier.
            LoadAllLookupData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSelectAll.Click
        Dim i As Integer

        Try
            If dgResult.RowCount = 0 Then Exit Sub
            ' CurrentRow.Index is checked after RowCount so that an empty grid exits first.
            If dgResult.CurrentRow.Index = -1 Then
                Exit Sub
            End If

            ' Writes 1 into the Boolean bSelect column, which stores True for every row in the
            ' view.
            For i = 0 To mdvSearchData.Count - 1
                mdvSearchData(i)("bSelect") = 1
            Next
            ' Commits the tick edits so the rows hold them as current values.
            mdsConnectionSearch.Tables("tblConnectionSearch").AcceptChanges()
            dgResult.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSelectNone.Click
        Try
            If dgResult.RowCount = 0 Then Exit Sub
            If dgResult.CurrentRow.Index = -1 Then
                Exit Sub
            End If
            Dim drwSearch As DataRow

            ' Unlike Select All, this clears every row in the table, not just the rows in the
            ' view.
            For Each drwSearch In mdsConnectionSearch.Tables("tblConnectionSearch").Rows
                drwSearch("bSelect") = 0
            Next
            mdsConnectionSearch.Tables("tblConnectionSearch").AcceptChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSalePersonDealerManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSalePersonDealerManager.Click
        Try
            ' Modal dialog that has this form as SalestarOwner. It is disposed once closed, after
            ' any selection it made has been pushed through this form's public properties.
            Dim frm As New frmSalesPersonDealerManagerSearch
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClearSalePersonDealerManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearSalePersonDealerManager.Click
        Try
            ' Puts back the "All" marker and text, matching the state before any selection was
            ' made.
            drSelectedSalePersonDealerManagers = Nothing
            strSelectedSalePersonDealerManagerIDs = "All"
            txtSalePersonDealerManager.Text = Calritro.View.Common.mCommon.TranslateText("All")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Asks the web service for matching connections and refreshes the count labels. Callers must
    ''' call BindSerchData afterwards, because the new DataSet is not bound here.
    ''' </summary>
    Private Function SearchConnection(ByVal iserviceProviderID As Integer, ByVal dtActivatedDateFrom As Date, _
              ByVal dtActivatedDateTo As Date, ByVal sConnectionReference As String, ByVal SaleOrderReference As String, _
                        ByVal sPhoneNo As String, ByVal sIMEI As String, ByVal sNote As String, ByVal iConStatus As Integer, Optional ByVal bShowAll As Boolean = False) As Boolean

        Dim oCSAuthentication As ws.cSalestarAuthentication
        Try
            mdsConnectionSearch = New DataSet

            If sConnectionReference.Trim <> "" Then
                ' Wraps a non-blank reference in % wildcards for a contains match, so "ABC"
                ' becomes "%ABC%". A blank value is sent unchanged.
                sConnectionReference = "%" & sConnectionReference & "%"
            End If
            If SaleOrderReference.Trim <> "" Then
                SaleOrderReference = "%" & SaleOrderReference & "%"
            End If

            ' Puts the session credentials on the shared proxy before each call, so the request
            ' runs as the logged-in user.
            oCSAuthentication = New ws.cSalestarAuthentication
            oCSAuthentication.UserName = cSession.UserName
            oCSAuthentication.Password = cSession.Password
            Common.oWS.cSalestarAuthenticationValue = oCSAuthentication

            ' Site, tariff, disconnect and renew dates, dealer, customer and postcode come
            ' straight from the advanced-panel controls, visible or not, using the same 0 and
            ' 01/01/1800 values for empty input. The logged-in employee ID and dealer code also
            ' come from cSession.
            mdsConnectionSearch.Merge(Common.oWS.ConnectionViewSearchWithEmployee(iserviceProviderID, dtActivatedDateFrom, dtActivatedDateTo,
                        sConnectionReference, SaleOrderReference, sPhoneNo, sIMEI, 0, IIf(cmbSite.SelectedValue Is Nothing, 0, cmbSite.SelectedValue), True, _
                        txtTarrifName.Text.Trim, sNote, IIf(dtpDisconectDateFrom.Checked, dtpDisconectDateFrom.Value.Date, "01/01/1800"), IIf(dtpDisconectDateTo.Checked, dtpDisconectDateTo.Value.Date, "01/01/1800"),
                        txtDealerName.Text.Trim, txtCustomerName.Text.Trim, txtPostCode.Text.Trim, cSession.LogedInEmployeeID, iConStatus, IIf(dtpReNewDateFrom.Checked, dtpReNewDateFrom.Value.Date, "01/01/1800"), IIf(dtpReNewDateTo.Checked, dtpReNewDateTo.Value.Date, "01/01/1800"), _
                        IIf(strSelectedSalePersonDealerManagerIDs = "All", "", strSelectedSalePersonDealerManagerIDs), cSession.DealerCode, bShowAll))

            ' Reads RecordsCount from the first row of tblConnectionSearch1, so the reply must
            ' contain that table with at least one row.
            DisplaySearchResults(bShowAll)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function BindSerchData() As Boolean
        Try
            ' Columns are rebuilt before binding, so the grid always has its fixed column set even
            ' when there is no data.
            CreateGridStyle()
            If mdsConnectionSearch IsNot Nothing Then
                mdvSearchData = mdsConnectionSearch.Tables("tblConnectionSearch").DefaultView
                ' Editing is allowed only so the tick column can change; adding and deleting rows
                ' through the view is blocked.
                With mdvSearchData
                    .AllowDelete = False
                    .AllowEdit = True
                    .AllowNew = False
                End With
                dgResult.DataSource = mdvSearchData
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub LoadConnectionStatus()
    End Sub

    Private Sub LoadSites()
        Dim dsSite As DataSet
        Dim drSite As DataRow

        ' Works on a copy so the << All >> row is not added to the session's own site list.
        dsSite = cSession.SiteList.Copy
        drSite = dsSite.Tables(0).NewRow
        ' Site ID 0 is the no-filter value that SearchConnection sends for Site.
        drSite.Item("SiteID") = 0
        drSite.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>")
        dsSite.Tables(0).Rows.InsertAt(drSite, 0)

        ' The << All >> row went into Tables(0), but the binding goes through the name tblSite, so
        ' both must refer to the same table.
        cmbSite.DataSource = dsSite.Tables("tblSite").DefaultView
        cmbSite.DisplayMember = "Name"
        cmbSite.ValueMember = "SiteID"
        cmbSite.SelectedValue = 0
        drSite = Nothing

    End Sub

    Private Function CreateGridStyle()
        Try
            mCommon.GridStyling(dgResult)
            With dgResult
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = True
                ' With auto-generation off, only the columns added below appear, each bound to its
                ' named field in tblConnectionSearch.
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                With .Columns
                    .Clear()
                    ' The tick column bound to bSelect, the flag read by btnSelect_Click,
                    ' GetSelected and the select-all and select-none links.
                    .Add(mCommon.AddDataGridViewColumn("Select", "bSelect", 45, DataGridViewContentAlignment.TopCenter, False, mCommon.GridColumnType.BoolColumn))
                    .Add(mCommon.AddDataGridViewColumn("Service Provider", "ServiceProvider", 150, ContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))

                    .Add(mCommon.AddDataGridViewColumn("Connection Reference", "Reference", 150, ContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))

                    ' Shows day, short month name, four-digit year and 12-hour time with AM/PM.
                    .Add(mCommon.AddDataGridViewColumn("Date", "ConnectionDate", 100, ContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt"))

                    .Add(mCommon.AddDataGridViewColumn("Tariff", "Tariff", 150, ContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))

                    .Add(mCommon.AddDataGridViewColumn("Handset", "HandSet", 150, ContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))

                    .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, ContentAlignment.MiddleLeft, True,
                                    mCommon.GridColumnType.TextColumn))

                    .Add(mCommon.AddDataGridViewColumn("Status", "ConnectionStatus", 115, ContentAlignment.MiddleLeft, True,
                                    mCommon.GridColumnType.TextColumn))

                    .Add(mCommon.AddDataGridViewColumn("Customer/Dealer", "CustomerName", 150, ContentAlignment.MiddleLeft, True,
                                    mCommon.GridColumnType.TextColumn))

                    .Add(mCommon.AddDataGridViewColumn("ConnectionID", "ConnectionID", 150, ContentAlignment.MiddleLeft, True,
                                    mCommon.GridColumnType.TextColumn, , , , , , , , , , , False))

                    .Add(mCommon.AddDataGridViewColumn("Note", "Note", 200, ContentAlignment.MiddleLeft, True,
                                    mCommon.GridColumnType.TextColumn))

                    .Add(mCommon.AddDataGridViewColumn("Sale Reference", "SaleOrderRef", 120, ContentAlignment.MiddleLeft, True,
                                    mCommon.GridColumnType.TextColumn))

                    .Add(mCommon.AddDataGridViewColumn("SIM Phone Number", "PhoneNumberSIM", 100, ContentAlignment.MiddleLeft, True,
                                    mCommon.GridColumnType.TextColumn))

                    .Add(mCommon.AddDataGridViewColumn("Sale Person/Account Manager", "SalePersonDealerManager", 200, ContentAlignment.MiddleLeft, True,
                                    mCommon.GridColumnType.TextColumn))
                End With

            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True as soon as any direct child of pnlHeader or pnlAdvance holds a value. A control
    ''' counts only if its exact type is TextBox, DateTimePicker or ComboBox, so subclasses and
    ''' controls nested in other containers are skipped. If an error occurs, it shows a message and
    ''' returns False, so the no-filter warning appears.
    ''' </summary>
    Private Function IsWithFilter() As Boolean
        Try
            Dim ctrl As Control

            For Each ctrl In Me.pnlHeader.Controls
                If ctrl.GetType Is GetType(TextBox) Then
                    If ctrl.Text <> "" Then
                        Return True
                    End If
                ElseIf ctrl.GetType Is GetType(DateTimePicker) Then
                    If DirectCast(ctrl, DateTimePicker).Checked = True Then
                        Return True
                    End If
                ElseIf ctrl.GetType Is GetType(ComboBox) Then
                    ' A combo with no value compares as not greater than 0, so the << All >> entry
                    ' with ID 0 counts as no filter.
                    If DirectCast(ctrl, ComboBox).SelectedValue > 0 Then
                        Return True
                    End If
                End If
            Next

            ' The advanced panel is checked even when hidden, because SearchConnection reads its
            ' controls either way.
            For Each ctrl In Me.pnlAdvance.Controls
                If ctrl.GetType Is GetType(TextBox) Then
                    If ctrl.Text <> "" Then
                        Return True
                    End If
                ElseIf ctrl.GetType Is GetType(DateTimePicker) Then
                    If DirectCast(ctrl, DateTimePicker).Checked = True Then
                        Return True
                    End If
                ElseIf ctrl.GetType Is GetType(ComboBox) Then
                    If DirectCast(ctrl, ComboBox).SelectedValue > 0 Then
                        Return True
                    End If
                End If
            Next

            Return False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Looks for a form by Name among the forms owned by this form, then up to three levels of
    ''' SalestarOwner. It stops at the first owner that is Nothing or no frmBase (the tabbed main window).
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        Dim oScreen As Form

        For Each oScreen In Me.OwnedForms
            ' Option Compare Text makes this name match ignore case.
            If FormName = oScreen.Name Then
                Return True
            End If
        Next

        If SalestarOwner Is Nothing Then
            Return False
        Else
            For Each oScreen In SalestarOwner.OwnedForms
                If FormName = oScreen.Name Then
                    Return True
                End If
            Next
        End If

        ' The casts below rely on this check, which has already returned when the owner is not a
        ' frmBase.
        If Not TypeOf SalestarOwner Is frmBase OrElse (CType(SalestarOwner, frmBase)).SalestarOwner Is Nothing Then
            Return False
        Else
            For Each oScreen In (CType(SalestarOwner, frmBase)).SalestarOwner.OwnedForms
                If FormName = oScreen.Name Then
                    Return True
                End If
            Next
        End If

        If Not TypeOf (CType(SalestarOwner, frmBase)).SalestarOwner Is frmBase OrElse (CType((CType(SalestarOwner, frmBase)).SalestarOwner, frmBase)).SalestarOwner Is Nothing Then
            Return False
        Else
            For Each oScreen In (CType((CType(SalestarOwner, frmBase)).SalestarOwner, frmBase)).SalestarOwner.OwnedForms
                If FormName = oScreen.Name Then
                    Return True
                End If
            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' Collects ConnectionID from the ticked rows of tblConnectionSearch, in table order, to pass
    ''' to frmConnectionView.
    ''' </summary>
    Private Function GetSelected() As Integer()
        Dim drSelected(), dr As DataRow
        Dim i As Integer = 0
        Dim iConnectionSearch() As Integer
        Try
            drSelected = mdsConnectionSearch.Tables("tblConnectionSearch").Select("bSelect = 1 ")
            ReDim iConnectionSearch(drSelected.Length)
            For Each dr In drSelected
                iConnectionSearch(i) = dr("ConnectionID")
                i = i + 1
            Next
            Return iConnectionSearch
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub LoadAllLookupData()
        Try
            LoadSites()

            ' Requests both lookup types, then reads them back from cSession.ReferenceData.
            Dim rdTypes(1) As wsReference.ReferenceDataType
            rdTypes(0) = wsReference.ReferenceDataType.Network
            rdTypes(1) = wsReference.ReferenceDataType.ConnectionStatus

            Common.GetReferenceData(rdTypes)

            Dim lstNetwork As List(Of wsReference.ReferenceData) = Nothing
            Dim lstConStatus As List(Of wsReference.ReferenceData) = Nothing

            ' A type that is missing leaves its list as Nothing. The Count below then throws, the
            ' handler shows the message, and the combos keep their old sources.
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.Network, lstNetwork)
            cSession.ReferenceData.TryGetValue(wsReference.ReferenceDataType.ConnectionStatus, lstConStatus)

            ' The array bound equals Count, which gives Count + 1 slots: slot 0 holds << All >>
            ' and the list fills slots 1 onward. Five networks give six entries.
            Dim rdNetwork(lstNetwork.Count) As wsReference.ReferenceData
            Dim rdConStatus(lstConStatus.Count) As wsReference.ReferenceData
            Dim rdTemp As New wsReference.ReferenceData
            Dim rdTempCon As New wsReference.ReferenceData

            rdTemp.ID = 0
            rdTemp.Name = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            rdTemp.DataType = wsReference.ReferenceDataType.Network

            lstNetwork.CopyTo(0, rdNetwork, 1, lstNetwork.Count)
            rdNetwork.SetValue(rdTemp, 0)

            ' ID is the value member, so choosing << All >> sends 0 to the search.
            cmbNetwork.DataSource = rdNetwork
            cmbNetwork.DisplayMember = "Name"
            cmbNetwork.ValueMember = "ID"


            rdTempCon.ID = 0
            rdTempCon.Name = Calritro.View.Common.mCommon.TranslateText("<< All >>")
            rdTempCon.DataType = wsReference.ReferenceDataType.ConnectionStatus

            lstConStatus.CopyTo(0, rdConStatus, 1, lstConStatus.Count)
            rdConStatus.SetValue(rdTempCon, 0)

            cmbConStatus.DataSource = rdConStatus
            cmbConStatus.DisplayMember = "Name"
            cmbConStatus.ValueMember = "ID"

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Joins the selected rows into "FirstName LastName, FirstName LastName" for the textbox. An
    ''' empty or Nothing selection leaves the translated "All".
    ''' </summary>
    Private Sub DisplaySalePersonDealerManagers()
        Dim strSalePersonDealerManagers As String
        Dim drSalePersonDealerManager As DataRow

        Try
            txtSalePersonDealerManager.Text = Calritro.View.Common.mCommon.TranslateText("All")
            If Not drSelectedSalePersonDealerManagers Is Nothing AndAlso drSelectedSalePersonDealerManagers.Length > 0 Then
                strSalePersonDealerManagers = String.Empty
                For Each drSalePersonDealerManager In drSelectedSalePersonDealerManagers
                    If strSalePersonDealerManagers = String.Empty Then
                        strSalePersonDealerManagers = drSalePersonDealerManager.Item("FirstName") & " " & drSalePersonDealerManager.Item("LastName")
                    Else
                        strSalePersonDealerManagers += ", " & drSalePersonDealerManager.Item("FirstName") & " " & drSalePersonDealerManager.Item("LastName")
                    End If
                Next
                If strSalePersonDealerManagers <> String.Empty Then
                    txtSalePersonDealerManager.Text = Calritro.View.Common.mCommon.TranslateText(strSalePersonDealerManagers)
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region


    Private Sub lnkShowAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowAll.LinkClicked
        Try
            Dim strNumberOfRecordsFound As String

            ' There is nothing to expand before a first search has bound the grid.
            If dgResult.DataSource Is Nothing Then
                Exit Sub
            End If

            Me.Cursor = cSession.BusyMousePointer

            ' Same filters as btnSearch_Click, but bShowAll True asks the service to return every
            ' match.
            SearchConnection(IIf(cmbNetwork.SelectedValue Is Nothing, 0, cmbNetwork.SelectedValue), IIf(dtpDateFrom.Checked,
                                            dtpDateFrom.Value.Date, "01/01/1800"), IIf(dtpDateTo.Checked, dtpDateTo.Value.Date, "01/01/1800"),
                             txtReference.Text.Trim, txtSaleReference.Text.Trim, txtPhoneNO.Text.Trim, txtIMEI.Text.Trim, txtNote.Text.Trim,
                             IIf(cmbConStatus.SelectedValue Is Nothing, 0, cmbConStatus.SelectedValue), True)

            BindSerchData()

            ' The total comes from the same RecordsCount cell that DisplaySearchResults reads.
            strNumberOfRecordsFound = mdsConnectionSearch.Tables("tblConnectionSearch1").Rows(0)("RecordsCount")
            ' Replaces the label text DisplaySearchResults just wrote, using the total for both
            ' found and displayed.
            lblSearchResults.Text = strNumberOfRecordsFound + " " & Calritro.View.Common.mCommon.TranslateText("record(s) found") & ", " +
                            strNumberOfRecordsFound + " " & Calritro.View.Common.mCommon.TranslateText("record(s) displayed.")

            ' Disabled because every record is already shown; a new normal search enables it again
            ' when more rows exist than the cap.
            lnkShowAll.Enabled = False
            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes "N record(s) found, M record(s) displayed" and decides whether Show All is usable.
    ''' With 250 found and the 100 cap, M is 100, a hint to click Show All is added and the link is
    ''' enabled. With 40 found, M is 40 and the link is visible but disabled.
    ''' </summary>
    Private Sub DisplaySearchResults(ByVal bShowAll As Boolean)
        Dim iFoundRecords, iSearchResults As Integer
        Try
            ' Reset first so that an earlier Show All does not carry its raised cap into a normal
            ' search.
            NumberOfRecordsToBeDisplayed = 100

            lblSearchResults.Text = ""
            lblSearchResults.Text = mdsConnectionSearch.Tables("tblConnectionSearch1").Rows(0)("RecordsCount") & " record(s) found, "

            If NumberOfRecordsToBeDisplayed < mdsConnectionSearch.Tables("tblConnectionSearch1").Rows(0)("RecordsCount") Then
                pnlSearchStatus.Visible = True
                lnkShowAll.Visible = True
                lnkShowAll.Enabled = True
                lblSearchResults.Visible = True
            Else
                lblSearchResults.Visible = True
                lnkShowAll.Visible = True
                lnkShowAll.Enabled = False
            End If

            iFoundRecords = mdsConnectionSearch.Tables("tblConnectionSearch1").Rows(0)("RecordsCount")
            If bShowAll Then
                ' For Show All the cap becomes the total, so the displayed count equals the found
                ' count.
                NumberOfRecordsToBeDisplayed = iFoundRecords
            End If
            ' The displayed count is the smaller of the total and the cap.
            iSearchResults = IIf(iFoundRecords < NumberOfRecordsToBeDisplayed, iFoundRecords, NumberOfRecordsToBeDisplayed)
            If iSearchResults < iFoundRecords Then
                lblSearchResults.Text += iSearchResults & " " & Calritro.View.Common.mCommon.TranslateText("record(s) displayed. (Click ‘Show All’ to display the rest of the records)")
            Else
                lblSearchResults.Text += iSearchResults & " " & Calritro.View.Common.mCommon.TranslateText("record(s) displayed.")
            End If

        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString(), "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
