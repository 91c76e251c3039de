' Manages a form's yearly targets, entered per month, at company, site and employee level, each
' held in its own DataSet and shown in its own DataGridView. Grid events strip any fraction from
' month cells while they are being edited and mark the form as changed unless it is loading; site
' and employee edits also recompute that row's total. Saving builds save DataSets for each level
' plus working days and sends them in one oWs.TargetSave call. The four local DataSets are then
' replaced with the returned tables and all grids rebuilt, while undo and reload rebuild the grids
' from a fresh load instead. Option Compare Text makes string comparisons, including the
' month-name Select Case, case-insensitive.
Option Compare Text

Imports System.Web.Mail
Imports Calritro.View.Common.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Common
Imports System.Data.SqlClient

Partial Public Class frmTarget
    Inherits frmBase

#Region "DECLARATION"

#End Region

#Region "EVENT"

    ''' <summary>
    ''' While a site cell is in edit mode, this cuts the editor text at the first dot and, for month
    ''' columns only, writes the CleanInputNumber result back, so the value committed after
    ''' validation has no decimal part. e.Cancel is never set and errors are swallowed, so this only
    ''' rewrites text and never keeps the user in the cell.
    ''' </summary>
    Private Sub dgvSite_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvSite.CellValidating
        Dim vCell As DataGridViewCell = dgvSite.Item(e.ColumnIndex, e.RowIndex)
        Try
            If vCell.IsInEditMode Then
                Dim vControl As Control
                vControl = dgvSite.EditingControl
                Dim lenght As Integer
                lenght = vControl.Text.Length
                ' IndexOf gives -1 when there is no dot, which selects the branch that keeps the
                ' text unchanged.
                Dim indexFirstdot As Integer = vControl.Text.IndexOf(".")

                Dim cleaninput As String
                If indexFirstdot <> -1 Then
                    ' Removes from the dot to the end: for "1234.56", length 7 and dot index 4
                    ' remove 3 characters, leaving "1234"; ".5" becomes an empty string.
                    cleaninput = vControl.Text.Remove(indexFirstdot, lenght - indexFirstdot)
                Else
                    cleaninput = vControl.Text
                End If


                ' Columns other than the twelve month names keep their original text, dot
                ' included, because the truncated value is only written back here.
                Select Case dgvSite.Columns(e.ColumnIndex).Name
                    Case "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"
                        vControl.Text = CleanInputNumber(cleaninput)
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' mbLoading keeps programmatic fills from flagging unsaved changes; only user edits set
    ''' mbChanges.
    ''' </summary>
    Private Sub dgvSite_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSite.CellValueChanged
        If Not mbLoading Then mbChanges = True

        ' Column 0 and the header row (index -1) are skipped; any other cell change recomputes the
        ' total for its row only.
        If e.ColumnIndex > 0 AndAlso e.RowIndex > -1 Then
            CalculateSiteLevelTotalTarget_RowLevel(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Handling DataError stops the grid from showing its default error dialog; the Try block is
    ''' empty, so a rejected value leaves the cell without any message.
    ''' </summary>
    Private Sub dgvSite_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvSite.DataError
        Try

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as the site grid: flag changes outside loading, then recompute the edited row's
    ''' total.
    ''' </summary>
    Private Sub dgvEmployee_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEmployee.CellValueChanged
        If Not mbLoading Then mbChanges = True

        If e.ColumnIndex > 0 AndAlso e.RowIndex > -1 Then
            CalculateEmployeeLevelTotalTarget_RowLevel(e.RowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Same truncation as the site grid, applied to the company grid's month columns.
    ''' </summary>
    Private Sub dgvCompany_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvCompany.CellValidating
        Dim vCell As DataGridViewCell = dgvCompany.Item(e.ColumnIndex, e.RowIndex)
        Try
            If vCell.IsInEditMode Then
                Dim vControl As Control
                vControl = dgvCompany.EditingControl
                Dim lenght As Integer
                lenght = vControl.Text.Length
                Dim indexFirstdot As Integer = vControl.Text.IndexOf(".")

                Dim cleaninput As String
                If indexFirstdot <> -1 Then
                    cleaninput = vControl.Text.Remove(indexFirstdot, lenght - indexFirstdot)
                Else
                    cleaninput = vControl.Text
                End If


                Select Case dgvCompany.Columns(e.ColumnIndex).Name
                    Case "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"
                        vControl.Text = CleanInputNumber(cleaninput)
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Company edits only set the change flag; company totals are recomputed by
    ''' CalculateCompanyLevelTotalTarget during the load and save rebuild sequences, not per edit.
    ''' </summary>
    Private Sub dgvCompany_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCompany.CellValueChanged
        If Not mbLoading Then mbChanges = True

    End Sub

    ''' <summary>
    ''' Present only to suppress the grid's default error dialog for company cells.
    ''' </summary>
    Private Sub dgvCompany_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvCompany.DataError
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Suppresses the default dialog for employee cells in the same way.
    ''' </summary>
    Private Sub dgvEmployee_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvEmployee.DataError
        Try

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every tab change, whichever tab becomes selected.
    ''' </summary>
    Private Sub tcMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcMain.SelectedIndexChanged
        'Format header
        FormatEmployeeHeaderRows()
    End Sub

    ''' <summary>
    ''' Discards unsaved edits by reloading all three levels from the store for miSelectedYear and
    ''' miSelectedChannel and rerunning the same populate, map, total, bind and style steps as
    ''' ReloadTarget.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            'Reload Company Level
            LoadCompanyChannelTarget(miSelectedYear, miSelectedChannel)
            PopulateCompanyTargetDataGridView()
            MapCompnayLevelDaysofTarget(miSelectedYear)
            MapCompnayLevelTarget(miSelectedYear)
            MapCompnayLevelConnectionTarget(miSelectedYear)
            BindCompanyDataGridView()
            CalculateCompanyLevelTotalTarget(miSelectedYear)
            CreateCompanyGridColumnStyle()
            SetCompanyLevelWorkingDays()


            'Reload Site Level
            LoadSiteChannelTarget(miSelectedYear, 0)
            PopulateSiteTargetDataGridView()
            MapSiteLevelTarget(miSelectedYear, miSelectedChannel)
            CalculateSiteLevelTotalTarget()
            BindSiteDataGridView()
            CreateSiteGridColumnStyle()

            'Reload Employee Level
            LoadEmployeeTarget(miSelectedYear)
            ' If "tblEmployeeTarget" is missing, Tables returns Nothing and the Rows access
            ' throws, which the Catch below reports; an empty table skips the employee grid steps.
            If mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows.Count > 0 Then
                PopulateEmployeeTargetDataGridView()
                MapEmployeeLevelTarget(miSelectedYear)
                CalculateEmployeeLevelTotalTarget()
                BindEmployeeDataGridView()
                ' This path formats employee header rows, while UpdateTarget and ReloadTarget call
                ' CreateEmployeeGridColumnStyle at the same point.
                FormatEmployeeHeaderRows()
            End If

        Catch ex As Exception
            ' Steps finished before a failure are not rolled back, so grids may be partly
            ' reloaded.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region "METHOD"

    ''' <summary>
    ''' Builds a DataSet with a single table named TargetTable whose first twelve columns are Int32
    ''' months Jan to Dec. For Site and Employee types it appends Total, Link (String), OwnerID,
    ''' TargetType and twelve Int32 DaysJan to DaysDec columns, so the indexes are months 0 to 11,
    ''' Total 12, Link 13, OwnerID 14, TargetType 15 and days 16 to 27. Any other type, such as
    ''' company, gets only the month columns; the extra columns are created but never added.
    ''' </summary>
    Private Function CreateTargetDataSet(ByVal eType As DataSetType, ByVal TargetTable As String) As DataSet
        Try
            'VARIABLES
            Dim newDs As New DataSet
            Dim col As DataColumn
            Dim col1 As DataColumn
            Dim col2 As DataColumn
            Dim col3 As DataColumn
            Dim col4 As DataColumn
            Dim col5 As DataColumn
            Dim col6 As DataColumn
            Dim col7 As DataColumn
            Dim col8 As DataColumn
            Dim col9 As DataColumn
            Dim col10 As DataColumn
            Dim col11 As DataColumn
            Dim col12 As DataColumn
            Dim col13_days As DataColumn
            Dim col13_days1 As DataColumn
            Dim col13_days2 As DataColumn
            Dim col13_days3 As DataColumn
            Dim col13_days4 As DataColumn
            Dim col13_days5 As DataColumn
            Dim col13_days6 As DataColumn
            Dim col13_days7 As DataColumn
            Dim col13_days8 As DataColumn
            Dim col13_days9 As DataColumn
            Dim col13_days10 As DataColumn
            Dim col13_days11 As DataColumn
            Dim col13_total As DataColumn
            Dim col14 As DataColumn
            Dim col15 As DataColumn


            'ADD TABLE 
            newDs.Tables.Add(New DataTable(TargetTable))

            'Common Columns
            col = New DataColumn("Jan")
            col1 = New DataColumn("Feb")
            col2 = New DataColumn("Mar")
            col3 = New DataColumn("Apr")
            col4 = New DataColumn("May")
            col5 = New DataColumn("Jun")
            col6 = New DataColumn("Jul")
            col7 = New DataColumn("Aug")
            col8 = New DataColumn("Sep")
            col9 = New DataColumn("Oct")
            col10 = New DataColumn("Nov")
            col11 = New DataColumn("Dec")

            'Working Days
            col13_days = New DataColumn("DaysJan")
            col13_days1 = New DataColumn("DaysFeb")
            col13_days2 = New DataColumn("DaysMar")
            col13_days3 = New DataColumn("DaysApr")
            col13_days4 = New DataColumn("DaysMay")
            col13_days5 = New DataColumn("DaysJun")
            col13_days6 = New DataColumn("DaysJul")
            col13_days7 = New DataColumn("DaysAug")
            col13_days8 = New DataColumn("DaysSep")
            col13_days9 = New DataColumn("DaysOct")
            col13_days10 = New DataColumn("DaysNov")
            col13_days11 = New DataColumn("DaysDec")


            'Extra Columns for Site and Employee
            col13_total = New DataColumn("Total")
            col12 = New DataColumn("Link")
            col14 = New DataColumn("OwnerID")
            col15 = New DataColumn("TargetType")

            'ADD DATATYPE
            col.DataType = System.Type.GetType("System.Int32")
            col1.DataType = System.Type.GetType("System.Int32")
            col2.DataType = System.Type.GetType("System.Int32")
            col3.DataType = System.Type.GetType("System.Int32")
            col4.DataType = System.Type.GetType("System.Int32")
            col5.DataType = System.Type.GetType("System.Int32")
            col6.DataType = System.Type.GetType("System.Int32")
            col7.DataType = System.Type.GetType("System.Int32")
            col8.DataType = System.Type.GetType("System.Int32")
            col9.DataType = System.Type.GetType("System.Int32")
            col10.DataType = System.Type.GetType("System.Int32")
            col11.DataType = System.Type.GetType("System.Int32")
            col13_total.DataType = System.Type.GetType("System.Int32")
            col12.DataType = System.Type.GetType("System.String")
            col14.DataType = System.Type.GetType("System.Int32")
            col15.DataType = System.Type.GetType("System.Int32")
            col13_days.DataType = System.Type.GetType("System.Int32")
            col13_days1.DataType = System.Type.GetType("System.Int32")
            col13_days2.DataType = System.Type.GetType("System.Int32")
            col13_days3.DataType = System.Type.GetType("System.Int32")
            col13_days4.DataType = System.Type.GetType("System.Int32")
            col13_days5.DataType = System.Type.GetType("System.Int32")
            col13_days6.DataType = System.Type.GetType("System.Int32")
            col13_days7.DataType = System.Type.GetType("System.Int32")
            col13_days8.DataType = System.Type.GetType("System.Int32")
            col13_days9.DataType = System.Type.GetType("System.Int32")
            col13_days10.DataType = System.Type.GetType("System.Int32")
            col13_days11.DataType = System.Type.GetType("System.Int32")

            'ADD TABLE COLUMN         
            newDs.Tables(0).Columns.Add(col)
            newDs.Tables(0).Columns.Add(col1)
            newDs.Tables(0).Columns.Add(col2)
            newDs.Tables(0).Columns.Add(col3)
            newDs.Tables(0).Columns.Add(col4)
            newDs.Tables(0).Columns.Add(col5)
            newDs.Tables(0).Columns.Add(col6)
            newDs.Tables(0).Columns.Add(col7)
            newDs.Tables(0).Columns.Add(col8)
            newDs.Tables(0).Columns.Add(col9)
            newDs.Tables(0).Columns.Add(col10)
            newDs.Tables(0).Columns.Add(col11)


            ' Column order matters here: anything reading columns by position depends on months
            ' coming before Total and the Days columns.
            If eType = DataSetType.Site Or eType = DataSetType.Employee Then
                newDs.Tables(0).Columns.Add(col13_total)
                newDs.Tables(0).Columns.Add(col12)
                newDs.Tables(0).Columns.Add(col14)
                newDs.Tables(0).Columns.Add(col15)

                newDs.Tables(0).Columns.Add(col13_days)
                newDs.Tables(0).Columns.Add(col13_days1)
                newDs.Tables(0).Columns.Add(col13_days2)
                newDs.Tables(0).Columns.Add(col13_days3)
                newDs.Tables(0).Columns.Add(col13_days4)
                newDs.Tables(0).Columns.Add(col13_days5)
                newDs.Tables(0).Columns.Add(col13_days6)
                newDs.Tables(0).Columns.Add(col13_days7)
                newDs.Tables(0).Columns.Add(col13_days8)
                newDs.Tables(0).Columns.Add(col13_days9)
                newDs.Tables(0).Columns.Add(col13_days10)
                newDs.Tables(0).Columns.Add(col13_days11)

            End If

            Return newDs

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the save DataSets in order (company, site, employee only when it has rows, working
    ''' days) and then sends them through UpdateTarget. It returns True when every step succeeds and
    ''' otherwise rethrows, so callers never receive False.
    ''' </summary>
    Private Function SaveTarget(ByVal iYear As Integer, ByVal iChannelID As Integer) As Boolean

        Try
            'CREATE CompanyChannelTarget DataSet
            CreateCompanyChannelTargetDataSet_for_Save(iYear, iChannelID)

            'CREATE SiteChannelTarget DataSet
            CreateSiteChannelTargetDataSet_for_Save(iYear, iChannelID)

            'CREATE EmployeeTarget DataSet
            If mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows.Count > 0 Then
                CreateEmployeeTargetDataSet_for_Save(iYear)
            End If

            'CREATE WorkingDays DataSet
            CreateCompanyWorkigDays()

            UpdateTarget(iYear, iChannelID)
            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Sends all pending target data in one service call and then rebuilds every grid from the
    ''' server's response rather than from local edits.
    ''' </summary>
    Private Sub UpdateTarget(ByVal iYear As Integer, ByVal iChannelID As Integer)
        Try
            Dim dsNew As DataSet = New DataSet
            ' Only site rows with SiteChannelID greater than 0 are merged into dsSite, which gets
            ' a copy of their table, so rows with 0 or a negative id are not sent; the company,
            ' employee and working-day DataSets are sent whole.
            Dim dsSite As DataSet = New DataSet


            'SiteChannelTarget rows For Save
            dsSite.Merge(mdsSiteChannelTarget.Tables("tblSiteChannelTarget").Select("SiteChannelID>0"))

            'SAVE Target
            dsNew = oWs.TargetSave(mdsCompanyChannelTarget, dsSite, mdsEmployeeTarget, mdsWorkingDays, iYear, iChannelID, cSession.DealerCode)

            'CLEAR LOCAL DATASET
            mdsCompanyChannelTarget = Nothing
            ' Locals are dropped after the service call returns, so a failing save leaves the
            ' unsaved local data in place.
            mdsSiteChannelTarget = Nothing
            mdsEmployeeTarget = Nothing
            mdsWorkingDays = Nothing

            'LOAD LOCAL DATASet
            mdsCompanyChannelTarget = New DataSet
            ' Each level gets a fresh DataSet holding only the matching table from the response;
            ' if a table is absent, Merge receives Nothing and throws after the locals have
            ' already been emptied.
            mdsSiteChannelTarget = New DataSet
            mdsEmployeeTarget = New DataSet
            mdsWorkingDays = New DataSet
            mdsCompanyChannelTarget.Merge(dsNew.Tables("tblCompanyChannelTarget"))
            mdsSiteChannelTarget.Merge(dsNew.Tables("tblSiteChannelTarget"))
            mdsEmployeeTarget.Merge(dsNew.Tables("tblEmployeeTarget"))
            mdsWorkingDays.Merge(dsNew.Tables("tblWorkingDay"))

            'RELOAD COMPANY LEVEL
            PopulateCompanyTargetDataGridView()
            ' No Load call precedes this rebuild because the data just came back from the save.
            MapCompnayLevelDaysofTarget(iYear)
            MapCompnayLevelTarget(iYear)
            MapCompnayLevelConnectionTarget(iYear)
            BindCompanyDataGridView()
            CalculateCompanyLevelTotalTarget(iYear)
            CreateCompanyGridColumnStyle()
            SetCompanyLevelWorkingDays()

            'RELOAD Site LEVEL
            PopulateSiteTargetDataGridView()
            ' Site mapping uses the channel passed to the save, not necessarily miSelectedChannel.
            MapSiteLevelTarget(iYear, iChannelID)
            CalculateSiteLevelTotalTarget()
            BindSiteDataGridView()
            CreateSiteGridColumnStyle()


            'RELOAD EMPLOYEE LEVEL
            If mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows.Count > 0 Then
                ' Employee grid steps run only when the returned employee table has rows.
                PopulateEmployeeTargetDataGridView()
                MapEmployeeLevelTarget(iYear)
                CalculateEmployeeLevelTotalTarget()
                BindEmployeeDataGridView()
                CreateEmployeeGridColumnStyle()
            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Loads and rebuilds all three levels for the given year and channel. With no Try block, any
    ''' load or grid error reaches the caller. It does not assign miSelectedYear or
    ''' miSelectedChannel, which btnUndo later reads.
    ''' </summary>
    Private Sub ReloadTarget(ByVal iNewYear As Integer, ByVal iNewChannel As Integer)
        LoadCompanyChannelTarget(iNewYear, iNewChannel)
        PopulateCompanyTargetDataGridView()
        MapCompnayLevelDaysofTarget(iNewYear)
        MapCompnayLevelTarget(iNewYear)
        MapCompnayLevelConnectionTarget(iNewYear)
        BindCompanyDataGridView()
        CalculateCompanyLevelTotalTarget(iNewYear)
        CreateCompanyGridColumnStyle()
        SetCompanyLevelWorkingDays()

        'Reload Site Level
        LoadSiteChannelTarget(iNewYear, iNewChannel)
        PopulateSiteTargetDataGridView()
        MapSiteLevelTarget(iNewYear, iNewChannel)
        CalculateSiteLevelTotalTarget()
        BindSiteDataGridView()
        CreateSiteGridColumnStyle()

        'Reload Employee Level
        LoadEmployeeTarget(iNewYear)
        ' An empty employee table skips the employee grid steps, leaving that grid as it was.
        If mdsEmployeeTarget.Tables("tblEmployeeTarget").Rows.Count > 0 Then
            PopulateEmployeeTargetDataGridView()
            MapEmployeeLevelTarget(iNewYear)
            CalculateEmployeeLevelTotalTarget()
            BindEmployeeDataGridView()
            CreateEmployeeGridColumnStyle()
        End If


    End Sub

#End Region

End Class
