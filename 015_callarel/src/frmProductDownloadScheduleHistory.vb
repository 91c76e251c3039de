' Lets the user filter product download schedules and list them in a grid, then open, delete or
' inspect the selected schedule. On load the form fills the department, employee and category
' combos from web service calls, each with a leading "<< All >>" entry whose value is 0, and then
' defines the grid columns. Search sends the filter values to oWS.ProductDownLoadScheduleSearch
' and stores the result in mdsMainList. BindProductDetails then exposes that result through
' dvSearchData. The button and grid handlers read the current row of dvSearchData through the
' form's CurrencyManager, so they depend on a search having bound the grid first.
Option Compare Text
#Region "Class " '#Imports Statements
Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports System.Web


#End Region
Public Class frmProductDownloadScheduleHistory
    Inherits frmBase

#Region "        " '#Variables Declaration

    ''' <summary>
    ''' The default view of the last search result, bound to dgvResults; the row handlers take the
    ''' current schedule from it.
    ''' </summary>
    Private dvSearchData As DataView
    ''' <summary>
    ''' The DataSet from the last search; it is also passed whole to the product list dialog.
    ''' </summary>
    Private mdsMainList As DataSet
    Private msIPAddress As String = ""
    Private Rws As New ws.wsMain
    ''' <summary>
    ''' Repository key from application settings, passed on every Rws department and category call.
    ''' </summary>
    Private REPOSITORYKEY As String = My.Settings.Repository

#End Region
#Region "        " '#Properties
    ''' <summary>
    ''' The value becomes the full endpoint URL of Rws, so it must be set before Load for the
    ''' department and category lists to come from that address.
    ''' </summary>
    Public WriteOnly Property IPAddress() As String
        Set(ByVal Value As String)
            msIPAddress = Value
            Me.Rws.Url = msIPAddress
        End Set
    End Property
#End Region

