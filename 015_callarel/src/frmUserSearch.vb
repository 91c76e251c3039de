' Searches staff through the SOAP service oWS and, when Select is pressed, returns the chosen
' employees in a form that depends on the owner's type. Load fills the channel combo, builds the
' grid columns for the owner and binds the first search. Search, RefreshData and btnSearch_Click
' share mdsSerchData and dvSearchData, and Select reads from them. Order matters: the channel
' combo must be filled before BindSearchResult reads its value, and columns must exist before
' binding sets ReadOnly on them by name. Option Compare Text makes string comparisons with = and
' <> in this file ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.wsUtilityAPI

''' <summary>
''' Staff search dialog whose Select action depends on the type of CalritroOwner. For frmManager it
''' fills selEmployeeID and selEmployeeName. For frmMain it opens user details. For
''' frmMarketingCampaign it sets a manager or an allocation table. For frmUserProfile it builds a
''' ProfileUser list.
''' </summary>
Public Class frmUserSearch
    Inherits frmBase

    ''' <summary>
    ''' Name of the table that the dataset from Search must contain; BindSearchResult and
    ''' SetSelectedUserListForMarketingCampaign both index the dataset by it.
    ''' </summary>
    Private Const tblEmpName As String = "tblEmployeeSearch"
    ''' <summary>
    ''' Last dataset from a successful search, replaced only when Search returns something; the
    ''' allocation list is built from its bSelect column.
    ''' </summary>
    Private mdsSerchData As DataSet
    ''' <summary>
    ''' Default view of the result table and the grid's data source; its CurrencyManager gives the
    ''' row Select acts on.
    ''' </summary>
    Private dvSearchData As DataView
    ''' <summary>
    ''' Allocation detail table from the service, with a row appended for each checked employee.
    ''' </summary>
    Private dtSelectedUsers As DataTable
    Private auth_wsUtilityAPI As wsUtilityAPI.Authentication
    ''' <summary>
    ''' Not cleared between Select clicks, so users added on an earlier click stay in it;
    ''' CheckAlreadyExists keeps each UserID in it once.
    ''' </summary>
    Public usrLst As New List(Of Calritro.View.Common.wsUtilityAPI.ProfileUser)
    ''' <summary>
    ''' Set only for a frmManager owner; stays 0 and the name stays empty if Select never reaches
    ''' that branch.
    ''' </summary>
    Public selEmployeeID As Integer = 0
    Public selEmployeeName As String = ""

    ''' <summary>
    ''' Builds credentials from cSession on first read and caches them, so later session changes are
    ''' not seen unless the setter replaces the cached object.
    ''' </summary>
    Private Property AuthwsUtilityAPI() As wsUtilityAPI.Authentication
        Get
            If auth_wsUtilityAPI Is Nothing Then
                auth_wsUtilityAPI = New wsUtilityAPI.Authentication _
                                    With {.DealerCode = cSession.DealerCode,
                                          .Password = cSession.Password,
                                          .UserName = cSession.UserName}

            End If
            Return auth_wsUtilityAPI
        End Get
        Set(value As wsUtilityAPI.Authentication)
            auth_wsUtilityAPI = value
        End Set
    End Property

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click
        Try
            ' With no rows there is no current row to read.
            If dgvResults.Rows.Count = 0 Then Exit Sub
            ' The grid is bound to dvSearchData, so this CurrencyManager's Current is the
            ' DataRowView of the grid's selected row.
            Dim rowSelected = DirectCast(BindingContext(dvSearchData), CurrencyManager)
            ' Each owner check is a separate If, and Close does not leave the method, so every
            ' later check still runs after a branch closes the form.
            If TypeOf Me.CalritroOwner Is frmManager Then
                ' A DBNull or non-numeric EmployeeID makes Parse throw; the outer Catch shows the
                ' message and the form stays open.
                selEmployeeID = Integer.Parse(DirectCast(rowSelected.Current, System.Data.DataRowView)("EmployeeID").ToString())
                selEmployeeName = DirectCast(rowSelected.Current, System.Data.DataRowView)("UserName").ToString()
                Close()
            End If
            If TypeOf Me.CalritroOwner Is frmMain Then
                Dim frm As New frmUserDetails()
                Dim New_Id As Integer = 0
                ' The cell object is converted to a string for TryParse; when parsing fails,
                ' frm.EmployeeID is not set here and the dialog opens only if it is already above
                ' 0.
                If Integer.TryParse(DirectCast(rowSelected.Current, System.Data.DataRowView)("EmployeeID"), New_Id) Then
                    frm.EmployeeID = Integer.Parse(DirectCast(rowSelected.Current, System.Data.DataRowView)("EmployeeID").ToString())
                End If
                If frm.EmployeeID > 0 Then
                    frm.CalritroOwner = Me
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog()
                    frm.Dispose()
                    ' The search dialog stays open, and the search is rerun so any change made in
                    ' the details dialog shows in the grid.
                    Me.RefreshData()
                End If
            End If

            ' In single-selection mode the owner gets one manager ID, or 0 when the current row's
            ' EmployeeID does not parse.
            If TypeOf Me.CalritroOwner Is frmMarketingCampaign AndAlso Not DirectCast(Me.CalritroOwner, frmMarketingCampaign).IsUserSearchForAllocation Then
                Dim New_Id As Integer = 0
                If Integer.TryParse(DirectCast(rowSelected.Current, System.Data.DataRowView)("EmployeeID"), New_Id) Then
                    DirectCast(Me.CalritroOwner, frmMarketingCampaign).ManagerEmployeeID = Integer.Parse(DirectCast(rowSelected.Current, System.Data.DataRowView)("EmployeeID").ToString())
                Else
                    DirectCast(Me.CalritroOwner, frmMarketingCampaign).ManagerEmployeeID = 0
                End If
                Me.Close()
            ElseIf TypeOf Me.CalritroOwner Is frmMarketingCampaign AndAlso DirectCast(Me.CalritroOwner, frmMarketingCampaign).IsUserSearchForAllocation Then
                ' In allocation mode every row with bSelect ticked is turned into a row of
                ' dtSelectedUsers.
                SetSelectedUserListForMarketingCampaign()
                ' If the allocation call failed, dtSelectedUsers is left as it was; when it is
                ' Nothing the owner is not updated, but the dialog still closes.
                If (Not dtSelectedUsers Is Nothing) Then
                    DirectCast(Me.CalritroOwner, frmMarketingCampaign).SetAllocationOptionTable = Me.dtSelectedUsers
                End If
                Me.Close()
            End If

            If TypeOf Me.CalritroOwner Is Calritro.View.Utility.frmUserProfile Then
                ' Points the service at the Utility API before any ProfileSearch call is made
                ' below.
                Calritro.View.Common.Common.SetAPIServiceURL(Calritro.View.Common.APIServices.UtilityAPI)
                For Each gr As DataGridViewRow In dgvResults.Rows
                    ' Only ticked rows count; a check cell never touched has a Nothing value and
                    ' is skipped.
                    If gr.Cells("bSelect").Value IsNot Nothing AndAlso (Boolean.Parse(gr.Cells("bSelect").Value.ToString()) = True) Then

                        Dim profileSearch As New ProfileSearchParams
                        profileSearch.UserID = Integer.Parse(gr.Cells("EmployeeID").Value)
                        ' One service call per ticked row; the result is late-bound, so
                        ' BusinessObjectList is resolved at run time.
                        Dim objProfiles As Object = oWsUtilityAPI.ProfileSearch(profileSearch, AuthwsUtilityAPI)

                        Dim dsProfiles = New DataSet
                        dsProfiles = mCommon.ToDataSet(objProfiles.BusinessObjectList)

                        ' A first profile row with a non-zero ProfileID means the user already has
                        ' a profile and needs confirmation; no rows, or ProfileID 0, adds the user
                        ' directly.
                        If dsProfiles IsNot Nothing AndAlso dsProfiles.Tables(0).Rows.Count > 0 Then
                            If Integer.Parse(dsProfiles.Tables(0).Rows(0)("ProfileID").ToString()) <> 0 Then

                                ' Answering No skips only this user, and the loop goes on to the
                                ' next ticked row.
                                If (MessageBox.Show(gr.Cells("FirstName").Value + " " + gr.Cells("LastName").Value + " has already been assigned to a profile. Do you want to change?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)) = DialogResult.Yes Then
                                    Dim usr As New ProfileUser()
                                    usr.UserID = Integer.Parse(gr.Cells("EmployeeID").Value)
                                    ' Name joins first and last name with a space, so "Ann" and
                                    ' "Lee" give "Ann Lee".
                                    usr.Name = gr.Cells("FirstName").Value + " " + gr.Cells("LastName").Value
                                    ' Every user gets the owner's current ProfileID, whichever
                                    ' profile they had before.
                                    usr.ProfileID = DirectCast(Me.CalritroOwner, Calritro.View.Utility.frmUserProfile).ProfileID

                                    If Not CheckAlreadyExists(usr.UserID) Then
                                        usrLst.Add(usr)
                                    End If
                                End If
                            Else
                                Dim usr As New ProfileUser()
                                usr.UserID = Integer.Parse(gr.Cells("EmployeeID").Value)
                                usr.Name = gr.Cells("FirstName").Value + " " + gr.Cells("LastName").Value
                                usr.ProfileID = DirectCast(Me.CalritroOwner, Calritro.View.Utility.frmUserProfile).ProfileID

                                If Not CheckAlreadyExists(usr.UserID) Then
                                    usrLst.Add(usr)
                                End If
                            End If
                        Else
                            Dim usr As New ProfileUser()
                            usr.UserID = Integer.Parse(gr.Cells("EmployeeID").Value)
                            usr.Name = gr.Cells("FirstName").Value + " " + gr.Cells("LastName").Value
                            usr.ProfileID = DirectCast(Me.CalritroOwner, Calritro.View.Utility.frmUserProfile).ProfileID

                            If Not CheckAlreadyExists(usr.UserID) Then
                                usrLst.Add(usr)
                            End If
                        End If
                    End If
                Next
                ' The owner gets the list even when it is empty; in that case the dialog stays
                ' open with an error so the user can tick rows and try again.
                DirectCast(Me.CalritroOwner, Calritro.View.Utility.frmUserProfile).ProfileUserList = usrLst
                If usrLst.Count = 0 Then
                    MessageBox.Show("No Users have been selected", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Linear scan of usrLst by UserID; used to stop a second Select click from adding the same
    ''' user twice.
    ''' </summary>
    Public Function CheckAlreadyExists(ByVal uid As Integer) As Boolean
        For Each cust As Calritro.View.Common.wsUtilityAPI.ProfileUser In usrLst
            If cust.UserID = uid Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmUserSearch_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Disposing here means a closed instance cannot be shown again; each use needs a new
        ' frmUserSearch.
        Me.Dispose()
    End Sub

    Private Sub frmUserSeach_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            If TypeOf Me.CalritroOwner Is frmMarketingCampaign Then
                ' A marketing campaign owner only picks existing staff, so the New button is
                ' hidden.
                Me.btnNew.Visible = False
            End If
            ' Index 0 is passed to the service as the sort order by Search.
            cmbSerchWith.SelectedIndex = 0
            ' Must run before the search is bound, because BindSearchResult filters on
            ' cmbDefSalesChannel.SelectedValue.
            fillchannal()
            CreateGridColumnStyle()
            ' Cleared first, so a failed initial search leaves no data and an allocation Select
            ' appends no rows.
            mdsSerchData = Nothing
            Dim tmpDS As DataSet = Me.Search
            If tmpDS Is Nothing Then
                Exit Sub
            End If
            mdsSerchData = tmpDS
            BindSearchResult(tmpDS)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the search with the current criteria after a details dialog closes.
    ''' </summary>
    Private Sub RefreshData()
        Try
            Dim tmpDS As DataSet = Me.Search
            ' As in btnSearch_Click, a failed search keeps the current rows and data.
            If tmpDS Is Nothing Then
                Exit Sub
            End If
            mdsSerchData = tmpDS
            BindSearchResult(tmpDS)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Try
            Dim tmpDS As DataSet = Search()
            ' Search returns Nothing on any failure; the current rows and data are kept.
            If tmpDS Is Nothing Then
                Exit Sub
            End If
            mdsSerchData = Nothing
            mdsSerchData = tmpDS
            BindSearchResult(tmpDS)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        ' EmployeeID -1 is passed to the details form, which gets this dialog's owner rather than
        ' this dialog.
        Dim frm As New frmUserDetails()
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.EmployeeID = -1
        frm.CalritroOwner = Me.CalritroOwner
        frm.ShowDialog()
        If Not frm Is Nothing Then
            frm.Dispose()
            frm = Nothing
        End If
        ' The search is rerun so a record added in the details form shows up.
        Me.RefreshData()
    End Sub

    Private Sub fillchannal()

        ' Copied so the extra row below is not added to the session's channel list.
        Dim tmpDS As DataSet = cSession.ChannelList.Copy
        Dim newRow As DataRow = tmpDS.Tables(0).NewRow
        ' Channel 0 is the "Not Set" entry; sorted by ChannelID it comes first unless some channel
        ' ID is negative, and BindSearchResult treats 0 as no channel filter.
        newRow("ChannelID") = 0
        newRow("Name") = TranslateText("<<Not Set>>", "")
        newRow("bActive") = 1
        tmpDS.Tables(0).Rows.Add(newRow)
        Dim dvSerch As DataView
        dvSerch = tmpDS.Tables(0).DefaultView
        ' Only active channels are listed; the added row has bActive 1, so it always appears.
        dvSerch.RowFilter = "bactive = 1"
        dvSerch.Sort = "ChannelID"
        With cmbDefSalesChannel
            .DisplayMember = "Name"
            .ValueMember = "ChannelID"
            .DataSource = dvSerch
            .SelectedIndex = 0
        End With
    End Sub

    Private Function Search() As DataSet
        Try
            Dim ret As DataSet
            Dim SearchOn As Integer
            Dim sortOrder As Integer = cmbSerchWith.SelectedIndex
            Dim txt As String = txtSearchString.Text
            ' SearchOn is 0, 1 or 2 for user, last or first name; if no option is checked it stays
            ' 0.
            If rbUserName.Checked Then
                SearchOn = 0
            ElseIf rbLastName.Checked Then
                SearchOn = 1
            ElseIf Me.rbFristName.Checked Then
                SearchOn = 2
            End If
            Dim auth As New Calritro.View.Common.ws.cCalritroAuthentication
            Try
                auth.UserName = cSession.UserName
                auth.Password = cSession.Password
                ' Credentials are set on the shared service object before every call.
                oWS.cCalritroAuthenticationValue = auth
                ret = oWS.EmployeeSearch(txt, SearchOn, sortOrder, Me.chkActive.Checked, cSession.DealerCode)
            Catch soapEx As System.Web.Services.Protocols.SoapException
                ' Authentication faults get a fixed message, and other SOAP faults show their own
                ' message; both return Nothing. Other errors are shown by the outer handler, so
                ' Search never throws.
                If soapEx.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

                ElseIf soapEx.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(soapEx.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ret = Nothing
            Catch ex As Exception
                Throw ex
            End Try
            Return ret
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    Private Sub BindSearchResult(ByVal dsEmp As DataSet)
        Try
            ' Adds the check column to the fresh result table, with DefaultValue False so every
            ' row starts unticked; Add throws if the table already has a bSelect column.
            If TypeOf Me.CalritroOwner Is frmMarketingCampaign AndAlso DirectCast(Me.CalritroOwner, frmMarketingCampaign).IsUserSearchForAllocation Then
                Dim userCtrl As New DataColumn
                userCtrl.DataType = Type.GetType("System.Boolean")
                userCtrl.ColumnName = "bSelect"
                userCtrl.DefaultValue = False
                dsEmp.Tables(tblEmpName).Columns.Add(userCtrl)
            End If
            dvSearchData = dsEmp.Tables(tblEmpName).DefaultView
            ' Filters by default channel unless "Not Set" is chosen; channel 3, for example, gives
            ' the filter "defaultChannelID = 3". The filter is applied only when results are
            ' bound.
            If Not cmbDefSalesChannel.SelectedValue = 0 Then
                dvSearchData.RowFilter = "defaultChannelID = " & cmbDefSalesChannel.SelectedValue
            End If
            With dvSearchData
                ' The view is read-only by default; allocation mode reopens editing below so the
                ' check boxes can be ticked.
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            If TypeOf Me.CalritroOwner Is frmMarketingCampaign AndAlso DirectCast(Me.CalritroOwner, frmMarketingCampaign).IsUserSearchForAllocation Then
                dvSearchData.AllowEdit = True
                ' These lookups by name rely on CreateGridColumnStyle having added the columns;
                ' all except bSelect are locked so only the tick can change.
                dgvResults.Columns("UserName").ReadOnly = True
                dgvResults.Columns("LastName").ReadOnly = True
                dgvResults.Columns("FirstName").ReadOnly = True
                dgvResults.Columns("UserGroup").ReadOnly = True
                dgvResults.Columns("isActive").ReadOnly = True
                dgvResults.Columns("bSelect").ReadOnly = False
            End If
            dgvResults.DataSource = dvSearchData

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            ' Only the columns added below are shown; none are generated from the bound table.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            If TypeOf Me.CalritroOwner Is frmMarketingCampaign AndAlso DirectCast(Me.CalritroOwner, frmMarketingCampaign).IsUserSearchForAllocation Then
                ' Allocation mode lets several rows be highlighted at once.
                dgvResults.MultiSelect = True
            End If

            With dgvResults.Columns
                .Clear()
                If TypeOf Me.CalritroOwner Is frmMarketingCampaign AndAlso DirectCast(Me.CalritroOwner, frmMarketingCampaign).IsUserSearchForAllocation Then
                    ' The check column comes first for allocation and profile owners, and profile
                    ' owners also see the ID column.
                    .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ElseIf TypeOf Me.CalritroOwner Is Calritro.View.Utility.frmUserProfile Then
                    .Add(mCommon.AddDataGridViewColumn("", "bSelect", 25, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("User ID", "EmployeeID", 120, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

                End If
                .Add(mCommon.AddDataGridViewColumn("User Name", "UserName", 120, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Last Name", "LastName", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("First Name", "FirstName", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("User Group", "UserGroup", 260, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Active", "isActive", 50, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetSelectedUserListForMarketingCampaign()
        Try
            ' Only a result with exactly two tables is used; its detail table becomes the base
            ' that checked employees are appended to.
            Dim res As DataSet = oWS.CallListAllocationList(-1, cSession.DealerCode)
            If res IsNot Nothing AndAlso res.Tables.Count = 2 Then
                dtSelectedUsers = res.Tables("tblCallListAllocationDetail")
                If Not mdsSerchData Is Nothing AndAlso Not mdsSerchData.Tables(tblEmpName) Is Nothing Then
                    ' Select runs on the underlying table, so it finds ticked rows whatever
                    ' RowFilter the view has.
                    For Each tmpRow As DataRow In mdsSerchData.Tables(tblEmpName).Select("bSelect = True")
                        Dim myRow As DataRow = dtSelectedUsers.NewRow
                        myRow("OwnerID") = tmpRow("EmployeeID")
                        ' IIf turns a DBNull name part into an empty string, so a null FirstName
                        ' with LastName "Lee" gives " Lee".
                        myRow("Name") = IIf(IsDBNull(tmpRow("FirstName")), "", tmpRow("FirstName")) + " " + IIf(IsDBNull(tmpRow("LastName")), "", tmpRow("LastName"))
                        dtSelectedUsers.Rows.Add(myRow)
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
