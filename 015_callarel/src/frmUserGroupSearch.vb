' Lets the user search user groups through the web service, tick some of them in a grid, and pass
' the ticked ones back to a marketing campaign form. A search runs Search, then CreateGroupTable,
' CreateGridColumnStyle and BindSearchResult, in that order, because each step uses what the one
' before left behind. The field dtGroup holds a local copy of the results with an extra Boolean
' "Select" column, and the grid is bound to its default view. That way the ticks the user makes in
' the grid land in dtGroup, where SetSelectedGroupListForMarketingCampaign reads them back.
Option Compare Text

Imports Calritro.View.Common

Public Class frmUserGroupSearch

#Region "Declarations"
    ''' <summary>
    ''' Local copy of the search results plus the "Select" flag column; it stays Nothing until the
    ''' first search that succeeds.
    ''' </summary>
    Private dtGroup As DataTable
    Private dvSearchData As DataView
    ''' <summary>
    ''' Allocation detail rows handed to the owning campaign form; it stays Nothing unless the
    ''' allocation lookup returns exactly two tables.
    ''' </summary>
    Private dtSeletedGroups As DataTable
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Returns the group search results, or Nothing after showing a message box if the call fails;
    ''' the general Catch has no Return, so the function's default value, Nothing, comes back.
    ''' </summary>
    Private Function Search() As DataSet
        Dim sSearchString As String = txtSearchString.Text
        Dim ldSearchResults As DataSet
        Dim oAuthenticate As New Calritro.View.Common.ws.cCalritroAuthentication

        Try
            oAuthenticate.UserName = cSession.UserName
            oAuthenticate.Password = cSession.Password

            ' The session credentials go onto the shared service object before every call, so the
            ' search always runs with the current user's details.
            Calritro.View.Common.Common.oWS.cCalritroAuthenticationValue = oAuthenticate

            'Call the Web Service
            ldSearchResults = Calritro.View.Common.Common.oWS.SearchUserGroups(sSearchString, cSession.DealerCode)

            Return ldSearchResults

        Catch ex1 As System.Web.Services.Protocols.SoapException
            ' Faults are told apart by message text. Any other SOAP fault shows its own message
            ' and still returns Nothing.
            If ex1.Message.Contains("Authentication failed") Then
                MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            ElseIf ex1.Message.Contains("Please supply credentials") Then

                MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Else
                MessageBox.Show(ex1.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the grid's columns from scratch, so a search can be repeated without columns piling
    ''' up.
    ''' </summary>
    Private Sub CreateGridColumnStyle()

        Dim dvcUserGroups As DataGridViewColumnCollection

        Try
            'Apply the common grid styling to this datagrid
            GridStyling(dgvResults)

            'Allow adding of new rows to this grid is TRUE then we can
            'have one blank row appearing at the bottom of the grid
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            'prevent automatic generation of columns as otherwise each
            'time we call the BindObject method we get extra new columns
            dgvResults.AutoGenerateColumns = False
            'allow multiselect
            dgvResults.MultiSelect = True
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' ADD COLUMNS HERE
            dvcUserGroups = dgvResults.Columns

            'Clear out the current set of column definitions
            dvcUserGroups.Clear()

            ' The column order fixes the cell indexes used elsewhere: index 0 is the checkbox, and
            ' index 4 is the column added with "GroupID".
            dvcUserGroups.Add(AddDataGridViewColumn("", "Select", 35, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dvcUserGroups.Add(AddDataGridViewColumn("Name", "Name", 140, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dvcUserGroups.Add(AddDataGridViewColumn("Description", "Description", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dvcUserGroups.Add(AddDataGridViewColumn("Sales Staff", "SalesStaff", 100, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            dvcUserGroups.Add(AddDataGridViewColumn("GroupID", "GroupID", 75, DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            dvcUserGroups = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the grid to dtGroup's default view, which CreateGroupTable must already have filled.
    ''' </summary>
    Private Sub BindSearchResult(ByVal dsGrp As DataSet)
        Try

            dvSearchData = dtGroup.DefaultView
            With dvSearchData
                .AllowDelete = False
                ' Edits have to be allowed, or the checkbox column could not write ticks back into
                ' dtGroup.
                .AllowEdit = True
                .AllowNew = False
            End With

            dgvResults.DataSource = dvSearchData
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Clones the schema of the first result table and adds "Select" after its columns, so the copy
    ''' loop assumes the source has exactly four columns and that "Select" ends up at index 4.
    ''' </summary>
    Private Sub CreateGroupTable(ByVal dsGroup As DataSet)
        dtGroup = dsGroup.Tables(0).Clone

        Dim drGroup, drResCopy As DataRow
        Dim dcSelect As New DataColumn("Select", System.Type.GetType("System.Boolean"))
        dtGroup.Columns.Add(dcSelect)

        ' Copies each result row field by field into the new table; an empty result simply leaves
        ' dtGroup with no rows.
        For Each drGroup In dsGroup.Tables(0).Select
            drResCopy = dtGroup.NewRow
            drResCopy.Item(0) = drGroup.Item(0)
            drResCopy.Item(1) = drGroup.Item(1)
            drResCopy.Item(2) = drGroup.Item(2)
            drResCopy.Item(3) = drGroup.Item(3)
            ' Starting at False rather than DBNull means every row has a real value for the
            ' checkbox and for the "Select = 1" filter.
            drResCopy.Item(4) = False

            dtGroup.Rows.Add(drResCopy)
        Next
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim dsGrp As DataSet = Me.Search
            ' Nothing means Search has already shown the error, so the grid is left as it was.
            If dsGrp Is Nothing Then Exit Sub
            CreateGroupTable(dsGrp)
            Me.CreateGridColumnStyle()
            Me.BindSearchResult(dsGrp)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Only a marketing campaign owner gets the selection; it is passed to that owner only if the
    ''' allocation table was loaded.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        If TypeOf CalritroOwner Is frmMarketingCampaign Then
            Me.SetSelectedGroupListForMarketingCampaign() 'set dtSelectedGroup table
            If Not dtSeletedGroups Is Nothing Then
                CType(CalritroOwner, frmMarketingCampaign).SetAllocationOptionTable = dtSeletedGroups
            End If
            Me.Close()
        Else
            'Unspecified Search Owner
            Dim arrSelectedCat As New ArrayList()
            ' Collects the text of cell 4 from every row whose checkbox cell is True.
            For Each drv As DataGridViewRow In dgvResults.Rows
                If drv.Cells(0).Value = True Then
                    arrSelectedCat.Add(drv.Cells(4).Value.ToString)
                End If
            Next

        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmUserGroupSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    Private Sub chkSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        Dim iCount As Integer

        Try
            ' Ticks the checkbox cell of every row; because the grid is bound, the change goes
            ' through to the "Select" column of dtGroup.
            For iCount = 0 To dgvResults.RowCount - 1
                dgvResults.Rows(iCount).Cells(0).Value = True
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub lnkDeselect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDeselect.LinkClicked
        Dim iCount As Integer

        Try
            ' Clears the checkbox cell of every row in the same way.
            For iCount = 0 To dgvResults.RowCount - 1
                dgvResults.Rows(iCount).Cells(0).Value = False
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the service for the allocation list, then appends one row to its detail table for each
    ''' group ticked in dtGroup. Each new row copies GroupID into OwnerID and copies Name across.
    ''' </summary>
    Private Sub SetSelectedGroupListForMarketingCampaign()
        Dim dsSelectedGroup As DataSet
        Dim drSelectedGroup As DataRow
        Dim drSelGroup As DataRow
        Dim drSelected As DataRow()
        Dim lCount As Integer

        Try
            dsSelectedGroup = Calritro.View.Common.Common.oWS.CallListAllocationList(-1, cSession.DealerCode)
            '-1 for marketing campaign
            If Not dsSelectedGroup Is Nothing AndAlso dsSelectedGroup.Tables.Count = 2 Then 'success
                ' The detail table is kept as the service returned it, so the ticked groups are
                ' added after whatever rows it already holds.
                dtSeletedGroups = dsSelectedGroup.Tables("tblCallListAllocationDetail")
                If Not dtGroup Is Nothing Then
                    ' Filters on the local table rather than on the grid, so the result is the
                    ' rows whose Select flag is set, whatever the grid is currently showing.
                    drSelected = dtGroup.Select("Select = 1") 'get selected user/group
                    For lCount = 0 To drSelected.Length - 1
                        drSelGroup = drSelected(lCount)
                        drSelectedGroup = dtSeletedGroups.NewRow 'dataset to be set to datagrid table
                        drSelectedGroup.Item("OwnerID") = drSelGroup.Item("GroupID")
                        drSelectedGroup.Item("Name") = drSelGroup.Item("Name")
                        dtSeletedGroups.Rows.Add(drSelectedGroup)
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

#End Region

End Class