#Region "        " '#Methods

    ''' <summary>
    ''' Defines the six grid columns by hand; AutoGenerateColumns is False, so other fields in the
    ''' search result are not shown.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            ' With no new-row placeholder, RowCount is 0 before the first search, which is what
            ' the Select and Delete guards rely on.
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                .Clear()
                ' The 12-hour pattern with tt shows a schedule at 14:30 on 5 March 2024 as
                ' "05/Mar/2024 02:30 PM".
                .Add(mCommon.AddDataGridViewColumn("Scheduled Date & Time", "Scheduledate", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm tt", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Employee", "Employee", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Products Count", "ProductsCount", 80, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Status", "Downloaded", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Comments", "Comments", 270, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The click and mouse-move handlers find this image column by the name "img", the
                ' second argument here.
                .Add(mCommon.AddDataGridViewColumn("Product Details", "img", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, WinResourceFile.ss_m_icon_Call_Centre))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinding replaces the grid's data source on each search, so the CurrencyManager that the
    ''' handlers fetch always tracks the newest view.
    ''' </summary>
    Private Sub BindProductDetails()
        Try
            With mdsMainList.Tables("tblProductDownLoadSchedule")
                dvSearchData = .DefaultView
            End With
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = True
                .AllowNew = False
            End With
            Me.dgvResults.DataSource = dvSearchData

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The department list is sorted by name and given a leading "All" row with DepartmentID 0.
    ''' </summary>
    Private Sub LoadDepartment()
        Try

            Dim dsDepartment As New DataSet
            ' Merging the selected rows creates a table that keeps the source name tblDepartment,
            ' so the lookups below by that name work.
            dsDepartment.Merge(Rws.DepartmentList(REPOSITORYKEY).Tables("tblDepartment").Select("", "Name"))
            With dsDepartment
                Dim dr As DataRow = .Tables(0).NewRow()
                .Tables(0).Rows.InsertAt(dr, 0)
                dr("DepartmentID") = 0
                dr("Name") = mCommon.TranslateText("<< All >>", "")

            End With
            With cmbDepartment
                .DisplayMember = "Name"
                .ValueMember = "DepartmentID"
                ' DisplayMember and ValueMember are set before DataSource, so SelectedValue
                ' already returns DepartmentID when binding raises SelectedIndexChanged and
                ' categories reload.
                .DataSource = dsDepartment.Tables("tblDepartment")

                If dsDepartment.Tables("tblDepartment").Rows.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the category combo for the chosen department; it also runs from
    ''' cmbDepartment_SelectedIndexChanged whenever the department changes.
    ''' </summary>
    Private Sub LoadProductCategory()
        Try
            Dim dsProdCat As New DataSet()
            Dim dsMainProdCat As New DataSet()

            dsMainProdCat = Rws.ProductCategoryList(-1, REPOSITORYKEY)
            Dim intDepartment As Integer = CType(cmbDepartment.SelectedValue, Integer)
            ' Department 0 is the "All" entry and keeps every category. For department 3,
            ' categories with DepartmentID 1 or 5 are marked deleted and only those with 3 stay in
            ' the list.
            If intDepartment <> 0 Then
                For Each dRow As DataRow In dsMainProdCat.Tables(0).Rows
                    If dRow("DepartmentID") <> intDepartment Then
                        ' Delete only marks the row, and the combo binds to the table's default
                        ' view, which hides deleted rows.
                        dRow.Delete()
                    End If
                Next
            End If
            ' The "All" row, with ProductCategoryID 0, is added after filtering so it is never
            ' removed.
            Dim dr As DataRow = dsMainProdCat.Tables("tblProductCategory").NewRow()
            dsMainProdCat.Tables("tblProductCategory").Rows.InsertAt(dr, 0)
            dr("ProductCategoryID") = 0
            dr("Name") = mCommon.TranslateText("<< All >>", "")

            With cmbProductCategpry
                .DataSource = dsMainProdCat.Tables("tblProductCategory")
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryID"
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadEmployee()
        Try

            Dim dsEmployee As New DataSet
            dsEmployee.Merge(oWS.EmployeeList(cSession.DealerCode))
            With dsEmployee
                Dim dr As DataRow = .Tables(0).NewRow()
                .Tables(0).Rows.InsertAt(dr, 0)
                dr("EmployeeID") = 0
                dr("Fullname") = mCommon.TranslateText("<< All >>", "")

            End With
            With cmbemployee
                .DisplayMember = "Fullname"
                .ValueMember = "EmployeeID"
                .DataSource = dsEmployee.Tables("tblEmployee")
                If dsEmployee.Tables("tblEmployee").Rows.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' LoadDepartment must run before LoadProductCategory, because the category filter reads
    ''' cmbDepartment.SelectedValue.
    ''' </summary>
    Private Sub LoadDefualts()
        Try

            LoadDepartment()

            LoadEmployee()
            LoadProductCategory()

            ' Both pickers start at today, but they only limit the search when checked.
            Me.dtpdateFrom.Value = Now
            dtpdateTo.Value = Now
            CreateGridColumnStyle()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Collects every filter and replaces mdsMainList with a fresh result, then rebinds the grid.
    ''' </summary>
    Private Sub Search()
        Try

            Dim dblFrom, dblTo As Date
            ' An unchecked picker widens the range to 1 Jan 1800 through 1 Jan 2599. Day and month
            ' are both 1, so these literals parse the same whichever order the culture uses.
            If dtpdateFrom.Checked = False Then
                dblFrom = CDate("1/1/1800")
            Else
                ' .Date drops the time of day, so the range is sent as whole days.
                dblFrom = dtpdateFrom.Value.Date
            End If

            If dtpdateTo.Checked = False Then
                dblTo = CDate("1/1/2599")
            Else
                dblTo = dtpdateTo.Value.Date
            End If

            ' Dates travel as "dd/MMM/yyyy" text, e.g. "01/Jan/1800". A combo left on "All" sends
            ' 0, and chkDownloadPending is passed as a flag.
            mdsMainList = oWS.ProductDownLoadScheduleSearch(0, CType(cmbemployee.SelectedValue, Integer), CType(cmbDepartment.SelectedValue, Integer), CType(cmbProductCategpry.SelectedValue, Integer), Format(dblFrom, "dd/MMM/yyyy"), Format(dblTo, "dd/MMM/yyyy"), txtproduct.Text, chkDownloadPending.Checked, cSession.DealerCode)

            BindProductDetails()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
 
#Region "        " '#Events
    Private Sub cmbDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepartment.SelectedIndexChanged
        Try
            LoadProductCategory()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub frmProductDownloadScheduleHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            LoadDefualts()
            'setup defualt paramenters
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Search()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the schedule editor for the current row and, if the dialog returns OK, reruns the
    ''' search so the grid shows the changes.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub

            Dim intScheduleID As Integer

            ' The grid binds to dvSearchData in the form's binding context, so this manager's
            ' Current is the grid's selected row.
            Dim cm As CurrencyManager = Me.BindingContext(dvSearchData)
            ' A null ID becomes an empty string, which Integer.Parse rejects; the Catch below
            ' reports that.
            intScheduleID = Integer.Parse(CType(cm.Current, DataRowView)("ProductDownLoadScheduleID").ToString)

            If intScheduleID > 0 Then
                Dim frm As New frmproductdownloadingschedule
                frm.SalestarOwner = Me.SalestarOwner
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ScheduleID = intScheduleID
                frm.ShowDialog()
                If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                    Search()
                End If
                frm.Dispose()

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation, deletes the current schedule through oWS, then reruns the search
    ''' before announcing success.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If dgvResults.RowCount = 0 Then Exit Sub


            Dim intScheduleID As Integer
            Dim cm As CurrencyManager = Me.BindingContext(dvSearchData)
            intScheduleID = Integer.Parse(CType(cm.Current, DataRowView)("ProductDownLoadScheduleID").ToString)

            If intScheduleID > 0 Then
                ' Button2, "No", is the default, so pressing Enter does not delete.
                Dim dr As DialogResult = MessageBox.Show("Are you sure want to delete this record ?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If dr = Windows.Forms.DialogResult.Yes Then
                    oWS.ProductDownLoadScheduleDelete(intScheduleID, cSession.DealerCode)
                    Search()
                    mCommon.MsgBox("Sucessfully Deleted", MsgBoxStyle.Information, "salestar connect")
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvResults_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try
            ' RowIndex -1 is the header row, which has no schedule behind it.
            If (e.RowIndex = -1) Then Exit Sub
            If dgvResults.Columns(e.ColumnIndex).Name = "img" Then 'Handles grid validations

                Dim intScheduleID As Integer
                Dim cm As CurrencyManager = Me.BindingContext(dvSearchData)
                intScheduleID = Integer.Parse(CType(cm.Current, DataRowView)("ProductDownLoadScheduleID").ToString)

                Dim frm As New frmProductDownloadScheduleProductList()
                frm.SalestarOwner = Me
                frm.StartPosition = FormStartPosition.CenterScreen
                ' The product list dialog receives the whole search result together with the ID of
                ' the clicked schedule.
                frm.BindDataset = mdsMainList
                frm.ProductDownLoadScheduleID = intScheduleID
                frm.ShowDialog()
                frm.Dispose()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a hand cursor over the image column to mark it as clickable; errors here are ignored
    ''' so mouse movement never raises a message.
    ''' </summary>
    Private Sub dgvResults_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvResults.CellMouseMove
        Try
            If (e.RowIndex = -1) Then Exit Sub
            If dgvResults.Columns(e.ColumnIndex).Name = "img" Then
                Me.Cursor = Cursors.Hand
            Else
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Schedules whose download is completed cannot be opened or deleted from this form: both
    ''' buttons are disabled while such a row is current.
    ''' </summary>
    Private Sub dgvAccDetail_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvResults.SelectionChanged
        Try
            If dgvResults.RowCount = 0 Then Exit Sub
            ' The RowCount check runs first, so dvSearchData is only read once a search has bound
            ' the grid.
            If dvSearchData.Count = 0 Then Exit Sub

            Dim cm As CurrencyManager = Me.BindingContext(dvSearchData)
            ' The flag is parsed from its text form, so a True value must read "True" or "False";
            ' anything else throws and is reported below.
            Dim blnDownLoadingCompleted As Boolean = Boolean.Parse(CType(cm.Current, DataRowView)("bDownLoadingCompleted").ToString)

            If blnDownLoadingCompleted = True Then
                btnDelete.Enabled = False
                btnSelect.Enabled = False
            Else
                btnDelete.Enabled = True
                btnSelect.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
