' Sets up the column layouts for the opportunities and call-history grids on the customer call
' form, and loads one prospect's data from the web service into form-level tables.
' GetProspectToDisplay runs ClearScreen first. It then asks ProspectDetailList for a data set,
' passing type code 1 for customers and 2 otherwise, and copies each named table that is present
' into its own field. Call history is fetched by a separate service call, which runs only when
' that data set contains a tblCallHistory table. Each method catches its own exceptions and shows
' the message in a box instead of rethrowing.
Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Partial Public Class frmCustomerCall
    Inherits frmBase

    Private Sub CreateGridColumnStyleForOpportunity()
        Try
            ' The shared styling is applied first, so any of the same properties it sets are
            ' overridden by the assignments that follow.
            mCommon.GridStyling(dgvOpportunities)
            dgvOpportunities.AllowUserToAddRows = False
            ' With automatic generation off, binding a table adds no columns of its own, so only
            ' the columns added below are shown and table fields without a column stay hidden.
            dgvOpportunities.AutoGenerateColumns = False
            ' Header visual styles are turned off so custom header styling is used instead of the
            ' system theme.
            dgvOpportunities.EnableHeadersVisualStyles = False
            dgvOpportunities.ScrollBars = ScrollBars.Both
            dgvOpportunities.RowHeadersVisible = True
            dgvOpportunities.MultiSelect = False
            dgvOpportunities.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvOpportunities.Columns.Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNo", 90, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(mCommon.AddDataGridViewColumn("Contract End Date", "ContractEndDate", 100, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(mCommon.AddDataGridViewColumn("Status", "Status", 75, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(mCommon.AddDataGridViewColumn("Network", "Network", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(mCommon.AddDataGridViewColumn("Handset", "Handset", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(mCommon.AddDataGridViewColumn("Tariff", "Tariff", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvOpportunities.Columns.Add(mCommon.AddDataGridViewColumn("Note", "Note", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds eight visible columns, the last one an image column, then eight zero-width columns
    ''' that are hidden by name further down so each row can still carry its ids and media fields.
    ''' </summary>
    Private Sub CreateGridColumnStyleForCallHistory()
        Try
            mCommon.GridStyling(dgvCallHistory)
            dgvCallHistory.AllowUserToAddRows = False
            dgvCallHistory.AutoGenerateColumns = False
            dgvCallHistory.EnableHeadersVisualStyles = False
            dgvCallHistory.ScrollBars = ScrollBars.Both
            dgvCallHistory.RowHeadersVisible = True
            dgvCallHistory.MultiSelect = False
            dgvCallHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("Date", "CreatedDate", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("Contact", "Contact", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("Activity Type", "ActivityType", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNo", 70, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("Notes", "Note", 200, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("Result", "Result", 110, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("Staff", "CreatedEmployee", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            ' The image column gets an empty header.
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("", "img", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            ' The names given to these zero-width columns must match the names looked up below; a
            ' lookup that finds no column returns Nothing, setting Visible on it throws, and the
            ' handler ends the setup early.
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("CallTypeID", "CallTypeID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("BPlayButton", "BPlayButton", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("CallID", "CallID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("MediaType", "MediaType", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("FileType", "FileType", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("CommunicationMediaTypeID", "CommunicationMediaTypeID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("Media", "Media", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dgvCallHistory.Columns.Add(mCommon.AddDataGridViewColumn("CustomerHistoryID", "CustomerHistoryID", 0, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            'disable sort
            For Each col As DataGridViewColumn In dgvCallHistory.Columns
                ' This overrides the Automatic sort mode passed for every column above, so the
                ' user cannot re-sort the history and rows keep the order they are bound in.
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            dgvCallHistory.Columns("CallTypeID").Visible = False
            dgvCallHistory.Columns("BPlayButton").Visible = False
            dgvCallHistory.Columns("CallID").Visible = False
            dgvCallHistory.Columns("FileType").Visible = False
            dgvCallHistory.Columns("CommunicationMediaTypeID").Visible = False
            dgvCallHistory.Columns("MediaType").Visible = False
            dgvCallHistory.Columns("Media").Visible = False
            dgvCallHistory.Columns("CustomerHistoryID").Visible = False

            ' SetGridImage runs only after every column exists and the hidden columns are set.
            SetGridImage()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ' <summary>
    '    Method to get prospect details
    ' </summary>
    Private Sub GetProspectToDisplay()
        Try
            ' Each field below is replaced only when its table is present, so a table missing from
            ' the result leaves that field as it was when this method started, unless ClearScreen
            ' resets it.
            ClearScreen()
            ' This empty data set is replaced by the service result; if the service returns
            ' Nothing, every guard below is skipped and no field changes.
            Dim ds As DataSet = New DataSet

            ' The same lead id, logged-in employee id (as a string) and dealer code go to both
            ' calls; only the type argument differs, 1 for Customer and 2 for every other prospect
            ' type.
            If tProspectType = frmCustomerCall.ProspectType.Customer Then
                ds = Calritro.View.Common.Common.oWS.ProspectDetailList(iCustomerLeadID, 1, CStr(cSession.LogedInEmployeeID), cSession.DealerCode)
            Else

                ds = Calritro.View.Common.Common.oWS.ProspectDetailList(iCustomerLeadID, 2, CStr(cSession.LogedInEmployeeID), cSession.DealerCode)

            End If
            If Not ds Is Nothing AndAlso Not ds.Tables("tblUserCount") Is Nothing Then
                ' Copy gives the field its own table with structure and rows, detached from the
                ' returned data set.
                dtProspectsCount = ds.Tables("tblUserCount").Copy
            End If
            If Not ds Is Nothing AndAlso Not ds.Tables("tblProspectDetailList") Is Nothing Then
                dtProspectDetails = ds.Tables("tblProspectDetailList").Copy
            End If
            If Not ds Is Nothing AndAlso Not ds.Tables("tblSaleHistory") Is Nothing Then
                dtSaleHistory = ds.Tables("tblSaleHistory").Copy
            End If
            ' Here tblCallHistory only acts as a trigger: its rows are not used, and the history
            ' shown comes from a second service call.
            If Not ds Is Nothing AndAlso Not ds.Tables("tblCallHistory") Is Nothing Then

                ' Both range dates get the same early date. CDate reads the string by the current
                ' culture, but day and month are both 1, so the result is the same date either
                ' way.
                Dim dProspectLeadCreatedDate As Date = CDate("01/01/1800")
                Dim dProspectLeadCreatedTillDate As Date = CDate("01/01/1800")
                If tProspectType = frmCustomerCall.ProspectType.Customer Then
                    ' Customers use the customer history list and all other prospect types use the
                    ' lead history list. Only the first table of the result is kept; a result of
                    ' Nothing, or one with no tables, throws and is handled by the catch below.
                    dtCallHistory = Calritro.View.Common.Common.oWS.CustomerCommunocationHistoryList(iCustomerLeadID, 0, 0, 0, 0, dProspectLeadCreatedDate, _
                              dProspectLeadCreatedTillDate, "", 0, cSession.DealerCode, cSession.LogedInEmployeeID).Tables(0)
                Else

                    dtCallHistory = Calritro.View.Common.Common.oWS.LeadCommunicationHistoryList(iCustomerLeadID, 0, 0, 0, 0, dProspectLeadCreatedDate, _
                             dProspectLeadCreatedTillDate, "", 0, cSession.DealerCode, cSession.LogedInEmployeeID).Tables(0)
                End If
            End If
            If Not ds Is Nothing AndAlso Not ds.Tables("tblOpportunity") Is Nothing Then
                dtOpportunity = ds.Tables("tblOpportunity").Copy
            End If
            If Not ds Is Nothing AndAlso Not ds.Tables("tblContact") Is Nothing Then
                dtContact = ds.Tables("tblContact").Copy
                ' ToTable with distinct set to true keeps one row for each unique combination of
                ' these four columns. For example, three tblContact rows for ContactID 5 with the
                ' same display name and flags, differing only in other columns, become a single
                ' row in dtContactDistinct.
                Dim astrColumns() As String = {"ContactID", "CustomerDisplayName", "bDicisionMaker", "bPrimaryContact"}
                dtContactDistinct = dtContact.DefaultView.ToTable(True, astrColumns)
            End If
        Catch oException As Exception
            ' An exception stops the load at the failing step, so the tables that would have been
            ' copied after it keep their earlier values. This method uses MessageBox.Show
            ' directly, while the grid methods use mCommon.MsgBox.
            MessageBox.Show(oException.Message.ToString, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

End Class
