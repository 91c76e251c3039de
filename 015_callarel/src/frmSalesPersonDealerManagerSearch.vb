' A search dialog that lets the user pick sales people or account managers and hands the choice
' back to the form that opened it. On load it fills the channel filter, builds the grid columns
' and runs a first search; later searches rebind the grid the same way. Each search calls the
' EmployeeSearch web method with the session credentials. A Boolean bSelect column is added to the
' returned table so rows can be ticked. Select gathers the ticked rows and their comma-joined
' EmployeeIDs into two fields, passes both to the owner form, and closes.
Option Compare Text

Imports System.Web.Services.Protocols
Imports Calritro.View.Common

Public Class frmSalesPersonDealerManagerSearch

#Region "Private Const"

    ''' <summary>
    ''' Name of the table inside the dataset that EmployeeSearch returns; every lookup of the
    ''' results goes through it.
    ''' </summary>
    Private Const tblEmpName As String = "tblEmployeeSearch"

#End Region

#Region "Private Variables"

    ''' <summary>
    ''' Dataset from the most recent search that returned data; the ticked rows are read from it
    ''' when the user presses Select.
    ''' </summary>
    Private mdsSerchData As DataSet
    ''' <summary>
    ''' The results table's default view, filtered by channel and bound to the grid; Select All and
    ''' Select None write bSelect through it.
    ''' </summary>
    Private dvSearchData As DataView
    ''' <summary>
    ''' Ticked rows and their comma-joined EmployeeIDs, filled by
    ''' SetSelectedUserListForConnectionSearch and handed to the owner form.
    ''' </summary>
    Private drSelectedUsers() As DataRow
    Private strSelectedUserIDs As String = ""

#End Region

#Region "Private Methods"

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            If dgvResults.Rows.Count = 0 Then Exit Sub
            ' The owner's type decides which form receives the selection; if the owner is neither
            ' of the two form types, nothing is passed and the dialog stays open.
            If TypeOf (Me.CalritroOwner) Is frmConnectionViewSearch Then
                SetSelectedUserListForConnectionSearch()
                ' Stays Nothing when nothing has been ticked since the dialog opened, so the
                ' owner's properties are then left unchanged.
                If drSelectedUsers IsNot Nothing Then
                    CType(Me.CalritroOwner, frmConnectionViewSearch).SelectedSalePersonDealerManagers = drSelectedUsers
                    CType(Me.CalritroOwner, frmConnectionViewSearch).SelectedSalePersonDealerManagerIDs = strSelectedUserIDs
                End If
                Me.Close()
            ElseIf TypeOf (Me.CalritroOwner) Is frmConnectionSearch Then
                SetSelectedUserListForConnectionSearch()
                If drSelectedUsers IsNot Nothing Then
                    CType(Me.CalritroOwner, frmConnectionSearch).SelectedSalePersonDealerManagers = drSelectedUsers
                    CType(Me.CalritroOwner, frmConnectionSearch).SelectedSalePersonDealerManagerIDs = strSelectedUserIDs
                End If
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSalesPersonDealerManagerSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Order matters here: the channel combo must be filled before the search is bound, because
    ''' BindSearchResult reads its SelectedValue. The grid columns must exist before binding,
    ''' because it looks them up by name to set ReadOnly.
    ''' </summary>
    Private Sub frmSalesPersonDealerManagerSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText("select sales person/account manager", "")
            cmbSerchWith.SelectedIndex = 0
            fillchannal()
            CreateGridColumnStyle()
            mdsSerchData = Nothing
            Dim dsEmp As DataSet = Search()
            ' Search returns Nothing after it has already shown an error, so the grid is simply
            ' left empty.
            If dsEmp Is Nothing Then Exit Sub
            mdsSerchData = dsEmp
            BindSearchResult(dsEmp)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RefreshData()
        Try
            mdsSerchData = Nothing
            ' Unlike the button and load handlers, this passes the result on without checking for
            ' Nothing; failures inside BindSearchResult are reported by that method's own handler.
            Dim dsEmp As DataSet = Search()
            mdsSerchData = dsEmp
            BindSearchResult(dsEmp)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim dsEmp As DataSet = Search()
            ' Keeps the previous results and their bindings when the search failed and its message
            ' has already been shown.
            If dsEmp Is Nothing Then Exit Sub
            mdsSerchData = Nothing
            mdsSerchData = dsEmp
            BindSearchResult(dsEmp)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the user details form with EmployeeID -1 under the same owner, then searches again so
    ''' the grid reflects the current data.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oEmp As New frmUserDetails
        oEmp.StartPosition = FormStartPosition.CenterScreen
        oEmp.EmployeeID = -1
        oEmp.CalritroOwner = Me.CalritroOwner
        oEmp.ShowDialog()
        If oEmp IsNot Nothing Then
            oEmp.Dispose()
            oEmp = Nothing
        End If

        RefreshData()
    End Sub

    Private Sub lnkSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSelectAll.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub
            If dgvResults.CurrentRow.Index = -1 Then Exit Sub
            ' Writes through the filtered view, so only rows that pass the current channel filter
            ' get ticked.
            For i As Integer = 0 To dvSearchData.Count - 1
                dvSearchData.Item(i).Item("bSelect") = 1
            Next
            Search().Tables(tblEmpName).AcceptChanges()

            dgvResults.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lnkSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSelectNone.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub
            If dgvResults.CurrentRow.Index = -1 Then Exit Sub
            For i As Integer = 0 To dvSearchData.Count - 1
                dvSearchData.Item(i).Item("bSelect") = 0
            Next
            Search().Tables(tblEmpName).AcceptChanges()

            dgvResults.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub fillchannal()
        ' Works on a copy of the session's channel list, so the extra row added below stays out of
        ' the shared list.
        Dim dtchannal As DataSet = cSession.ChannelList.Copy()

        Dim drNew As DataRow
        drNew = dtchannal.Tables(0).NewRow()
        ' ChannelID 0 stands for "<<Not Set>>"; BindSearchResult treats a selected value of 0 as
        ' "no channel filter".
        drNew.Item("ChannelID") = 0
        drNew.Item("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
        drNew.Item("bActive") = 1
        dtchannal.Tables(0).Rows.Add(drNew)
        Dim dtview As DataView = dtchannal.Tables(0).DefaultView

        ' Only active channels are listed; the added row is marked active so it always survives
        ' this filter. An ascending sort on ChannelID puts the 0 row ahead of any positive IDs, so
        ' index 0 selects it.
        dtview.RowFilter = "bactive = 1"
        dtview.Sort = "ChannelID"

        With cmbDefSalesChannel
            .DisplayMember = "Name"
            .ValueMember = "ChannelID"
            .DataSource = dtview
            .SelectedIndex = 0
        End With
    End Sub

    Private Function Search() As DataSet
        Dim dsSearch As DataSet = Nothing
        Try
            ' Passes the combo's index, the search text and the field code to the web method along
            ' with the active flag and the session's dealer code.
            Dim selectedIndex As Integer = cmbSerchWith.SelectedIndex
            Dim searchText As String = txtSearchString.Text
            Dim searchField As Integer
            ' The field code is 0 for user name, 1 for last name and 2 for first name; if no radio
            ' button is checked it stays at the Integer default of 0.
            If rbUserName.Checked Then
                searchField = 0
            ElseIf rbLastName.Checked Then
                searchField = 1
            ElseIf rbFristName.Checked Then
                searchField = 2
            End If
            Dim oAuth As New ws.cCalritroAuthentication()
            Try
                oAuth.UserName = cSession.UserName
                oAuth.Password = cSession.Password
                ' Sets the credentials header on the shared web service proxy before each call,
                ' using the user name and password held in the session.
                oWS.cCalritroAuthenticationValue = oAuth
                dsSearch = oWS.EmployeeSearch(searchText, searchField, selectedIndex, chkActive.Checked, cSession.DealerCode)

            Catch SoapEx As SoapException
                ' These two faults show a translated message. Any other SOAP fault shows its own
                ' message. All of them return Nothing.
                If SoapEx.Message.Contains("Authentication failed") Then
                    MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Authentication failed", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf SoapEx.Message.Contains("Please supply credentials") Then
                    MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Please supply credentials", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(SoapEx.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                dsSearch = Nothing
                Exit Function

            Catch ex As Exception
                ' Any non-SOAP error is rethrown to the outer handler, which shows it; the
                ' function then returns Nothing because dsSearch was never assigned.
                Throw ex
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsSearch
    End Function

    Private Sub BindSearchResult(ByVal dsEmp As DataSet)
        Try
            'Add new column  to search result
            'and set dataview rowfilter according cmbDefSalesChannel selected value
            Dim dcNew As New DataColumn
            dcNew.DataType = System.Type.GetType("System.Boolean")
            dcNew.ColumnName = "bSelect"
            dcNew.DefaultValue = False
            ' The bSelect column defaults to False, so every row starts unticked. This runs once
            ' for each newly returned dataset, because each search yields a fresh dataset.
            dsEmp.Tables(tblEmpName).Columns.Add(dcNew)
            dvSearchData = dsEmp.Tables(tblEmpName).DefaultView
            ' Filters by default channel unless the "<<Not Set>>" row (value 0) is chosen. For
            ' example, a selected value of 3 gives the filter "defaultChannelID = 3".
            If Not cmbDefSalesChannel.SelectedValue = 0 Then
                dvSearchData.RowFilter = "defaultChannelID = " & cmbDefSalesChannel.SelectedValue
            End If
            dvSearchData.AllowDelete = False
            dvSearchData.AllowEdit = False
            dvSearchData.AllowNew = False
            dvSearchData.AllowEdit = True

            ' These lookups by name rely on the columns that CreateGridColumnStyle added; only
            ' bSelect is left editable, so ticking is the only change a user can make.
            dgvResults.Columns("UserName").ReadOnly = True
            dgvResults.Columns("LastName").ReadOnly = True
            dgvResults.Columns("FirstName").ReadOnly = True
            dgvResults.Columns("UserGroup").ReadOnly = True
            dgvResults.Columns("isActive").ReadOnly = True
            dgvResults.Columns("bSelect").ReadOnly = False
            dgvResults.DataSource = dvSearchData
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            With dgvResults
                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = True
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .RowHeadersWidth = 22
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                ' Set last, so the grid allows several selected rows even though MultiSelect is
                ' set to False above.
                .MultiSelect = True
                With .Columns
                    .Clear()
                    ' The unlabeled first column is the tick box bound to the bSelect column that
                    ' BindSearchResult adds to each result table.
                    .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False,
                              mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "",
                              DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                    .Add(mCommon.AddDataGridViewColumn("User ID", "EmployeeID", 120, DataGridViewContentAlignment.MiddleLeft, False,
                              mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "",
                              DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

                    .Add(mCommon.AddDataGridViewColumn("User Name", "UserName", 120, DataGridViewContentAlignment.MiddleLeft, False,
                              mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "",
                              DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Last Name", "LastName", 150, DataGridViewContentAlignment.MiddleLeft, False,
                              mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "",
                              DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("First Name", "FirstName", 150, DataGridViewContentAlignment.MiddleLeft, False,
                              mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "",
                              DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("User Group", "UserGroup", 260, DataGridViewContentAlignment.MiddleLeft, False,
                              mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "",
                              DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Active", "isActive", 50, DataGridViewContentAlignment.MiddleCenter, False,
                              mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "",
                              DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))


                End With
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetSelectedUserListForConnectionSearch()
        Dim rowSelecteUserdata As DataRow
        Try
            ' Reads ticks from the full table rather than the filtered view. A row ticked earlier
            ' and then hidden by a different channel filter is therefore still included.
            If mdsSerchData IsNot Nothing AndAlso mdsSerchData.Tables(tblEmpName) IsNot Nothing Then
                If mdsSerchData.Tables(tblEmpName).Select("bSelect = 1").Length > 0 Then
                    drSelectedUsers = mdsSerchData.Tables(tblEmpName).Select("bSelect = 1")
                    strSelectedUserIDs = ""
                    ' Builds the ID list in table order with no trailing comma. For example,
                    ' ticked rows with EmployeeIDs 12 and 15 give "12,15".
                    For Each rowSelecteUserdata In mdsSerchData.Tables(tblEmpName).Select("bSelect = 1")
                        If strSelectedUserIDs = String.Empty Then
                            strSelectedUserIDs = CStr(rowSelecteUserdata.Item("EmployeeID"))
                        Else
                            strSelectedUserIDs = strSelectedUserIDs & "," & CStr(rowSelecteUserdata.Item("EmployeeID"))
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
